Imports System.Linq
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Workers by name, run from the logged-on main window on the reports' data (ReportJobTests.MakeData:
''' members C001 总店, C002 / C003 分店, orders); cells read as the grid paints them.
''' </summary>
Public Class WorkerNameTests
    ''' <summary>Per row, the named columns' cells as painted, joined by ",".</summary>
    Friend Shared Function Painted(ByVal g As NetGrid, ByVal ParamArray aColumns() As String) As String()
        Return Enumerable.Range(0, g.Rows.Count).Select(Function(r) String.Join(",", aColumns.Select(Function(c) g.CellFormatedText(r, g.Columns.IndexOf(c))))).ToArray()
    End Function

    ''' <summary>
    ''' While the shop has no workers, smOrderManage's 服务员 and rptMemberReport 会员信息统计's 开卡员工 are blank (not 0).
    ''' With 小王 and 小李: the order lines' 服务员 in the order detail opened from rptConsumeReport and in 解挂's lines (one
    ''' line without a worker, blank), and 开卡员工 in rptMemberTeamReport (C003 has none).
    ''' </summary>
    <Fact>
    Public Sub Workers_ByNameAndBlankWithoutOne()
        Dim aManage As String() = Nothing, aLines As String() = Nothing, aHeld As String() = Nothing, aTab As String() = Nothing, aTeam As String() = Nothing, aTexts As String() = Nothing
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                ReportJobTests.MakeData(oApp)
                oApp.DB.ExecSql("update Sales_OrderHeader set SalesWorkerID=0")
                SystemJobTests.RunKey(oApp, oMain, "smOrderManage")
                Dim f As Form = oMain.GetDockForm("frmOrderManage")
                Dim oTree As TreeView = ReportJobTests.Ctl(Of TreeView)(f, "tvLeft")
                oTree.SelectedNode = SystemJobTests.FindNode(oTree.Nodes, "销售单")
                Application.DoEvents()
                aManage = Painted(ReportJobTests.Ctl(Of NetGrid)(f, "grd"), "OrderNumber", "SalesWorkerID")
                oApp.DB.ExecSql("update Sales_Member set SalesPersonWorkerID=0")
                SystemJobTests.RunKey(oApp, oMain, "rptMemberReport")
                f = Application.OpenForms.OfType(Of VIPCardForms.frmMemberReport)().First()
                ReportJobTests.Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 2
                Application.DoEvents()
                ReportJobTests.Ctl(Of CtlTextEditor)(f, "txtShopID2").EditorValue = ""
                ReportJobTests.Click(f, "CtlPrintButtons2", "查询")
                aTab = Painted(ReportJobTests.Ctl(Of NetGrid)(f, "grd2"), "CardNo", "SalesPersonWorkerID")

                oApp.DB.ExecSql("insert into HR_Worker (WorkerID, RegisterID, ShopID, WorkerNo, WorkerName, PosiID) values (1, 1, 1, 'W1', '小王', 1)")
                oApp.DB.ExecSql("insert into HR_Worker (WorkerID, RegisterID, ShopID, WorkerNo, WorkerName, PosiID) values (2, 1, 1, 'W2', '小李', 1)")
                ' A user types the workers in their own window, so the main window goes idle before the next paint (DoEvents raises no Idle under Mono).
                Application.RaiseIdle(EventArgs.Empty)
                oApp.DB.ExecSql("update Sales_OrderDetail set SalesWorkerID=case when ShopID=1 then 1 else 0 end")
                oApp.DB.ExecSql("update Sales_Member set SalesPersonWorkerID=case CardNo when 'C001' then 1 when 'C002' then 2 else 0 end")
                SystemJobTests.RunKey(oApp, oMain, "rptConsumeReport")
                f = Application.OpenForms.OfType(Of VIPCardForms.frmConsumeReport)().First()
                ReportJobTests.Ctl(Of CtlTextEditor)(f, "txtShopID").EditorValue = ""
                ReportJobTests.Click(f, "CtlPrintButtons0", "查询")
                Dim g As NetGrid = ReportJobTests.Ctl(Of NetGrid)(f, "grd0")
                CheckoutJobTests.WhenShown(Of VIPCardForms.frmSalesOrderDetail)(
                    Sub(d)
                        aLines = Painted(ReportJobTests.Ctl(Of NetGrid)(d, "grdDetail"), "ProductName", "SalesWorkerID")
                        d.Close()
                    End Sub)
                g.OnCellDoubleClick(New lbnCommon.PositionEventArgs(Enumerable.Range(0, g.Rows.Count).First(Function(r) g.Rows(r)("CardNo").Text = "C001"), 0))

                SystemJobTests.RunKey(oApp, oMain, "rptMemberTeamReport")
                aTeam = Painted(ReportJobTests.Ctl(Of NetGrid)(Application.OpenForms.OfType(Of VIPCardForms.frmMemberTeamReport)().First(), "grdMemberTeam"), "CardNo", "SalesPersonWorkerID")

                oApp.DB.ExecSql("insert into Sales_OrderHeaderCache (OrderID, RegisterID, ShopID, OrderType, OrderDate, SalesWorkerID, OpUserID, DeleteFlag) values (1, 1, 1, 1, current_timestamp, 2, 1, 0)")
                oApp.DB.ExecSql("insert into Sales_OrderDetailCache (OrderID, LineNumber, RegisterID, ShopID, ProductName, QtyOrdered, SalesWorkerID) values (1, 1, 1, 1, 'P1', 1, 2)")
                oApp.DB.ExecSql("insert into Sales_OrderDetailCache (OrderID, LineNumber, RegisterID, ShopID, ProductName, QtyOrdered, SalesWorkerID) values (1, 2, 1, 1, 'P2', 1, 0)")
                CheckoutJobTests.WhenShown(Of VIPCardForms.frmPosConsume)(
                    Sub(p)
                        CheckoutJobTests.WhenShown(Of VIPCardForms.frmSuspendOrder)(
                            Sub(s)
                                ReportJobTests.Ctl(Of NetGrid)(s, "grdH").CurrentRowIndex = 0
                                Application.DoEvents()
                                aHeld = Painted(ReportJobTests.Ctl(Of NetGrid)(s, "grdD"), "ProductName", "SalesWorkerID")
                                s.Close()
                            End Sub)
                        CheckoutJobTests.Click(p, "btnUndoSuspend")
                        p.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, "opPosConsume")
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", aTexts))
        Assert.Equal(2, aManage.Length)
        Assert.All(aManage, Sub(s) Assert.EndsWith(",", s))
        Assert.Equal({"P1,小王"}, aLines)
        Assert.Equal(3, aTab.Length)
        Assert.All(aTab, Sub(s) Assert.EndsWith(",", s))
        Assert.Equal({"C001,小王", "C002,小李", "C003,"}, aTeam)
        Assert.Equal({"P1,小李", "P2,"}, aHeld)
        Assert.Empty(aTexts)
    End Sub
End Class
