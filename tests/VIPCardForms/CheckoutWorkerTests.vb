Imports System.Linq
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' The 服务员 chosen on a checkout line (the line's "..." then 选择), run from the logged-on
''' main window with member C01, goods P01 (10) and P02 (20), the sales workers 小王 and 小李 and a 10 % commission rule.
''' </summary>
Public Class CheckoutWorkerTests
    Friend Shared Sub MakeData(ByVal oApp As TVIPCardApplication)
        CheckoutJobTests.NewMember(oApp, "C01", 100, 0)
        CheckoutJobTests.NewProduct(oApp, "P01", 10) : CheckoutJobTests.NewProduct(oApp, "P02", 20)
        For Each s As String() In {New String() {"W1", "小王"}, New String() {"W2", "小李"}}
            Dim r As TRecordBase = New HumanResources.CWorkerTbl(oApp, True, Nothing, False).NewRecord(lbeRecordState.rsAdded)
            r.FieldValue("ShopID") = 1 : r.FieldValue("PosiID") = 1 : r.FieldValue("WorkerNo") = s(0) : r.FieldValue("WorkerName") = s(1) : r.FieldValue("IsSalesWorker") = 1
            Assert.True(r.SubmitExtend(False))
        Next
        oApp.DB.ExecSql("insert into HR_EmployeeConsumeMention (MentionID, RegisterID, ShopID, ProductID, ApplyToOtherProduct, CashMentionType, CashMentionValue) values (1, 1, 0, 0, 1, 0, 10)")
    End Sub

    ''' <summary>A code typed into the form's product box and Enter pressed.</summary>
    Friend Shared Sub TypeCode(ByVal f As Form, ByVal sCode As String)
        Dim o As CtlSearch = CType(f.Controls.Find("txtProductCode", True)(0), CtlSearch)
        o.Text = sCode
        f.GetType().GetMethod("txtProductCode_TextBoxKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {o, New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
    End Sub

    ''' <summary>C01's card read and the codes typed into the form's product box; the lines' grid.</summary>
    Friend Shared Function TypeLines(ByVal f As Form, ByVal ParamArray aCodes As String()) As NetGrid
        CheckoutJobTests.ReadCard(f, "C01")
        For Each s As String In aCodes
            TypeCode(f, s)
        Next
        Return CheckoutJobTests.Grid(f, "grdDetail")
    End Function

    ''' <summary>The grid's button cell clicked (it becomes the current cell).</summary>
    Friend Shared Sub ClickCell(ByVal g As NetGrid, ByVal nRow As Integer, ByVal sColumn As String)
        Dim nCol As Integer = g.Columns(sColumn).Index
        g.CurrentCell = g.Cells(nRow, nCol)
        g.OnCellButtonClick(New PositionEventArgs(nRow, nCol))
        Application.DoEvents()
    End Sub

    ''' <summary>In the worker pop-up shown, 选择 on the worker's row.</summary>
    Friend Shared Sub ChooseWorker(ByVal sName As String)
        Dim s As Form = Application.OpenForms.OfType(Of VIPCardForms.frmSalesWorkerSearch)().Last(Function(x) x.Visible)
        Dim g As NetGrid = CheckoutJobTests.Grid(s, "grd")
        ClickCell(g, Enumerable.Range(0, g.Rows.Count).First(Function(i) CStr(g.Rows(i)("WorkerName").Value) = sName), "SelectWorker")
    End Sub

    ''' <summary>The booked lines: product, worker (by name) and commission.</summary>
    Friend Shared Function Booked(ByVal oApp As TVIPCardApplication) As String
        Return CheckoutJobTests.Scalar(oApp, "select list(x, ';') from (select d.ProductCode || ',' || coalesce(w.WorkerName, d.SalesWorkerID) || ',' || d.MentionMoney as x" &
                                           " from Sales_OrderDetail d left join HR_Worker w on w.WorkerID=d.SalesWorkerID order by d.ProductCode)")
    End Function

    ''' <summary>admin logged on (main window shown) with 员工提成 and 多人提成 on in the registration, 服务行业 off.</summary>
    Friend Shared Function LogOnWithMultiMention(ByVal oLogin As VIPCardForms.frmLoginSingle, ByVal oApp As TVIPCardApplication) As VIPCardForms.frmMainExtend
        ' The registration as the upgrade server hands it out, before the logon reads it.
        Dim sDB As String = IO.File.ReadAllLines(IO.Path.Combine(StartupDir(), "ServerInfo.ini")).First(Function(l) l.StartsWith("DBFile=")).Substring(7)
        Using cn As New FbConnection(TestDB.ConnectionString(sDB)), cmd As New FbCommand("update Sys_Registry set AllowEmployeeMention=1, MustMultiMention=1, IsServiceProfession=0", cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
        oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
        oLogin.Logon(lbDataAccessHelper.lbnUtilities.Security.lbeUserType.eFreeVisitor)
        Return StartTests.ShowMain(oLogin, oApp)
    End Function

    ''' <summary>
    ''' opPosConsume: an unknown code refused; P01 served by 小王 (its "..." then 选择), painted by name while P02 without a
    ''' worker is blank; P02 then by 小李: the lines and the booked order carry them and their commission.
    ''' </summary>
    <Fact>
    Public Sub PosConsume_TheChosenWorkerIsOnTheLineAndTheBookedOrder()
        Dim sLines As String = "", sBooked As String = "", aPainted As String() = {}
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = CheckoutJobTests.RunJob("opPosConsume",
                Sub(oApp)
                    MakeData(oApp)
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmPosConsume)(
                        Sub(f)
                            Dim g As NetGrid = TypeLines(f, "NONE", "P01", "P02")
                            ClickCell(g, 0, "FindWorkerBtn") : ChooseWorker("小王")
                            aPainted = WorkerNameTests.Painted(g, "ProductCode", "SalesWorkerID")
                            ClickCell(g, 1, "FindWorkerBtn") : ChooseWorker("小李")
                            sLines = String.Join(";", Enumerable.Range(0, g.Rows.Count).Select(Function(i) g.Rows(i)("ProductCode").Value & "," & g.Rows(i)("SalesWorkerID").Value))
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                            CheckoutJobTests.Click(f, "btnCheckOut")
                            sBooked = Booked(oApp)
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"消费项目不存在！"}, oAnswerer.Texts)
        End Using
        Assert.Equal({"P01,小王", "P02,"}, aPainted)
        Assert.Equal("P01,1;P02,2", sLines)                      ' WorkerIDs of 小王 and 小李
        Assert.Equal("P01,小王,1.00;P02,小李,2.00", sBooked)     ' 10 % of 10 and of 20
    End Sub

    ''' <summary>
    ''' opMemberConsume with 员工提成 and 多人提成 on in the registration (and 员工提成 in the parameters): the 服务员 column and
    ''' its "..." show; P02 (no steps) served by 小李; P01's two commission steps split over 小王 and 小李 in the split
    ''' window (服务行业 off, so without its 指定 column), which names them; booked with the workers.
    ''' </summary>
    <Fact>
    Public Sub MemberConsume_WorkerColumnShows_AndTheSplitWindowNamesTheWorkers()
        Dim bShown As Boolean, aSplit As String() = {}, sBooked As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = StartTests.RunMain(
                Sub(oLogin, oApp)
                    Dim oMain As VIPCardForms.frmMainExtend = LogOnWithMultiMention(oLogin, oApp)
                    Try
                        MakeData(oApp)
                        Dim nP01 As String = CheckoutJobTests.Scalar(oApp, "select ProductID from Prod_Product where ProductCode='P01'")
                        oApp.DB.ExecSql("insert into Prod_ProductMention (MentionID, ProductID, LineNumber, MentionName, MentionType, MentionValue) values (1, " & nP01 & ", 1, '洗', 1, 2)")
                        oApp.DB.ExecSql("insert into Prod_ProductMention (MentionID, ProductID, LineNumber, MentionName, MentionType, MentionValue) values (2, " & nP01 & ", 2, '剪', 0, 5)")
                        CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberConsume)(
                            Sub(f)
                                Dim g As NetGrid = TypeLines(f, "NONE", "P01", "P02")
                                bShown = g.Columns("SalesWorkerID").Visible AndAlso g.Columns("FindWorkerBtn").Visible
                                ClickCell(g, 1, "FindWorkerBtn") : ChooseWorker("小李")
                                CheckoutJobTests.WhenShown(Of VIPCardForms.frmWorkerMentionDetail)(
                                    Sub(m)
                                        Dim gm As NetGrid = CheckoutJobTests.Grid(m, "grd")
                                        ClickCell(gm, 0, "GetSalesWorkerID") : ChooseWorker("小王")
                                        ClickCell(gm, 1, "GetSalesWorkerID") : ChooseWorker("小李")
                                        aSplit = Enumerable.Range(0, gm.Rows.Count).Select(Function(i) gm.CellFormatedText(i, gm.Columns.IndexOf("MentionName")) & "," & gm.CellFormatedText(i, gm.Columns.IndexOf("SalesWorkerID"))).ToArray()
                                        CheckoutJobTests.Click(m, "btnOK")
                                    End Sub)
                                ClickCell(g, 0, "FindWorkerBtn")
                                CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                                CheckoutJobTests.Click(f, "btnCheckOut")
                                sBooked = Booked(oApp)
                                f.Close()
                            End Sub)
                        SystemJobTests.RunKey(oApp, oMain, "opMemberConsume")
                    Finally
                        oMain.ExitApp()
                    End Try
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"产品代码不存在!"}, oAnswerer.Texts)
        End Using
        Assert.True(bShown)
        Assert.Equal({"洗,小王", "剪,小李"}, aSplit)
        Assert.StartsWith("P01,-999,", sBooked)                 ' the line split over several workers
        Assert.EndsWith(";P02,小李,2.00", sBooked)              ' 10 % of 20
    End Sub
End Class
