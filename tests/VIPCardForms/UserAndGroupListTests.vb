Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDrawEngine
Imports lbDrawEngine.dorteVel.Shapes

''' <summary>
''' The user and group lists: each job run from the logged-on main window
''' as the menu runs it (SystemJobTests.RunJob / RunKey), message boxes answered OK.
''' </summary>
Public Class UserAndGroupListTests
    ''' <summary>Types into the box as a user can: only when it is enabled.</summary>
    Private Shared Sub Type(ByVal f As Form, ByVal sName As String, ByVal sValue As String)
        Dim e As CtlTextEditor = SystemJobTests.Editor(f, sName)
        If e.Enabled Then e.EditorValue = sValue
    End Sub

    ''' <summary>The grid's visible column headers and the named columns' cells as the grid paints them ("header:cell|cell").</summary>
    Private Shared Function Shown(ByVal f As Control, ByVal ParamArray aColumns As String()) As String()
        Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
        Dim aHeaders As String = String.Join(",", Enumerable.Range(0, g.Columns.Count).Where(Function(c) g.Columns(c).Visible).Select(Function(c) g.Columns(c).Text))
        Return {aHeaders}.Concat(aColumns.Select(Function(s) s & ":" & String.Join("|", Enumerable.Range(0, g.Rows.Count).Select(Function(r) g.CellFormatedText(r, g.Columns.IndexOf(s)))))).ToArray()
    End Function

    ''' <summary>
    ''' 用户列表 新增: 工号 and 用户组 can be typed and chosen (saved first without a group: refused), the user is
    ''' saved in the operator's shop and logs on; 修改 of a real shop owner (o2, owner of 分店) keeps 工号 and 用户组 locked.
    ''' </summary>
    <Fact>
    Public Sub UserList_NewUserTakesWorkerNoAndGroup_ShopOwnerStaysLocked()
        Dim aTexts As String() = {}, sNew As String = "", sOwner As String = "", bLogon As Boolean, aListed As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) values (2, 1, '分店', 1, 2)")
                oApp.DB.ExecSql("insert into HR_User (UserID, RegisterID, ShopID, WorkerNo, Name, Password, GroupID, OpShopID) values (2, 1, 2, 'o2', '店主乙', 'pw', 1, 2)")
                SystemJobTests.RunKey(oApp, oMain, "urUserList")
                Dim oList As Form = oMain.GetDockForm("frmUserList")
                SystemJobTests.WhenShown(Of VIPCardForms.frmUser)(
                    Sub(f)
                        sNew = SystemJobTests.Editor(f, "txtWorkerNo").Enabled & "," & SystemJobTests.Editor(f, "txtGroupID").Enabled
                        Type(f, "txtWorkerNo", "u3")
                        Type(f, "txtName", "收银员丙")
                        SystemJobTests.Editor(f, "txtOpShopID").SetEditorSelectedIndex(0)
                        Type(f, "txtPassword", "pw")
                        Type(f, "txtConfirmPassword", "pw")
                        Dim ac As DataAction = CType(f.Controls.Find("AC", True)(0), DataAction)
                        ac.ExecAction(lbeButtonType.btSave)
                        If SystemJobTests.Editor(f, "txtGroupID").Enabled Then SystemJobTests.Editor(f, "txtGroupID").SetEditorSelectedIndex(0)
                        ac.ExecAction(lbeButtonType.btSave)
                        If Not f.IsDisposed Then f.Close()
                    End Sub)
                SystemJobTests.ClickTool(oList, "AddNew")
                aListed = Shown(oList, "WorkerNo", "ShopID").Skip(1).ToArray()
                SystemJobTests.WhenShown(Of VIPCardForms.frmUser)(
                    Sub(f)
                        sOwner = SystemJobTests.Editor(f, "txtWorkerNo").Enabled & "," & SystemJobTests.Editor(f, "txtGroupID").Enabled
                        f.Close()
                    End Sub)
                Dim g As beldeLio.NetGrid = CType(oList.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                g.CurrentCell = g.Cells(Enumerable.Range(0, g.Rows.Count).First(Function(r) CStr(g.Rows(r)("WorkerNo").Value) = "o2"), g.Columns.IndexOf("WorkerNo"))
                SystemJobTests.ClickTool(oList, "Modify")
                bLogon = oApp.Logon(1, "u3", "pw")
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("True,True", sNew)
        Assert.Equal({"用户组 不能为空！", "是否继续新增记录吗？"}, aTexts)
        Assert.True(bLogon)
        Assert.Equal({"WorkerNo:admin|o2|u3", "ShopID:总店|分店|总店"}, aListed)
        Assert.Equal("False,False", sOwner)
    End Sub

    ''' <summary>
    ''' 权限管理 新增: the 导航 box offers the two navigation pages, 商品 ticked is saved and named in the list,
    ''' and the group's user gets that page after the shift is handed over to him.
    ''' </summary>
    <Fact>
    Public Sub GroupList_NavigationPageChosenIsTheGroupUsersPage()
        Dim sOffered As String = "", aSaved As String() = {}, sListed As String = "", sPages As String = ""
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Sys_NavigateHeader (NavigateID, RegisterID, NavigateName, RelatedFuncID, GroupIDList, NavContent) select 2, RegisterID, '商品', 200, GroupIDList, NavContent from Sys_NavigateHeader where NavigateID = 1")
                SystemJobTests.WhenShown(Of VIPCardForms.frmGroupList)(
                    Sub(oList)
                        SystemJobTests.WhenShown(Of VIPCardForms.frmGroup)(
                            Sub(f)
                                SystemJobTests.Editor(f, "txtGroupName").EditorValue = "收银员"
                                Dim oBox As CheckedListBox = f.Controls.Find("txtNavigateIDList", True)(0).Controls.OfType(Of CheckedListBox)().First()
                                sOffered = String.Join(",", oBox.Items.Cast(Of Object)())
                                If oBox.Items.Contains("商品") Then oBox.SetItemChecked(oBox.Items.IndexOf("商品"), True)
                                CType(f.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                                f.Close()
                            End Sub)
                        SystemJobTests.ClickTool(oList, "AddNew")
                        sListed = Shown(oList, "NavigateIDList")(1)
                        oList.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, "urUserGroupList")
                aSaved = SystemJobTests.Rows(oApp, "select GroupName, NavigateIDList from HR_UGroup order by GroupID")
                oApp.DB.ExecSql("insert into HR_User (UserID, RegisterID, ShopID, WorkerNo, Name, Password, GroupID, OpShopID) select 2, 1, 1, 'c1', '收银员甲', 'pw', GroupID, 1 from HR_UGroup where GroupName = '收银员'")
                GroupRightsAndShiftTests.HandOverToCashier(oApp, oMain)
                Dim oNav As VIPCardForms.frmNavigate_Read = Application.OpenForms.OfType(Of VIPCardForms.frmNavigate_Read)().First()
                Dim oShapes As RptShapeList = CType(oNav.Controls.Find("UmlAllNavigates", True)(0), NetPageCtl).ActivePage.ShapeList
                sPages = String.Join(",", Enumerable.Range(0, oShapes.Count).Select(Function(i) oShapes(i)).OfType(Of RptImageButton)().Select(Function(b) b.Name))
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("会员,商品", sOffered)
        Assert.Equal({"系统管理员,1", "收银员,2"}, aSaved)
        Assert.Equal("NavigateIDList:会员|商品", sListed)
        Assert.Equal("2", sPages)
    End Sub

    ''' <summary>
    ''' 查看系统用户和店员 and 权限管理: 店铺, 状态 (c1 stopped through 停用), 组类型 and 导航 by name, the
    ''' internal columns (keys, 注册号, 表格规则, 删除, 修改时间) hidden.
    ''' </summary>
    <Fact>
    Public Sub UserAndGroupLists_CodedColumnsByName_InternalColumnsHidden()
        Dim aUsers As String() = {}, aGroups As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID) values (2, 1, '分店', 1)")
                oApp.DB.ExecSql("insert into Sys_NavigateHeader (NavigateID, RegisterID, NavigateName, RelatedFuncID) values (2, 1, '商品', 200)")
                oApp.DB.ExecSql("insert into HR_UGroup (GroupID, RegisterID, ShopID, GroupName, GroupType, NavigateIDList) values (2, 1, 2, '店长', 3, '1,2')")
                oApp.DB.ExecSql("insert into HR_User (UserID, RegisterID, ShopID, WorkerNo, Name, Password, GroupID, OpShopID) values (2, 1, 2, 'c1', '收银员甲', 'pw', 2, 2)")
                SystemJobTests.RunKey(oApp, oMain, "urViewUserAndShop")
                Dim oView As Form = oMain.GetDockForm("frmViewUserAndShop")
                Dim g As beldeLio.NetGrid = CType(oView.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                g.Rows(Enumerable.Range(0, g.Rows.Count).First(Function(r) CStr(g.Rows(r)("WorkerNo").Value) = "c1"))("Selected").Value = True
                SystemJobTests.ClickTool(oView, "Stop")
                aUsers = Shown(oView, "WorkerNo", "ShopID", "State")
                SystemJobTests.WhenShown(Of VIPCardForms.frmGroupList)(
                    Sub(oList)
                        aGroups = Shown(oList, "ShopID", "GroupType", "NavigateIDList")
                        oList.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, "urUserGroupList")
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"选择,店铺,工号,姓名,用户组,用户类型,所属店铺,电话,手机,设置店铺范围,安全登录,计时项目,状态", "WorkerNo:admin|c1", "ShopID:总店|分店", "State:启用|停用"}, aUsers)
        Assert.Equal({"店铺,组名称,备注,组类型,会员访问权限,导航,最低折扣,允许单项打折,允许整单打折,允许抹零,抹零金额,允许赠送,允许修改销售员,禁止手工输入卡号,状态", "ShopID:总店|分店", "GroupType:系统管理员|店主", "NavigateIDList:会员|会员,商品"}, aGroups)
    End Sub
End Class
