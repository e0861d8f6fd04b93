Imports System.Linq
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The slips printed on saving a purchase (purchAddNew) and a return (purchRejected), run from
''' the logged-on main window with PurchaseAndStockJobTests' products P01, P02 (purchase price 2.85) and vendors; message boxes
''' answered Yes, the print option taken with OK and the preview read as text.
''' </summary>
Public Class PurchaseSlipTests

    Private ReadOnly m_Jobs As New PurchaseAndStockJobTests

    ''' <summary>The next slip's option dialog is taken with OK and its preview's non-empty lines go to oSlips.</summary>
    Private Shared Sub ReadNextSlip(ByVal oSlips As List(Of String()))
        SystemJobTests.WhenShown(Of VIPCardForms.frmPrintOption)(Sub(o) PurchaseAndStockJobTests.Ctl(Of Button)(o, "OK_Button").PerformClick())
        SystemJobTests.WhenShown(Of VIPCardForms.frmCommonPrint)(
            Sub(p)
                Dim sTxt As String = IO.Path.GetTempFileName()
                p.vp.ExportTo(NetPreview.lbeFileType.ftTextFile, sTxt, False)
                oSlips.Add(IO.File.ReadAllLines(sTxt).Select(Function(l) l.Trim()).Where(Function(l) l <> "").ToArray())
                IO.File.Delete(sTxt)
                p.Close()
            End Sub)
    End Sub

    ''' <summary>Fills the order form's vendor (V1), worker (the operator) and payment, then clicks 确定.</summary>
    Private Shared Sub SaveOrder(ByVal f As Form, ByVal oApp As VIPCardLibrary.TVIPCardApplication, ByVal sPay As String)
        PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtVendorID").EditorValue = "V1"
        PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtWorkerID").EditorValue = oApp.AllUserComboBoxFillItems.GetValue(oApp.CurrentUser.UserID)
        PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtCurPayAmount").EditorValue = sPay
        PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnOK").PerformClick()
    End Sub

    ''' <summary>
    ''' P01 and P02 bought (5.70) with 1 paid (9 more than the order refused first) leave 4.70 owed; P01 returned
    ''' (2.85) with 1 refunded leaves 2.85. Each slip prints that balance, the return's under 采购退货单 and 本次退款.
    ''' </summary>
    <Fact>
    Public Sub PurchaseAndReturnSlips_PrintTheBalanceNowOwed()
        Dim oSlips As New List(Of String()), oOwed As New List(Of Decimal)
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.Yes)
            m_Jobs.RunJob(
                Sub(oMain, oApp, p)
                    m_Jobs.OnDialog(Sub(f)
                                        CType(f, VIPCardForms.frmPurchOrder).AddProducts({p(0), p(1)})
                                        SaveOrder(f, oApp, "9")
                                        ReadNextSlip(oSlips)
                                        SaveOrder(f, oApp, "1")
                                    End Sub)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, "purchAddNew")
                    oOwed.Add(CDec(oApp.DB.GetDataTable("select PayAmount from Purch_Vendor where VendorName='V1'").Rows(0)(0)))
                    m_Jobs.OnDialog(Sub(f)
                                        CType(f, VIPCardForms.frmRejectedPurchOrder).AddProduct(p(0))
                                        ReadNextSlip(oSlips)
                                        SaveOrder(f, oApp, "1")
                                    End Sub)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, "purchRejected")
                    oOwed.Add(CDec(oApp.DB.GetDataTable("select PayAmount from Purch_Vendor where VendorName='V1'").Rows(0)(0)))
                End Sub, False)
            Assert.Equal({"本次支付金额>采购单应付金额！", "要打印当前采购单吗？", "是否继续新增采购单？", "要打印当前退货单吗？", "是否继续新增单？"}, oAnswerer.Texts)
        End Using
        Assert.Equal({4.7D, 2.85D}, oOwed)
        Assert.Equal(2, oSlips.Count)
        Assert.Equal("采购单", oSlips(0)(0))
        Assert.Equal({"本次付款：1.00", "应付余额：4.70"}, oSlips(0).Skip(oSlips(0).Length - 2))
        Assert.Equal("采购退货单", oSlips(1)(0))
        Assert.Equal({"本次退款：1.00", "应付余额：2.85"}, oSlips(1).Skip(oSlips(1).Length - 2))
    End Sub
End Class
