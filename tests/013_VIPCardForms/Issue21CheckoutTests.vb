Imports System.Linq
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Products
Imports lbDataAccessHelper.lbnUtilities.Security
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Issue #21: returns, quick top-up and the product sales lines, each run from its menu key in the logged-on main window.</summary>
Public Class Issue21CheckoutTests
    ''' <summary>opMemberRejected: of an order of 2 × P01 and 1 × P02, 1 × P01 returned, then the rest; a third 退货 of the same lines books nothing.</summary>
    <Fact>
    Public Sub MemberRejected_AFullyReturnedOrderIsNotReturnedAgain()
        Dim nLines As Integer = -1, sRejected As String = "", sOrders As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("opMemberRejected",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = NewMember(oApp, "C01", 100)
                    NewConsumption(oApp, oMember, NewProduct(oApp, "P01", 10), 2, NewProduct(oApp, "P02", 20), 1)
                    WhenShown(Of VIPCardForms.frmMemberRejected)(
                        Sub(f)
                            ReadCard(f, "C01")
                            Dim g As beldeLio.NetGrid = Grid(f, "grdDetail")
                            g.Rows(0)("ProductSelected").Value = True
                            g.Rows(0)("CurQtyRejected").Value = 1
                            WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(Sub(d) Click(d, "btnOK"))
                            Click(f, "btnCheckOut")
                            g = Grid(f, "grdDetail")
                            For i As Integer = 0 To g.Rows.Count - 1
                                g.Rows(i)("ProductSelected").Value = True
                                g.Rows(i)("CurQtyRejected").Value = 1
                            Next
                            WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(Sub(d) Click(d, "btnOK"))
                            Click(f, "btnCheckOut")
                            WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(Sub(d)
                                                                                    Click(d, "btnOK")
                                                                                    If d.Visible Then d.Close()
                                                                                End Sub)
                            Click(f, "btnCheckOut")
                            nLines = Grid(f, "grdDetail").Rows.Count
                            sRejected = Scalar(oApp, "select list(q) from (select cast(QtyRejected as integer) as q from Sales_OrderDetail d join Sales_OrderHeader h on h.OrderID=d.OrderID where h.OrderType=" & CInt(Enums.lbeSalesOrderType.Consume) & " order by d.ProductCode)")
                            sOrders = Scalar(oApp, "select count(*) from Sales_OrderHeader where OrderType=" & CInt(Enums.lbeSalesOrderType.退货单))
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"退货成功", "退货成功", "请先选择要退货的单据！"}, oAnswerer.Texts)
        End Using
        Assert.Equal(0, nLines)
        Assert.Equal("2,1", sRejected)
        Assert.Equal("2", sOrders)
    End Sub

    ''' <summary>opMemberStoreVal with 会员充值模式 = 1: the quick page shows; 充值 without an amount is refused, 200 at 10 % stores 220.</summary>
    <Fact>
    Public Sub MemberStoreVal_QuickPageShowsInMode1()
        Dim bShown As Boolean, sTotal As String = "", sValue As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("opMemberStoreVal",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = NewMember(oApp, "C01", 0)
                    oApp.DB.ExecSql("update Sys_CoreParameter set ParamValue='1' where ParamName='会员充值模式'")
                    oApp.DB.ExecSql("insert into Sales_MemberGradeQuickStore (MemberGradeID, LineNumber, RegisterID, StoredValueAmountFrom, StoredValueAmountTo, GivePercent) values (1, 1, 1, 100, 1000, 10)")
                    WhenShown(Of VIPCardForms.frmGetMemberRecord)(Sub(g) FillAndClick(g, "txtCardNo", "C01", "OK_Button"))
                    WhenShown(Of VIPCardForms.frmMemberStoreValue)(
                        Sub(f)
                            Dim oAmount As CtlTextEditor = CType(f.Controls.Find("txtStoredValueAmountFrom", True)(0), CtlTextEditor)
                            bShown = oAmount.Visible
                            Click(f, "btnStore")
                            oAmount.EditorValue = "200"
                            sTotal = CStr(CType(f.Controls.Find("txtTotalAmount", True)(0), CtlTextEditor).EditorValue)
                            WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                            Click(f, "btnStore")
                            sValue = Scalar(oApp, "select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID)
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"请输入充值金额！"}, oAnswerer.Texts.Take(1))
        End Using
        Assert.True(bShown)
        Assert.Equal("220 元", sTotal)
        Assert.Equal(220.0, Val(sValue))
    End Sub

    ''' <summary>rptConsumeReport tab 4: the sales lines of P01 and P02 each name their product; a product filter keeps P02's.</summary>
    <Fact>
    Public Sub ConsumeReport_ProductLinesNameTheirProduct()
        Dim sCodes As String = "", sNames As String = "", sFiltered As String = ""
        Dim oError As Exception = RunJob("rptConsumeReport",
            Sub(oApp) NewConsumption(oApp, NewMember(oApp, "C01", 100), NewProduct(oApp, "P01", 10), 2, NewProduct(oApp, "P02", 20), 1),
            Sub(oApp)
                Dim f As VIPCardForms.frmConsumeReport = Application.OpenForms.OfType(Of VIPCardForms.frmConsumeReport)().First()
                CType(f.Controls.Find("TabControl1", True)(0), TabControl).SelectedIndex = 4
                Application.DoEvents()
                CType(f.Controls.Find("txtShopID4", True)(0), CtlTextEditor).EditorValue = ""
                Query(f)
                Dim g As beldeLio.NetGrid = Grid(f, "grd4")
                sCodes = String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("ProductCode").Value)).OrderBy(Function(x) x))
                sNames = String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("ProductName").Value)).OrderBy(Function(x) x))
                CType(f.Controls.Find("txtProductFrom4", True)(0), CtlTextEditor).EditorValue = "P02"
                Query(f)
                g = Grid(f, "grd4")
                sFiltered = String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("ProductName").Value)))
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("P01,P02", sCodes)
        Assert.Equal("品P01,品P02", sNames)
        Assert.Equal("品P02", sFiltered)
    End Sub

    ' ---------- what the jobs share ----------
    Private Shared Function NewMember(ByVal oApp As TVIPCardApplication, ByVal sCardNo As String, ByVal dValue As Double) As CMemberTbl.CMemberRecord
        Dim oRec As CMemberTbl.CMemberRecord = New CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsAdded)
        oRec.CardNo = sCardNo
        oRec.MemberName = "M" & sCardNo
        oRec.MemberGradeID = 1
        Assert.True(oRec.SubmitExtend(False))
        oRec.MemberDataRecord.SaveZeroData()
        oApp.DB.ExecSql("update Sales_MemberData set StoredValueAmount=" & dValue & ", StoredScoreQty=100 where MemberID=" & oRec.MemberID)
        Return oRec
    End Function

    Private Shared Function NewProduct(ByVal oApp As TVIPCardApplication, ByVal sCode As String, ByVal dPrice As Double) As CProductTbl.CProductRecord
        Dim r As CProductTbl.CProductRecord = New CProductTbl(oApp).NewRecord(lbeRecordState.rsAdded)
        r.ProductCode = sCode
        r.ProductName = "品" & sCode
        r.SalePrice = dPrice
        r.FieldValue("ProductType") = CInt(lbeProductType.Consume)
        r.FieldValue("AllowDiscount") = 1
        r.FieldValue("AllowScore") = 1
        Assert.True(r.SubmitExtend(False))
        Return r
    End Function

    ''' <summary>A paid consumption order of two products (stored value), as the payment dialog books it.</summary>
    Private Shared Sub NewConsumption(ByVal oApp As TVIPCardApplication, ByVal oMember As CMemberTbl.CMemberRecord, ByVal oP1 As CProductTbl.CProductRecord, ByVal n1 As Integer, ByVal oP2 As CProductTbl.CProductRecord, ByVal n2 As Integer)
        Dim oTbl As New Sales.Order.CSalesOrderHeaderTbl(oApp, Enums.lbeSalesOrderType.Consume)
        Dim h As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = oTbl.NewRecord(lbeRecordState.rsAdded)
        oTbl.CurRecord = h
        oMember.MemberDataRecord.GetDetail()
        Dim f As New Formulas.CSalesOrderHeaderFormula(h, oMember)
        For Each o As Tuple(Of CProductTbl.CProductRecord, Integer) In {Tuple.Create(oP1, n1), Tuple.Create(oP2, n2)}
            Dim sdr As Sales.Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord = h.OrderDetailTbl.NewRecord(lbeRecordState.rsAdded)
            h.OrderDetailTbl.Rows.AddObject(sdr, -1)
            sdr.CopyDataFromProduct(o.Item1)
            sdr.QtyOrdered = o.Item2
            Dim d As Formulas.COrderDetailFormulaBase = f.Add(sdr, o.Item1)
            f.Add(d)
            d.CalculateFts()
        Next
        f.CalculateFts()
        f.Shipping()
        f.CloseOrder()
        Dim oInc As CIncreaseData = f.GenMemberIncreaseData()
        h.ClearPayments()
        h.Payment_StoredVal = h.TotalAmountDiscount
        oInc.ConsumedAmount = h.TotalAmountDiscount
        oInc.ConsumedCount = 1
        oInc.StoredValueAmount = -h.Payment_StoredVal
        oApp.DB.BeginTransaction()
        f.AddRecordsToBatchSubmit()
        f.CheckOutOrder(oInc.StoredValueAmount)
        Assert.False(oApp.DB.HasError)
        oApp.DB.CommitTransaction()
    End Sub

    Private Shared Function Scalar(ByVal oApp As TVIPCardApplication, ByVal sql As String) As String
        Return CStr(oApp.DB.GetDataTable(sql).Rows(0)(0) & "")
    End Function

    ''' <summary>The form's card reading: its button, the card dialog with the number and OK.</summary>
    Private Shared Sub ReadCard(ByVal f As Form, ByVal sCardNo As String)
        WhenShown(Of VIPCardForms.frmGetMemberRecord)(Sub(g) FillAndClick(g, "txtCardNo", sCardNo, "OK_Button"))
        Click(f, "btnGetCard")
    End Sub

    Private Shared Function Grid(ByVal f As Form, ByVal sName As String) As beldeLio.NetGrid
        Return CType(f.Controls.Find(sName, True)(0), beldeLio.NetGrid)
    End Function

    Private Shared Sub FillAndClick(ByVal f As Form, ByVal sBox As String, ByVal sText As String, ByVal sButton As String)
        f.Controls.Find(sBox, True)(0).Text = sText
        Click(f, sButton)
    End Sub

    ''' <summary>查询 of tab 4's print strip.</summary>
    Private Shared Sub Query(ByVal f As Form)
        f.Controls.Find("CtlPrintButtons4", True)(0).Controls(0).Controls.OfType(Of Button)().First(Function(b) b.Text = "查询").PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Sub Click(ByVal f As Form, ByVal sName As String)
        CType(f.Controls.Find(sName, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>Once a window of type T shows and is the last window shown (no dialog of its Load still open), does oAct on it (from a timer, as a modal window blocks its caller).</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal oAct As Action(Of T))
        Dim oTimer As New Timer With {.Interval = 200}
        s_Timers.Add(oTimer)
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso x Is Application.OpenForms.Cast(Of Form)().Last(Function(o) o.Visible))
                                    If f Is Nothing Then Return
                                    oTimer.Dispose()
                                    Try
                                        oAct(f)
                                    Catch ex As Exception
                                        s_Error = If(s_Error, ex)
                                        f.Close()
                                    End Try
                                End Sub
        oTimer.Start()
    End Sub

    Private Shared s_Error As Exception
    Private Shared ReadOnly s_Timers As New List(Of Timer)

    ''' <summary>Logs on, runs oBefore (data, and what the job's windows get), runs the menu key, then oAfter (for a window that docks), then exits.</summary>
    Private Shared Function RunJob(ByVal sKey As String, ByVal oBefore As Action(Of TVIPCardApplication), Optional ByVal oAfter As Action(Of TVIPCardApplication) = Nothing) As Exception
        s_Error = Nothing
        Return If(StartTests.RunMain(
            Sub(oLogin, oApp)
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbeUserType.eFreeVisitor)
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                oBefore(oApp)
                oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                Application.DoEvents()
                Try
                    If oAfter IsNot Nothing Then oAfter(oApp)
                Catch ex As Exception
                    s_Error = If(s_Error, ex)
                End Try
                oMain.ExitApp()
                s_Timers.ForEach(Sub(t) t.Dispose())
                s_Timers.Clear()
            End Sub), s_Error)
    End Function
End Class
