Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDrawEngine.dorteVel.Shapes

''' <summary>
''' The product list's 潜在会员按月销售统计 and the purchase (purchAddNew) and return
''' (purchRejected) forms after 继续新增, each run from the logged-on main window.
''' </summary>
Public Class ModalReportAndContinueTests

    ''' <summary>
    ''' Of this month's sales of P1 and P2 (both ticked in the list), three by customers who are no members
    ''' (P1 2 for 20 and 3 for 30, P2 4 for 40) and one by member C001 (P1 1 for 10), 潜在会员按月销售统计 charts the
    ''' non-members' P1 5 for 50 and P2 4 for 40 under 顾客类型： 散客. Closed as a user closes it, the report leaves
    ''' the windows its ShowDialog disabled usable, and shown again from the list its 查询 charts the same.
    ''' </summary>
    <Fact>
    Public Sub PotentialMemberSalesByMonth_ChartsTheNonMembersSales()
        Dim aLines As String() = Nothing, aBars As New List(Of String), aEnabled As New List(Of Boolean)
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, SalePrice) values (1, 1, 1, 'P1', 'P1', 10)")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, SalePrice) values (2, 1, 1, 'P2', 'P2', 10)")
                Dim m As Sales.CMemberTbl.CMemberRecord = New Sales.CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsAdded)
                m.CardNo = "C001" : m.MemberName = "甲" : m.MemberGradeID = 1
                Assert.True(m.SubmitExtend(False))
                For Each a As Integer() In {New Integer() {1, 0, 2, 1}, New Integer() {2, m.MemberID, 1, 1}, New Integer() {3, 0, 3, 1}, New Integer() {4, 0, 4, 2}}
                    oApp.DB.ExecSql("insert into Sales_OrderHeader (OrderID, RegisterID, ShopID, OrderType, OrderDate, MemberID, TotalAmountDiscount) values (" & a(0) & ", 1, 1, 1, current_timestamp, " & a(1) & ", " & a(2) * 10 & ")")
                    oApp.DB.ExecSql("insert into Sales_OrderDetail (OrderID, LineNumber, RegisterID, ShopID, ProductID, ProductCode, ProductName, QtyOrdered, LineAmountDiscount) values (" & a(0) & ", 1, 1, 1, " & a(3) & ", 'P" & a(3) & "', 'P" & a(3) & "', " & a(2) & ", " & a(2) * 10 & ")")
                Next
                SystemJobTests.RunKey(oApp, oMain, "pdProductList")
                Dim oList As Form = oMain.GetDockForm("frmProductList")
                Dim g As beldeLio.NetGrid = PurchaseAndStockJobTests.Ctl(Of beldeLio.NetGrid)(oList, "grd")
                RowActionTests.Tick(g, 0) : RowActionTests.Tick(g, 1)
                For nTime As Integer = 1 To 2
                    SystemJobTests.WhenShown(Of VIPCardForms.frmProdSalesTotalByMonthEnquiry)(
                        Sub(f)
                            SystemJobTests.WhenShown(Of VIPCardForms.frmCommonDrawPrint)(
                                Sub(p)
                                    Dim l As New List(Of RptShapeBase)
                                    PurchaseAndStockJobTests.Ctl(Of lbDrawEngine.NetPageCtl)(p, "PageCtl").ActivePage.ListAllShapes(l)
                                    aLines = l.OfType(Of RptTextBox)().Select(Function(t) t.Text).ToArray()
                                    aBars.AddRange(l.OfType(Of RptQtyAmountVBarChart)().SelectMany(Function(c) Enumerable.Range(0, c.Bars.Count).Select(Function(i) CType(c.Bars(i), RptBarQtyAmountItem))).Where(Function(b) b.Qty <> 0).Select(Function(b) b.Qty & "/" & b.Amount))
                                    p.Close()
                                End Sub)
                            For Each sDate As String In {"txtOrderDateFrom0", "txtOrderDateTo0"}
                                Dim oDate As CtlTextEditor = PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, sDate)
                                Assert.True(oDate.Enabled)
                                oDate.EditorValue = Today
                            Next
                            PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnEnquiry0").PerformClick()
                            f.Close()
                        End Sub)
                    SystemJobTests.ClickTool(oList, "ptTotalByMember")
                    aEnabled.Add(Usable(oMain, oList))
                    If Not aEnabled.Last() Then Exit For
                Next
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({True, True}, aEnabled)
        Assert.Equal({"5/50", "4/40", "5/50", "4/40"}, aBars)
        Assert.Equal("顾客类型： 散客", aLines.Last())
    End Sub

    ''' <summary>
    ''' The reports shown modally from 综合情况统计 (rptSummaryReport) and 员工业绩报表's 提成统计 (rptWorkerReport), closed
    ''' as a user closes them, leave the main window usable; the 提成统计 dialog shown again still charts on 查询.
    ''' </summary>
    <Fact>
    Public Sub SummaryAndWorkerMentionReports_LeaveTheMainWindowUsable()
        Dim aSeen As New List(Of String)
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                SystemJobTests.WhenShown(Of VIPCardForms.frmSummaryReport)(Sub(f) f.Close())
                SystemJobTests.RunKey(oApp, oMain, "rptSummaryReport")
                aSeen.Add("综合 " & Usable(oMain))
                SystemJobTests.RunKey(oApp, oMain, "rptWorkerReport")
                Dim oReport As Form = oMain.GetDockForm("frmWorkerReport")
                For nTime As Integer = 1 To 2
                    SystemJobTests.WhenShown(Of VIPCardForms.frmWorkerMentionReportDlg)(
                        Sub(f)
                            SystemJobTests.WhenShown(Of VIPCardForms.frmCommonDrawPrint)(Sub(p)
                                                                                                    aSeen.Add("图表")
                                                                                                    p.Close()
                                                                                                End Sub)
                            PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnEnquiry0").PerformClick()
                            f.Close()
                        End Sub)
                    oReport.Controls.OfType(Of FlowLayoutPanel)().First().Controls.OfType(Of Button)().First().PerformClick()
                    aSeen.Add("提成 " & Usable(oMain, oReport))
                    If aSeen.Last().EndsWith("False") Then Exit For
                Next
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"综合 True", "图表", "提成 True", "图表", "提成 True"}, aSeen)
    End Sub

    ''' <summary>
    ''' Whether the windows are usable after a report closed. Left disabled (the fault), the program could not exit:
    ''' they are enabled again then, so that the test fails, not hangs.
    ''' </summary>
    Private Shared Function Usable(ByVal ParamArray aForms As Form()) As Boolean
        If aForms.All(Function(f) f.Enabled) Then Return True
        Array.ForEach(Application.OpenForms.Cast(Of Form)().ToArray(), Sub(f) f.Enabled = True)
        Return False
    End Function

    ''' <summary>Types the code into the form's code box and presses Enter, as a user does.</summary>
    Private Shared Sub TypeCode(ByVal f As Form, ByVal sCode As String)
        Dim t As TextBox = PurchaseAndStockJobTests.Ctl(Of CtlSearch)(f, "txtProductCode").Controls.OfType(Of TextBox)().First()
        t.Text = sCode
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, {New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' On the order form of sKey: P01 and P02 typed, 确定 without a vendor refused, saved for V1 (paid or refunded
    ''' 1), 继续新增 answered Yes by its button; then 确定 at once, and P02 typed and 确定 with V1 again.
    ''' Returns the orders' lines (order, code, quantity), V1's balance and the stock of P01, P02.
    ''' </summary>
    Private Function ContinueWithACode(ByVal sKey As String, ByRef aTexts As List(Of String)) As String()
        Dim aResult As String() = Nothing, aSeen As New List(Of String)
        Dim oJobs As New PurchaseAndStockJobTests
        Using oAnswerer As New Timer With {.Interval = 200}
            AddHandler oAnswerer.Tick, Sub()
                                           Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible)
                                           If f Is Nothing Then Return
                                           Dim s As String = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                           aSeen.Add(s)
                                           Dim oYes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Contains("Yes"))
                                           If s.StartsWith("是否继续新增") AndAlso oYes IsNot Nothing Then oYes.PerformClick() Else f.DialogResult = DialogResult.OK
                                       End Sub
            oAnswerer.Start()
            oJobs.RunJob(
                Sub(oMain, oApp, p)
                    oJobs.OnDialog(Sub(f)
                                       Dim oOK As Button = PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnOK")
                                       TypeCode(f, "P01")
                                       TypeCode(f, "P02")
                                       oOK.PerformClick()
                                       PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtVendorID").EditorValue = "V1"
                                       PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtWorkerID").EditorValue = oApp.AllUserComboBoxFillItems.GetValue(oApp.CurrentUser.UserID)
                                       PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtCurPayAmount").EditorValue = "1"
                                       oOK.PerformClick()
                                       Application.DoEvents()
                                       oOK.PerformClick()
                                       TypeCode(f, "P02")
                                       PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtVendorID").EditorValue = "V1"
                                       PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtWorkerID").EditorValue = oApp.AllUserComboBoxFillItems.GetValue(oApp.CurrentUser.UserID)
                                       oOK.PerformClick()
                                   End Sub)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, sKey)
                    aResult = SystemJobTests.Rows(oApp, "select h.OrderNumber, d.ProductCode, cast(d.QtyOrdered as integer) from Purch_OrderHeader h join Purch_OrderDetail d on d.OrderNumber=h.OrderNumber order by h.OrderNumber, d.ProductCode").
                        Concat(SystemJobTests.Rows(oApp, "select cast(PayAmount as numeric(18,2)) from Purch_Vendor where VendorName='V1'")).
                        Concat(SystemJobTests.Rows(oApp, "select p.ProductCode, cast(i.Quantity as integer) from Prod_ProductInventory i join Prod_Product p on p.ProductID=i.ProductID where i.ShopID=1 order by 1")).ToArray()
                End Sub, False)
        End Using
        aTexts = aSeen
        Return aResult
    End Function

    ''' <summary>
    ''' After 继续新增 (single-PC version: the stopped state) 确定 books nothing more, and a code typed starts
    ''' a new order: purchAddNew books P01 + P02 (owed 5.70 − 1) and then P02 alone (+ 2.85), purchRejected
    ''' returns P01 + P02 (owed −5.70 + 1 refunded) and then P02 alone (− 2.85); each order once.
    ''' </summary>
    <Fact>
    Public Sub PurchAddNewAndRejected_CodeAfterContinueStartsANewOrder()
        Dim aTexts As List(Of String) = Nothing
        Assert.Equal({"1,P01,1", "1,P02,1", "2,P02,1", "7.55", "P01,1", "P02,2"}, ContinueWithACode("purchAddNew", aTexts))
        Assert.Equal({"供应商不能为空！", "要打印当前采购单吗？", "是否继续新增采购单？", "要打印当前采购单吗？", "是否继续新增采购单？"}, aTexts)
        Assert.Equal({"1,P01,-1", "1,P02,-1", "2,P02,-1", "-7.55", "P01,-1", "P02,-2"}, ContinueWithACode("purchRejected", aTexts))
        Assert.Equal({"供应商不能为空！", "要打印当前退货单吗？", "是否继续新增单？", "要打印当前退货单吗？", "是否继续新增单？"}, aTexts)
    End Sub
End Class
