Imports System.Linq
Imports beldeLio
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Coded columns by name, run from the logged-on main window on the reports' data
''' (ReportJobTests.MakeData) with two workers 小王 and 小李; cells read as the grid paints them, and the print preview.
''' </summary>
Public Class ListCodedColumnTests
    ''' <summary>Per row, the named columns' cells as painted, joined by ",".</summary>
    Private Shared Function Painted(ByVal g As NetGrid, ByVal ParamArray aColumns() As String) As String()
        Return Enumerable.Range(0, g.Rows.Count).Select(Function(r) String.Join(",", aColumns.Select(Function(c) g.CellFormatedText(r, g.Columns.IndexOf(c))))).ToArray()
    End Function
    Private Shared Function Headers(ByVal g As NetGrid) As String()
        Return Enumerable.Range(0, g.Columns.Count).Where(Function(i) g.Columns(i).Visible).Select(Function(i) g.Columns(i).Text).ToArray()
    End Function
    ''' <summary>A worker of 总店 (position 店长) with the values given (name, value…); its WorkerID.</summary>
    Private Shared Function AddWorker(ByVal oApp As TVIPCardApplication, ByVal ParamArray kv() As Object) As Integer
        Dim r As TRecordBase = New HumanResources.CWorkerTbl(oApp, True, Nothing, False).NewRecord(lbeRecordState.rsAdded)
        r.FieldValue("ShopID") = 1 : r.FieldValue("PosiID") = 1
        For i As Integer = 0 To kv.Length - 1 Step 2
            r.FieldValue(CStr(kv(i))) = kv(i + 1)
        Next
        Assert.True(r.SubmitExtend(False))
        Return CInt(r.FieldValue("WorkerID"))
    End Function
    Private Shared Function Grid(Of T As Form)(ByVal sGrid As String) As NetGrid
        Return ReportJobTests.Ctl(Of NetGrid)(Application.OpenForms.OfType(Of T)().First(), sGrid)
    End Function

    ''' <summary>frmConsumeReport's 服务员 names the orders' workers (小李 on 分店's order, 小王 on 总店's), on screen and in 打印's preview.</summary>
    <Fact>
    Public Sub ConsumeReport_WaiterIsTheWorker()
        Dim aPrinted As String() = Nothing, aShown As String() = Nothing, aTexts As String() = Nothing
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                ReportJobTests.MakeData(oApp)
                Dim w1 As Integer = AddWorker(oApp, "WorkerNo", "W1", "WorkerName", "小王"), w2 As Integer = AddWorker(oApp, "WorkerNo", "W2", "WorkerName", "小李")
                oApp.DB.ExecSql("update Sales_OrderHeader set SalesWorkerID=case when ShopID=1 then " & w1 & " else " & w2 & " end")
                SystemJobTests.RunKey(oApp, oMain, "rptConsumeReport")
                Dim f As Form = Application.OpenForms.OfType(Of VIPCardForms.frmConsumeReport)().First()
                ReportJobTests.Ctl(Of CtlTextEditor)(f, "txtShopID").EditorValue = ""
                ReportJobTests.Click(f, "CtlPrintButtons0", "查询")
                aShown = Painted(ReportJobTests.Ctl(Of NetGrid)(f, "grd0"), "CardNo", "SalesWorkerID")
                CheckoutJobTests.WhenShown(Of VIPCardForms.frmCommonPrint)(
                    Sub(p)
                        Dim sTxt As String = IO.Path.GetTempFileName()
                        p.vp.ExportTo(NetPreview.lbeFileType.ftTextFile, sTxt, False)
                        aPrinted = IO.File.ReadAllLines(sTxt).Where(Function(l) l.Contains("C00")).ToArray()
                        IO.File.Delete(sTxt)
                        p.Close()
                    End Sub)
                ReportJobTests.Click(f, "CtlPrintButtons0", "打印")
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", aTexts))
        Assert.Empty(aTexts)
        Assert.Equal({"C002,小李", "C001,小王"}, aShown)
        Assert.Equal(2, aPrinted.Length)
        Assert.Contains("小李", aPrinted(0))
        Assert.Contains("小王", aPrinted(1))
    End Sub

    ''' <summary>
    ''' The lists that showed keys: the shops' data history (urShopDataHistoryRpt, urDirectShopTotal tab 1) and the
    ''' messages sent (MsgSendMsg) name their operator and shop, the worker list its workers' sex, flags and state
    ''' (删除 / 修改时间 hidden), the template list its trade, the held orders (解挂, from opPosConsume) their shop,
    ''' worker and operator.
    ''' </summary>
    <Fact>
    Public Sub Lists_CodedColumnsByName()
        Dim sTemplates As String() = Nothing, sHeld As String() = Nothing
        Assert.Empty(ReportJobTests.RunReport(Of VIPCardForms.frmShopDataHistoryReport)("urShopDataHistoryRpt",
            Sub(f)
                Dim oApp As TVIPCardApplication = CType(VIPCardForms.g_App, TVIPCardApplication)
                Dim oMain As Form = Application.OpenForms.OfType(Of VIPCardForms.frmMainExtend)().First()
                oApp.DB.ExecSql("update Sales_ShopStoredValHistory set OpUserID=1")
                f.Controls.OfType(Of FlowLayoutPanel)().First().Controls.OfType(Of Button)().First(Function(b) b.Text = "查询").PerformClick()
                Assert.Equal({"分店,系统管理员", "总店,系统管理员", "总店,系统管理员"}, Painted(ReportJobTests.Ctl(Of NetGrid)(f, "grdShopDataHistory"), "ShopID", "OpUserID").OrderBy(Function(x) x))
                SystemJobTests.RunKey(oApp, oMain, "urDirectShopTotal")
                ReportJobTests.Ctl(Of TabControl)(Application.OpenForms.OfType(Of VIPCardForms.frmDirectShopTotalReport)().First(), "TabControl1").SelectedIndex = 1
                Application.DoEvents()
                Assert.Equal({"总店,系统管理员"}, Painted(Grid(Of VIPCardForms.frmDirectShopTotalReport)("grd1"), "ShopID", "OpUserID"))

                Dim w1 As Integer = AddWorker(oApp, "WorkerNo", "W1", "WorkerName", "小王", "Sex", 1, "IsSalesWorker", 1, "CanBePointed", 0, "State", 0)
                AddWorker(oApp, "WorkerNo", "W2", "WorkerName", "小李", "Sex", 0, "IsSalesWorker", 0, "CanBePointed", 1, "State", 2)
                SystemJobTests.RunKey(oApp, oMain, "wmWorkerList")
                Dim g As NetGrid = Grid(Of VIPCardForms.frmWorkerList)("grd")
                Assert.Equal({"店铺", "工号", "姓名", "职位", "性别", "手机", "销售员", "可点钟", "状态"}, Headers(g))
                Assert.Equal({"小王,女,是,否,启用", "小李,男,否,是,停用"}, Painted(g, "WorkerName", "Sex", "IsSalesWorker", "CanBePointed", "State"))

                oApp.DB.ExecSql("insert into Sys_MsgSendHeader (SendID, RegisterID, ShopID, UserID, FuncKey, MsgContent, ReceiverCount) values (1, 1, 2, 1, 'MsgSendMsg', '你好', 1)")
                SystemJobTests.RunKey(oApp, oMain, "MsgSendMsg")
                g = Grid(Of VIPCardForms.frmSendMsg)("grd")
                Assert.DoesNotContain("注册号", Headers(g))
                Assert.Equal({"分店,系统管理员,你好"}, Painted(g, "ShopID", "UserID", "MsgContent"))

                oApp.DB.ExecSql("insert into Sys_TemplateFile (RegisterID, VersionID, ProfessionID, FuncID, FileTitle, DeleteFlag) values (0, 1, 0, 1, '会员.xls', 0)")
                CheckoutJobTests.WhenShown(Of VIPCardForms.frmTemplateFiles)(
                    Sub(t)
                        sTemplates = Painted(ReportJobTests.Ctl(Of NetGrid)(t, "grd"), "FileTitle", "ProfessionID")
                        t.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, "smTemplateFileList")

                Dim h As TRecordBase = New Sales.Order.CSalesOrderHeaderCacheTbl(oApp, Enums.lbeSalesOrderType.Consume).NewRecord(lbeRecordState.rsAdded)
                h.FieldValue("ShopID") = 2 : h.FieldValue("SalesWorkerID") = w1 : h.FieldValue("OpUserID") = 1 : h.FieldValue("OrderDate") = Now
                Assert.True(h.SubmitExtend(False))
                CheckoutJobTests.WhenShown(Of VIPCardForms.frmPosConsume)(
                    Sub(p)
                        CheckoutJobTests.WhenShown(Of VIPCardForms.frmSuspendOrder)(
                            Sub(s)
                                sHeld = Painted(ReportJobTests.Ctl(Of NetGrid)(s, "grdH"), "ShopID", "SalesWorkerID", "OpUserID")
                                s.Close()
                            End Sub)
                        CheckoutJobTests.Click(p, "btnUndoSuspend")
                        p.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, "opPosConsume")
            End Sub))
        Assert.Equal({"会员.xls,通用"}, sTemplates)
        Assert.Equal({"分店,小王,系统管理员"}, sHeld)
    End Sub
End Class
