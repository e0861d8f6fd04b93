Imports System.Linq
Imports beldeLio
Imports VIPCardLibrary
Imports lbDrawEngine.dorteVel.Shapes

''' <summary>A return taken off its workers' sales and commission in 职员报表's 提成统计 (rptWorkerReport), run from the logged-on main window.</summary>
Public Class WorkerReportReturnTests
    ''' <summary>
    ''' opPosConsume for C01 at 10 % commission: P01 × 2 (20) served by 小李, P02 (20) by 小王. opMemberRejected: 退货 with
    ''' nothing ticked refused; one of the two P01 and the whole P02 returned. 提成统计 of this month: 小王 0/0, 小李 10/1.
    ''' </summary>
    <Fact>
    Public Sub MentionChart_AReturnCountsAgainstItsWorkers()
        Dim aTexts As String() = Nothing, aBars As String() = Nothing
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                SaleAndReturn(oApp, oMain)
                SystemJobTests.RunKey(oApp, oMain, "rptWorkerReport")
                SystemJobTests.WhenShown(Of VIPCardForms.frmWorkerMentionReportDlg)(
                    Sub(f)
                        SystemJobTests.WhenShown(Of VIPCardForms.frmCommonDrawPrint)(
                            Sub(p)
                                Dim l As New List(Of RptShapeBase)
                                PurchaseAndStockJobTests.Ctl(Of lbDrawEngine.NetPageCtl)(p, "PageCtl").ActivePage.ListAllShapes(l)
                                aBars = l.OfType(Of RptQtyAmountVBarChart)().SelectMany(Function(c) Enumerable.Range(0, c.Bars.Count).Select(Function(i) CType(c.Bars(i), RptBarQtyAmountItem))).Select(Function(b) b.Name & " " & b.Qty & "/" & b.Amount).ToArray()
                                p.Close()
                            End Sub)
                        PurchaseAndStockJobTests.Ctl(Of ToolStrip)(f, "CtlDateRange0").Items.OfType(Of ToolStripButton)().First(Function(b) b.Text = "本月").PerformClick()
                        PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnEnquiry0").PerformClick()
                        f.Close()
                    End Sub)
                oMain.GetDockForm("frmWorkerReport").Controls.OfType(Of FlowLayoutPanel)().First().Controls.OfType(Of Button)().First().PerformClick()
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", aTexts))
        Assert.Equal({"请选择退货项目并输入退货数量！", "退货成功"}, aTexts)
        Assert.Equal({"小王 0/0", "小李 10/1"}, aBars)
    End Sub

    ''' <summary>opPosConsume for C01: P01 × 2 served by 小李, P02 by 小王; opMemberRejected: 退货 with nothing ticked refused, then one P01 and the whole P02 returned.</summary>
    Friend Shared Sub SaleAndReturn(ByVal oApp As TVIPCardApplication, ByVal oMain As VIPCardForms.frmMainExtend)
        CheckoutWorkerTests.MakeData(oApp)
        CheckoutJobTests.WhenShown(Of VIPCardForms.frmPosConsume)(
            Sub(f)
                Dim g As NetGrid = CheckoutWorkerTests.TypeLines(f, "P01", "P01", "P02")
                CheckoutWorkerTests.ClickCell(g, 0, "FindWorkerBtn") : CheckoutWorkerTests.ChooseWorker("小李")
                CheckoutWorkerTests.ClickCell(g, 1, "FindWorkerBtn") : CheckoutWorkerTests.ChooseWorker("小王")
                CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                CheckoutJobTests.Click(f, "btnCheckOut")
                f.Close()
            End Sub)
        SystemJobTests.RunKey(oApp, oMain, "opPosConsume")
        CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberRejected)(
            Sub(f)
                CheckoutJobTests.ReadCard(f, "C01")
                CheckoutJobTests.Click(f, "btnCheckOut")
                Dim g As NetGrid = CheckoutJobTests.Grid(f, "grdDetail")
                For i As Integer = 0 To g.Rows.Count - 1
                    g.Rows(i)("ProductSelected").Value = True
                    g.Rows(i)("CurQtyRejected").Value = 1
                Next
                CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(Sub(d) CheckoutJobTests.Click(d, "btnOK"))
                CheckoutJobTests.Click(f, "btnCheckOut")
                f.Close()
            End Sub)
        SystemJobTests.RunKey(oApp, oMain, "opMemberRejected")
    End Sub
End Class
