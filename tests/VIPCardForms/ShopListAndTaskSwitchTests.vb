Imports System.Linq
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>The shop list after 修改, the automatic tasks' switches; each job run from its menu key in the logged-on main window.</summary>
Public Class ShopListAndTaskSwitchTests
    ''' <summary>urShopManage: 总店 修改 (its phone number) and saved; 总店's and 分店's 上级店铺 read as before.</summary>
    <Fact>
    Public Sub ShopList_ParentShopNamesStayAfterModify()
        Dim aBefore As String() = {}, aAfter As String() = {}, aPhone As String() = {}, aTexts As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) values (2, 1, '分店', 1, 1)")
                SystemJobTests.RunKey(oApp, oMain, "urShopManage")
                Dim f As Form = oMain.GetDockForm("frmShopList")
                Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                Dim fShown As Func(Of String()) = Function() {"总店", "分店"}.Select(Function(s) g.CellFormatedText(Enumerable.Range(0, g.Rows.Count).First(Function(r) CStr(g.Rows(r)("ShopName").Value) = s), g.Columns.IndexOf("ParentShopID"))).ToArray()
                aBefore = fShown()
                SystemJobTests.WhenShown(Of VIPCardForms.frmShop)(
                    Sub(d)
                        SystemJobTests.Editor(d, "txtPhoneNo").EditorValue = "88886666"
                        CType(d.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                    End Sub)
                g.CurrentCell = g.Cells(Enumerable.Range(0, g.Rows.Count).First(Function(r) CStr(g.Rows(r)("ShopName").Value) = "总店"), 1)
                SystemJobTests.ClickTool(f, "Modify")
                aAfter = fShown()
                aPhone = SystemJobTests.Rows(oApp, "select ShopName, PhoneNo from Sales_Shop order by ShopID")
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"用户信息修改成功!"}, aTexts)
        Assert.Equal({"总店,88886666", "分店,"}, aPhone)
        Assert.Equal({"", "总店"}, aBefore)
        Assert.Equal(aBefore, aAfter)
    End Sub

    ''' <summary>sysAutoTasks, 定时设置: each of the three check boxes shows the task it switches.</summary>
    <Fact>
    Public Sub AutoTasksTime_CheckBoxesShowTheirTasks()
        Dim aCaptions As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                SystemJobTests.RunKey(oApp, oMain, "sysAutoTasks")
                SystemJobTests.WhenShown(Of VIPCardForms.frmAutoTasksTime)(
                    Sub(d)
                        aCaptions = {"txtAutoStoreVal", "txtAutoServicePlan", "txtAutoManageFee"}.Select(Function(s) d.Controls.Find(s, True)(0).Controls.OfType(Of CheckBox)().First()).Where(Function(b) b.Visible).Select(Function(b) b.Text).ToArray()
                        CType(d.Controls.Find("Cancel_Button", True)(0), Button).PerformClick()
                    End Sub)
                SystemJobTests.ClickTool(Application.OpenForms.OfType(Of VIPCardForms.frmAutoTaskViewer)().First(), "AutoRuleRunTime")
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"自动规则充值", "自动服务计划", "自动扣管理费"}, aCaptions)
    End Sub
End Class
