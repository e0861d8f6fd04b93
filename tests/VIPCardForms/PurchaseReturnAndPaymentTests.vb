Imports System.Linq
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary

''' <summary>
''' The purchase list's 退货 and 打印单据, and finOutPayment's history totals, run from the
''' logged-on main window (as StartTests gets there) with two products P01, P02 (purchase price 2.85) and
''' vendors V1, V2; the dialogs are driven through their own buttons, message boxes answered.
''' </summary>
Public Class PurchaseReturnAndPaymentTests

    ''' <summary>PurchaseAndStockJobTests' job runner (without its second shop) and dialog driver.</summary>
    Private ReadOnly m_Jobs As New PurchaseAndStockJobTests

    ''' <summary>Fills the order form's vendor (V1) and worker (the operator), then clicks 确定.</summary>
    Private Shared Sub SaveOrder(ByVal f As Form, ByVal oApp As TVIPCardApplication)
        PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtVendorID").EditorValue = "V1"
        PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtWorkerID").EditorValue = oApp.AllUserComboBoxFillItems.GetValue(oApp.CurrentUser.UserID)
        PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnOK").PerformClick()
    End Sub

    ''' <summary>
    ''' InvPurchase 退货 takes a positive quantity as the purchRejected key's return does: P01 × 2 and
    ''' P02 × 1 are returned (stored as −2, −1 with line totals −5.70, −2.85) with the total −8.55; 确定 without a
    ''' vendor is refused first.
    ''' </summary>
    <Fact>
    Public Sub InvPurchase_ReturnTakesAPositiveQuantity()
        Dim oReturn As DataRow() = Nothing
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            m_Jobs.RunJob(
                Sub(oMain, oApp, p)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, "InvPurchase")
                    ' The list just opened (an earlier test's closed list may still be in OpenForms).
                    Dim oList As VIPCardForms.frmPurchOrderList = Application.OpenForms.OfType(Of VIPCardForms.frmPurchOrderList)().Last()
                    m_Jobs.OnDialog(Sub(f)
                                 CType(f, VIPCardForms.frmRejectedPurchOrder).AddProducts({p(0), p(1)})
                                 Dim g As NetGrid = PurchaseAndStockJobTests.Ctl(Of NetGrid)(f, "grdDetail")
                                 Dim nCol As Integer = g.Columns("QtyOrdered").Index
                                 Dim e As New lbnCommon.ValidatingCellEventArgs(g, 0, nCol, "2")
                                 g.OnCellValidating(e)
                                 If Not e.Cancel Then g.OnCellValidated(New lbnCommon.CellEventArgs(g, 0, nCol))
                                 PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnOK").PerformClick()
                                 SaveOrder(f, oApp)
                             End Sub)
                    PurchaseAndStockJobTests.Ctl(Of CtlToolBar)(oList, "CtlToolBar1").FindToolStripItem("Rejected").PerformClick()
                    oReturn = oApp.DB.GetDataTable("select h.OrderType, h.TotalDue, d.QtyOrdered, d.LineTotal from Purch_OrderHeader h join Purch_OrderDetail d on d.OrderNumber=h.OrderNumber order by d.PurchaseOrderLineID").Rows.Cast(Of DataRow)().ToArray()
                End Sub, False)
            Assert.Equal({"供应商不能为空！", "要打印当前退货单吗？", "是否继续新增单？"}, oAnswerer.Texts)
        End Using
        Assert.Equal({"4 -8.55 -2 -5.7", "4 -8.55 -1 -2.85"}, oReturn.Select(Function(r) String.Join(" ", CInt(r(0)), CDec(r(1)).ToString("0.##"), CDec(r(2)).ToString("0.##"), CDec(r(3)).ToString("0.##"))).ToArray())
    End Sub

    ''' <summary>InvPurchase 打印单据 of a purchase order (P01, P02; 确定 without a vendor refused first) is titled 采购单 in the preview.</summary>
    <Fact>
    Public Sub InvPurchase_PrintOrderTitlesTheOrdersType()
        Dim sLines As String() = Nothing
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            m_Jobs.RunJob(
                Sub(oMain, oApp, p)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, "InvPurchase")
                    ' The list just opened (an earlier test's closed list may still be in OpenForms).
                    Dim oList As VIPCardForms.frmPurchOrderList = Application.OpenForms.OfType(Of VIPCardForms.frmPurchOrderList)().Last()
                    m_Jobs.OnDialog(Sub(f)
                                 CType(f, VIPCardForms.frmPurchOrder).AddProducts({p(0), p(1)})
                                 PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnOK").PerformClick()
                                 SaveOrder(f, oApp)
                             End Sub)
                    PurchaseAndStockJobTests.Ctl(Of CtlToolBar)(oList, "CtlToolBar1").FindToolStripItem("AddNew").PerformClick()
                    Dim sTxt As String = IO.Path.Combine(IO.Path.GetTempPath(), "i21_print_" & Guid.NewGuid().ToString("N") & ".txt")
                    m_Jobs.OnDialog(Sub(f)
                                 PurchaseAndStockJobTests.Ctl(Of NetPreview.lbPreviewCtl)(f, "vp").ExportTo(NetPreview.lbeFileType.ftTextFile, sTxt, False)
                                 sLines = IO.File.ReadAllLines(sTxt).Select(Function(l) l.Trim()).Where(Function(l) l <> "").ToArray()
                                 IO.File.Delete(sTxt)
                             End Sub)
                    PurchaseAndStockJobTests.Ctl(Of NetGrid)(oList, "grdHeader").ContextMenuStrip.Items("prPrintOrder").PerformClick()
                End Sub, False)
            Assert.Equal({"供应商不能为空！", "要打印当前采购单吗？", "是否继续新增采购单？"}, oAnswerer.Texts)
        End Using
        Assert.Equal("采购单", sLines(0))
        Assert.DoesNotContain(sLines, Function(l) l.Contains("调拨单"))
    End Sub

    ''' <summary>
    ''' After a return of P01, P02 refunded 2.00 by V1 (purchRejected) and a payment of 3 + 0.20
    ''' (finOutPayment; 30 more than owed refused first), the history shows 结款方式 by name and totals the
    ''' net paid as V1's balance counts it: 1.00 paid, 1.20 in all (owed 20 − 5.70 − 1.20 = 13.10).
    ''' </summary>
    <Fact>
    Public Sub FinOutPayment_RefundCountsAgainstThePayments()
        Dim sTypes As String() = Nothing, sFooters As String() = Nothing, oOwed As Object = Nothing, oTexts As New List(Of String)
        m_Jobs.RunJob(
            Sub(oMain, oApp, p)
                oApp.DB.ExecSql("update Purch_Vendor set PayAmount=20 where VendorName='V1'")
                Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
                    m_Jobs.OnDialog(Sub(f)
                                 CType(f, VIPCardForms.frmRejectedPurchOrder).AddProducts({p(0), p(1)})
                                 PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtCurPayAmount").EditorValue = "2"
                                 SaveOrder(f, oApp)
                             End Sub)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, "purchRejected")
                    oTexts.AddRange(oAnswerer.Texts)
                End Using
                Using oAnswerer As New MsgBoxAnswerer(DialogResult.Yes)
                    m_Jobs.OnDialog(Sub(f)
                                 PurchaseAndStockJobTests.Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
                                 PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtVendorID").EditorValue = "V1"
                                 m_Jobs.OnDialog(Sub(d)
                                              PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(d, "txtWorkerID").EditorValue = oApp.AllUserComboBoxFillItems.GetValue(oApp.CurrentUser.UserID)
                                              PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(d, "txtPayAmount").EditorValue = "30"
                                              PurchaseAndStockJobTests.Ctl(Of Button)(d, "OK_Button").PerformClick()
                                              PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(d, "txtPayAmount").EditorValue = "3"
                                              PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(d, "txtAdjustAmount").EditorValue = "0.2"
                                              PurchaseAndStockJobTests.Ctl(Of Button)(d, "OK_Button").PerformClick()
                                          End Sub)
                                 PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnPay").PerformClick()
                                 Dim g As NetGrid = PurchaseAndStockJobTests.Ctl(Of NetGrid)(f, "grdPay")
                                 sTypes = Enumerable.Range(0, g.Rows.Count).Select(Function(i)
                                                                                       Dim e As New lbnCommon.NetGridCellFormattingArgs(g.Rows(i)("PayType"), g.Rows(i)("PayType").Value)
                                                                                       g.OnCellFormatting(g, e)
                                                                                       Return CStr(e.Value)
                                                                                   End Function).ToArray()
                                 sFooters = {g.ColumnFooters.Text("PayAmount"), g.ColumnFooters.Text("TotalPayAmount")}
                             End Sub)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, "finOutPayment")
                    oTexts.AddRange(oAnswerer.Texts)
                End Using
                oOwed = oApp.DB.GetDataTable("select PayAmount from Purch_Vendor where VendorName='V1'").Rows(0)(0)
            End Sub, False)
        Assert.Equal({"要打印当前退货单吗？", "是否继续新增单？", "支付金额〉应付金额！", "真要付款吗？"}, oTexts)
        Assert.Equal({"付款", "退还货款"}, sTypes)
        Assert.Equal({"1.00", "1.20"}, sFooters)
        Assert.Equal(13.1D, CDec(oOwed))
    End Sub

    ''' <summary>Runs sKey, adds P01 three times (8.55) and saves it for V1 with 8.55 paid: the messages, the orders saved and V1's balance.</summary>
    Private Function SavePaidInFull(ByVal sKey As String) As String
        Dim sSaved As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            m_Jobs.RunJob(
                Sub(oMain, oApp, p)
                    m_Jobs.OnDialog(Sub(f)
                                        CType(f, VIPCardForms.IProductGet).AddProducts({p(0), p(0), p(0)})
                                        PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtCurPayAmount").EditorValue = "8.55"
                                        SaveOrder(f, oApp)
                                    End Sub)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, sKey)
                    sSaved = CStr(oApp.DB.GetDataTable("select count(*) from Purch_OrderHeader").Rows(0)(0)) & ":" &
                             CDec(oApp.DB.GetDataTable("select PayAmount from Purch_Vendor where VendorName='V1'").Rows(0)(0)).ToString("0.00")
                End Sub, False)
            Return String.Join(",", oAnswerer.Texts) & ":" & sSaved
        End Using
    End Function

    <Fact>
    Public Sub PurchAddNew_FullPaymentOfTheTotalIsTaken()
        Assert.Equal("要打印当前采购单吗？,是否继续新增采购单？:1:0.00", SavePaidInFull("purchAddNew"))
    End Sub

    <Fact>
    Public Sub PurchRejected_FullRefundOfTheTotalIsTaken()
        Assert.Equal("要打印当前退货单吗？,是否继续新增单？:1:0.00", SavePaidInFull("purchRejected"))
    End Sub

    ''' <summary>Runs sKey, clicks 删除 on the first of the lines P01, P02 and saves: the lines left and the products saved.</summary>
    Private Function DeleteFirstLineAndSave(ByVal sKey As String) As String
        Dim nLeft As Integer, oSaved As Object() = Nothing
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            m_Jobs.RunJob(
                Sub(oMain, oApp, p)
                    m_Jobs.OnDialog(Sub(f)
                                        CType(f, VIPCardForms.IProductGet).AddProducts({p(0), p(1)})
                                        Dim g As NetGrid = PurchaseAndStockJobTests.Ctl(Of NetGrid)(f, "grdDetail")
                                        g.OnCellButtonClick(New lbnCommon.PositionEventArgs(0, g.Columns("DeleteBtn").Index))
                                        nLeft = g.Rows.Count
                                        SaveOrder(f, oApp)
                                    End Sub)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, sKey)
                    oSaved = oApp.DB.GetDataTable("select p.ProductCode from Purch_OrderDetail d join Prod_Product p on p.ProductID=d.ProductID").Rows.Cast(Of DataRow)().Select(Function(r) r(0)).ToArray()
                End Sub, False)
        End Using
        Return nLeft & ":" & String.Join(",", oSaved)
    End Function

    <Fact>
    Public Sub PurchAddNew_DeleteButtonRemovesOnlyTheClickedLine()
        Assert.Equal("1:P02", DeleteFirstLineAndSave("purchAddNew"))
    End Sub

    <Fact>
    Public Sub PurchRejected_DeleteButtonRemovesOnlyTheClickedLine()
        Assert.Equal("1:P02", DeleteFirstLineAndSave("purchRejected"))
    End Sub
End Class
