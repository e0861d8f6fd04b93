Imports System.Data
Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDrawEngine
Imports lbDrawEngine.dorteVel.Shapes

''' <summary>
''' Users and groups, shift handover, first-use notice: each job run from the logged-on main
''' window as the menu runs it (StartTests.RunMain / ShowMain), message boxes answered OK.
''' </summary>
Public Class GroupRightsAndShiftTests
    ''' <summary>A cashier group (GroupID 2) seeing navigation page 1 with the given rights, and its user c1 (password pw).</summary>
    Private Shared Sub AddCashier(ByVal oApp As TVIPCardApplication, ByVal aRights As Integer())
        oApp.DB.ExecSql("insert into HR_UGroup (GroupID, RegisterID, ShopID, GroupName, NavigateIDList) values (2, 1, 1, '收银员', '1')")
        For Each n As Integer In aRights
            oApp.DB.ExecSql("insert into HR_UGroupRight (RegisterID, GroupID, FuncID) values (1, 2, " & n & ")")
        Next
        oApp.DB.ExecSql("insert into HR_User (UserID, RegisterID, ShopID, WorkerNo, Name, Password, GroupID, OpShopID) values (2, 1, 1, 'c1', '收银员甲', 'pw', 2, 1)")
    End Sub

    ''' <summary>Hands the shift over to c1 (the password mistyped first) from the main window (urExchangeShift).</summary>
    Friend Shared Sub HandOverToCashier(ByVal oApp As TVIPCardApplication, ByVal oMain As Form)
        SystemJobTests.WhenShown(Of VIPCardForms.frmExchangeShift)(
            Sub(f)
                f.Controls.Find("txtUserKey", True)(0).Text = "c1"
                f.Controls.Find("txtPassword", True)(0).Text = "px"
                CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                f.Controls.Find("txtPassword", True)(0).Text = "pw"
                CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
            End Sub)
        SystemJobTests.RunKey(oApp, oMain, "urExchangeShift")
    End Sub

    ''' <summary>
    ''' 权限管理: two groups added in the group window are the tenant's (RegisterID, ShopID), the user
    ''' window offers them, and a user saved without a group (refused) is saved in one.
    ''' </summary>
    <Fact>
    Public Sub GroupList_NewGroupsAreOfferedInTheUserWindow()
        Dim aTexts As String() = {}, sOffered As String = "", aGroups As String() = {}, aUsers As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                SystemJobTests.WhenShown(Of VIPCardForms.frmGroupList)(
                    Sub(oList)
                        For Each s As String In {"收银员", "店长"}
                            SystemJobTests.WhenShown(Of VIPCardForms.frmGroup)(
                                Sub(f)
                                    SystemJobTests.Editor(f, "txtGroupName").EditorValue = s
                                    CType(f.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                                    f.Close()
                                End Sub)
                            SystemJobTests.ClickTool(oList, "AddNew")
                        Next
                        oList.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, "urUserGroupList")
                SystemJobTests.RunKey(oApp, oMain, "urUserList")
                SystemJobTests.WhenShown(Of VIPCardForms.frmUser)(
                    Sub(f)
                        SystemJobTests.Editor(f, "txtWorkerNo").EditorValue = "u2"
                        SystemJobTests.Editor(f, "txtName").EditorValue = "店长甲"
                        SystemJobTests.Editor(f, "txtOpShopID").SetEditorSelectedIndex(0)
                        SystemJobTests.Editor(f, "txtPassword").EditorValue = "pw"
                        SystemJobTests.Editor(f, "txtConfirmPassword").EditorValue = "pw"
                        Dim ac As DataAction = CType(f.Controls.Find("AC", True)(0), DataAction)
                        ac.ExecAction(lbeButtonType.btSave)
                        Dim cb As ComboBox = f.Controls.Find("txtGroupID", True)(0).Controls.OfType(Of ComboBox)().First()
                        sOffered = String.Join(",", cb.Items.Cast(Of Object)())
                        SystemJobTests.Editor(f, "txtGroupID").SetEditorSelectedIndex(2)
                        ac.ExecAction(lbeButtonType.btSave)
                        If Not f.IsDisposed Then f.Close()
                    End Sub)
                SystemJobTests.ClickTool(oMain.GetDockForm("frmUserList"), "AddNew")
                aGroups = SystemJobTests.Rows(oApp, "select GroupName, RegisterID, ShopID from HR_UGroup order by GroupID")
                aUsers = SystemJobTests.Rows(oApp, "select u.WorkerNo, g.GroupName from HR_User u join HR_UGroup g on g.GroupID = u.GroupID where u.WorkerNo = 'u2'")
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"系统管理员,1,1", "收银员,1,1", "店长,1,1"}, aGroups)
        Assert.Equal("系统管理员,收银员,店长", sOffered)
        Assert.Contains("用户组 不能为空！", aTexts)
        Assert.Equal({"u2,店长"}, aUsers)
    End Sub

    ''' <summary>
    ''' 权限设置: ticking 系统维护 ticks its items, and 用户列表 ticked alone brings its menu 系统管理;
    ''' the group's user then finds these functions in the menu.
    ''' </summary>
    <Fact>
    Public Sub GroupRights_TickedNodeTakesItsItemsAndItsMenu()
        Dim aMenu As String() = {}, aRights As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                AddCashier(oApp, {1, 11, 12})
                SystemJobTests.WhenShown(Of VIPCardForms.frmGroupList)(
                    Sub(oList)
                        SystemJobTests.WhenShown(Of VIPCardForms.frmGroupRights)(
                            Sub(f)
                                Dim oTree As TreeView = CType(f.Controls.Find("DTV", True)(0), DragDropFuncTree).TreeView
                                SystemJobTests.FindNode(oTree.Nodes, "系统维护").Checked = True
                                SystemJobTests.FindNode(oTree.Nodes, "用户列表").Checked = True
                                CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                f.Close()
                            End Sub)
                        Dim g As beldeLio.NetGrid = CType(oList.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                        g.CurrentCell = g.Cells(1, 0)
                        SystemJobTests.ClickTool(oList, "ugGroupRights")
                        oList.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, "urUserGroupList")
                aRights = SystemJobTests.Rows(oApp, "select FuncID from HR_UGroupRight where GroupID = 2 and FuncID in (900, 901, 1000, 1001, 1015, 902)")
                HandOverToCashier(oApp, oMain)
                Dim oStrip As MenuStrip = CType(oMain.Controls.Find("MenuStrip", True)(0), MenuStrip)
                aMenu = oStrip.Items.OfType(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.OfType(Of ToolStripItem)()).Select(Function(i) i.Name).ToArray()
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"900", "901", "1000", "1001", "1015"}, aRights.OrderBy(Function(s) CInt(s)).ToArray())
        Assert.Contains("urUserList", aMenu)
        Assert.Contains("smRecycle", aMenu)
        Assert.Contains("sysSqlRunner", aMenu)
        Assert.DoesNotContain("urUserGroupList", aMenu)
    End Sub

    ''' <summary>
    ''' 交接班 (the password mistyped first) to a cashier holding 会员登记 and 会员列表: the navigation page is
    ''' the cashier's, its 用户列表 button disabled, and a click on it opens nothing.
    ''' </summary>
    <Fact>
    Public Sub ExchangeShift_NavigationPageBecomesTheNewUsers()
        Dim aTexts As String() = {}, sButtons As String = "", bListOpened As Boolean = True
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                AddCashier(oApp, {1, 11, 12, 100, 101, 104})
                HandOverToCashier(oApp, oMain)
                Dim oNav As VIPCardForms.frmNavigate_Read = Application.OpenForms.OfType(Of VIPCardForms.frmNavigate_Read)().First()
                WaitFor(Function() CType(oNav.Controls.Find("UmlEditor", True)(0), NetPageCtl).ActivePage.ShapeList.Count > 0, 20)
                Dim oShapes As RptShapeList = CType(oNav.Controls.Find("UmlEditor", True)(0), NetPageCtl).ActivePage.ShapeList
                Dim aButtons As RptImageButton() = Enumerable.Range(0, oShapes.Count).Select(Function(i) oShapes(i)).OfType(Of RptImageButton)().ToArray()
                sButtons = String.Join(",", aButtons.Select(Function(b) b.Name & If(b.Enabled, "", "-")))
                oNav.GetType().GetMethod("UmlEditor_ClickShape", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oNav, {Nothing, aButtons.First(Function(b) b.Name = "901")})
                Application.DoEvents()
                bListOpened = oMain.GetDockForm("frmUserList") IsNot Nothing
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"密码错误！", "交接班完成，当前操作员：收银员甲"}, aTexts)
        Assert.Equal("101,104,901-", sButtons)
        Assert.False(bListOpened)
    End Sub

    ''' <summary>
    ''' The first-use notice opens within the screen: its window, 退出, 下一步 and 以后不再出现 show, and
    ''' 以后不再出现 ticked then 退出 keeps the choice.
    ''' </summary>
    <Fact>
    Public Sub FirstNavNotice_OpensWithinTheScreen()
        Dim aOff As String() = {}, sNotAppear As String = ""
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                Dim oNotice As VIPCardForms.frmFirstNavNotice = Application.OpenForms.OfType(Of VIPCardForms.frmFirstNavNotice)().First()
                Dim rScreen As Rectangle = Screen.GetBounds(oNotice)
                aOff = {"frmFirstNavNotice", "btnExit", "btnNextStep", "chkNotAppear"}.Where(
                    Function(s)
                        Dim c As Control = If(s = oNotice.Name, oNotice, oNotice.Controls.Find(s, True)(0))
                        Dim r As Rectangle = If(c Is oNotice, oNotice.Bounds, c.RectangleToScreen(c.ClientRectangle))
                        Return Not c.Visible OrElse Not rScreen.Contains(r)
                    End Function).ToArray()
                CType(oNotice.Controls.Find("chkNotAppear", True)(0), CheckBox).Checked = True
                CType(oNotice.Controls.Find("btnExit", True)(0), Button).PerformClick()
                sNotAppear = oApp.FileManager.Ini.ReadValue("FirstNavNotice", "NotAppear")
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Empty(aOff)
        Assert.Equal("True", sNotAppear)
    End Sub
End Class
