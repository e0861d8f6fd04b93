Imports System.Linq
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Products
Imports lbDataAccessHelper.lbnUtilities.Security
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Issue #13: checkout, stored value and score jobs, each run from its menu key in the logged-on main window.</summary>
Public Class Issue13CheckoutTests
    ''' <summary>opPosConsume: two goods parked with a reason (an unknown code refused first), listed with their lines, taken up with the member and lines.</summary>
    <Fact>
    Public Sub PosConsume_SuspendAndTakeUp()
        Dim nListed, nListedLines, nBack, nParkedAfter As Integer, sMember As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("opPosConsume",
                Sub(oApp)
                    NewMember(oApp, "C01", 100, 0) : NewMember(oApp, "C02", 0, 0)
                    NewProduct(oApp, "P01", 10) : NewProduct(oApp, "P02", 20)
                    WhenShown(Of VIPCardForms.frmPosConsume)(
                        Sub(f)
                            ReadCard(f, "C01")
                            TypeCode(f, "txtProductCode", "NONE")
                            TypeCode(f, "txtProductCode", "P01")
                            TypeCode(f, "txtProductCode", "P02")
                            TypeCode(f, "txtProductCode", "P02")
                            WhenShown(Of VIPCardForms.frmSuspendReason)(Sub(r) FillAndClick(r, "txtOrderNote", "等人", "OK_Button"))
                            Click(f, "btnSuspend")
                            WhenShown(Of VIPCardForms.frmSuspendOrder)(
                                Sub(s)
                                    nListed = Grid(s, "grdH").Rows.Count
                                    nListedLines = Grid(s, "grdD").Rows.Count
                                    Try
                                        CType(s.Controls.Find("CtlToolBar1", True)(0), CtlToolBar).FindToolStripItem("opResumeOrder").PerformClick()
                                    Finally
                                        If s.Visible Then s.Close()
                                    End Try
                                End Sub)
                            Click(f, "btnUndoSuspend")
                            nBack = Grid(f, "grdDetail").Rows.Count
                            sMember = CStr(oApp.DB.GetDataTable("select count(*) from Sales_OrderHeaderCache").Rows(0)(0))
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"消费项目不存在！"}, oAnswerer.Texts)
        End Using
        Assert.Equal(1, nListed)
        Assert.Equal(2, nListedLines)
        Assert.Equal(2, nBack)
        Assert.Equal("0", sMember)
    End Sub

    ' ---------- what the jobs share ----------
    Private Shared Function NewMember(ByVal oApp As TVIPCardApplication, ByVal sCardNo As String, ByVal dValue As Double, ByVal dScore As Double) As CMemberTbl.CMemberRecord
        Dim oRec As CMemberTbl.CMemberRecord = New CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsAdded)
        oRec.CardNo = sCardNo
        oRec.MemberName = "M" & sCardNo
        oRec.MemberGradeID = 1
        Assert.True(oRec.SubmitExtend(False))
        oRec.MemberDataRecord.SaveZeroData()
        oApp.DB.ExecSql("update Sales_MemberData set StoredValueAmount=" & dValue & ", StoredScoreQty=" & dScore & " where MemberID=" & oRec.MemberID)
        Return oRec
    End Function

    Private Shared Function NewProduct(ByVal oApp As TVIPCardApplication, ByVal sCode As String, ByVal dPrice As Double, Optional ByVal eType As lbeProductType = lbeProductType.Consume) As CProductTbl.CProductRecord
        Dim r As CProductTbl.CProductRecord = New CProductTbl(oApp).NewRecord(lbeRecordState.rsAdded)
        r.ProductCode = sCode
        r.ProductName = "品" & sCode
        r.SalePrice = dPrice
        r.FieldValue("ProductType") = CInt(eType)
        r.FieldValue("AllowDiscount") = 1
        r.FieldValue("AllowScore") = 1
        Assert.True(r.SubmitExtend(False))
        Return r
    End Function

    ''' <summary>The form's card reading: its button, the card dialog with the number and OK.</summary>
    Private Shared Sub ReadCard(ByVal f As Form, ByVal sCardNo As String)
        WhenShown(Of VIPCardForms.frmGetMemberRecord)(Sub(g) FillAndClick(g, "txtCardNo", sCardNo, "OK_Button"))
        Click(f, "btnGetCard")
    End Sub

    ''' <summary>A code typed into the form's code box and Enter pressed.</summary>
    Private Shared Sub TypeCode(ByVal f As Form, ByVal sBox As String, ByVal sCode As String)
        Dim o As CtlSearch = CType(f.Controls.Find(sBox, True)(0), CtlSearch)
        o.Text = sCode
        f.GetType().GetMethod(sBox & "_TextBoxKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {o, New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
    End Sub

    Private Shared Function Grid(ByVal f As Form, ByVal sName As String) As beldeLio.NetGrid
        Return CType(f.Controls.Find(sName, True)(0), beldeLio.NetGrid)
    End Function

    Private Shared Function Editor(ByVal f As Form, ByVal sName As String) As CtlTextEditor
        Return CType(f.Controls.Find(sName, True)(0), CtlTextEditor)
    End Function

    Private Shared Sub FillAndClick(ByVal f As Form, ByVal sBox As String, ByVal sText As String, ByVal sButton As String)
        f.Controls.Find(sBox, True)(0).Text = sText
        Click(f, sButton)
    End Sub

    Private Shared Sub Click(ByVal f As Form, ByVal sName As String)
        CType(f.Controls.Find(sName, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>Once a window of type T shows, does oAct on it (from a timer, as a modal window blocks its caller).</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal oAct As Action(Of T))
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                    If f Is Nothing Then Return
                                    oTimer.Dispose()
                                    oAct(f)
                                End Sub
        oTimer.Start()
    End Sub

    ''' <summary>Logs on, runs oBefore (data, and what the job's windows get), runs the menu key, then exits.</summary>
    Private Shared Function RunJob(ByVal sKey As String, ByVal oBefore As Action(Of TVIPCardApplication)) As Exception
        Return StartTests.RunMain(
            Sub(oLogin, oApp)
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbeUserType.eFreeVisitor)
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                oBefore(oApp)
                oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                Application.DoEvents()
                oMain.ExitApp()
            End Sub)
    End Function
End Class
