Imports System.Data
Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnUserRight
Imports lbDrawEngine
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDataAccessHelper.lbnUtilities.Security
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The system, user and data jobs and the start screens, each run from the logged-on main
''' window as the menu runs it (StartTests.RunMain / ShowMain), message boxes answered OK.
''' </summary>
Public Class SystemJobTests
    ''' <summary>Logs admin on, shows the main window, runs oJob on it, exits; returns the error met.</summary>
    Friend Shared Function RunJob(ByVal oJob As Action(Of TVIPCardApplication, VIPCardForms.frmMainExtend), Optional ByRef aTexts As String() = Nothing, Optional ByVal eAnswer As DialogResult = DialogResult.OK) As Exception
        Using oAnswerer As New MsgBoxAnswerer(eAnswer)
        Try
        Return StartTests.RunMain(
            Sub(oLogin, oApp)
                ' A settings file left in the runner's folder must not hide the first-use notice.
                oApp.FileManager.Ini.WriteValue("FirstNavNotice", "NotAppear", "False")
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbeUserType.eFreeVisitor)
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                Try
                    oJob(oApp, oMain)
                Finally
                    oMain.ExitApp()
                    ' The first-use notice outlives its owner under Mono; the next test opens its own.
                    For Each f As Form In Application.OpenForms.OfType(Of VIPCardForms.frmFirstNavNotice)().ToArray()
                        f.Close()
                    Next
                End Try
            End Sub)
        Finally
            aTexts = oAnswerer.Texts.ToArray()
        End Try
        End Using
    End Function

    Friend Shared Sub RunKey(ByVal oApp As TVIPCardApplication, ByVal oMain As Form, ByVal sKey As String)
        oApp.UR.Funcs.Find(sKey).Execute(oMain, lbeExecMethod.Normal)
        Application.DoEvents()
    End Sub

    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    Private Shared Function Page(ByVal oForm As Control, ByVal sCtl As String) As RptPage
        Return CType(oForm.Controls.Find(sCtl, True)(0), NetPageCtl).ActivePage
    End Function

    ''' <summary>Runs oAction on the first visible form of type T once it is shown (a modal form opened next).</summary>
    Friend Shared Sub WhenShown(Of T As Form)(ByVal oAction As Action(Of T))
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                    If f Is Nothing Then Return
                                    oTimer.Stop()
                                    oTimer.Dispose()
                                    Try
                                        oAction(f)
                                    Catch
                                        f.Close()
                                        Throw
                                    End Try
                                End Sub
        oTimer.Start()
    End Sub

    ''' <summary>Hands the shift over to sUser from the main window (urExchangeShift); returns the main menu's keys after it.</summary>
    Private Shared Function HandOver(ByVal oApp As TVIPCardApplication, ByVal oMain As VIPCardForms.frmMainExtend, ByVal sUser As String, ByVal sPassword As String) As String()
        WhenShown(Of VIPCardForms.frmExchangeShift)(
            Sub(f)
                f.Controls.Find("txtUserKey", True)(0).Text = sUser
                f.Controls.Find("txtPassword", True)(0).Text = sPassword
                CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
            End Sub)
        RunKey(oApp, oMain, "urExchangeShift")
        Dim oStrip As MenuStrip = CType(oMain.Controls.Find("MenuStrip", True)(0), MenuStrip)
        Return oStrip.Items.OfType(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.OfType(Of ToolStripItem)()).Select(Function(i) i.Name).ToArray()
    End Function

    ''' <summary>
    ''' The start screens show what the shipped database and help file hold: the navigation page
    ''' (its 会员列表 button opens the member list), the first-use step with its 以后不再出现 kept in
    ''' MySetting.ini, and the help page of smHelpInfo.
    ''' </summary>
    <Fact>
    Public Sub StartScreens_ShowTheShippedNavigationPageFirstUseStepAndHelpPage()
        Dim sNavButtons As String = "", bListOpened As Boolean, nSteps As Integer, sStep As String = "", sNotAppear As String = "", sHelp As String = ""
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                Dim oNav As VIPCardForms.frmNavigate_Read = OpenForm(Of VIPCardForms.frmNavigate_Read)()
                WaitFor(Function() Page(oNav, "UmlEditor").ShapeList.Count > 0, 20)
                Dim oShapes As RptShapeList = Page(oNav, "UmlEditor").ShapeList
                sNavButtons = String.Join(",", Enumerable.Range(0, oShapes.Count).Select(Function(i) oShapes(i)).OfType(Of RptImageButton)().Select(Function(b) b.Name & If(b.Enabled, "", "-")))
                Dim oList As RptShapeBase = Enumerable.Range(0, oShapes.Count).Select(Function(i) oShapes(i)).First(Function(s) s.Name = "104")
                oNav.GetType().GetMethod("UmlEditor_ClickShape", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oNav, {Nothing, oList})
                Application.DoEvents()
                bListOpened = oMain.GetDockForm("frmMemberList") IsNot Nothing

                Dim oNotice As VIPCardForms.frmFirstNavNotice = OpenForm(Of VIPCardForms.frmFirstNavNotice)()
                nSteps = Page(oNotice, "UmlAllNavigates").ShapeList.Count
                sStep = String.Join("|", Enumerable.Range(0, Page(oNotice, "UmlEditor").ShapeList.Count).Select(Function(i) Page(oNotice, "UmlEditor").ShapeList(i).Text))
                CType(oNotice.Controls.Find("chkNotAppear", True)(0), CheckBox).Checked = True
                oNotice.Close()
                sNotAppear = oApp.FileManager.Ini.ReadValue("FirstNavNotice", "NotAppear")

                ' The help file ships beside the program (here the runner).
                IO.Directory.CreateDirectory(IO.Path.Combine(StartupDir(), "Help"))
                IO.File.Copy(TestDB.SourceFile("Help", "Help.uml"), IO.Path.Combine(StartupDir(), "Help", "Help.uml"), True)
                RunKey(oApp, oMain, "smHelpInfo")
                Dim oHelp As VIPCardForms.frmHelpInfoViewer = OpenForm(Of VIPCardForms.frmHelpInfoViewer)()
                Dim oHelpPage As RptPage = CType(oHelp.Controls.Find("NetPagesCtl1", True)(0), NetPagesCtl).NetPageCtl.ActivePage
                sHelp = oHelpPage.Name & ":" & oHelpPage.ShapeList.Count
                oHelp.Close()
                IO.Directory.Delete(IO.Path.Combine(StartupDir(), "Help"), True)
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("101,104,901", sNavButtons)
        Assert.True(bListOpened)
        Assert.Equal(1, nSteps)
        Assert.Contains("会员登记", sStep)
        Assert.Equal("True", sNotAppear)
        Assert.Equal("smHelpInfo:1", sHelp)
    End Sub

    ''' <summary>
    ''' 权限管理: 权限设置 of the chosen group opens its rights; 修改密码 taken away and saved is gone from the
    ''' menu of the group's user at the next logon (the shift handed over to admin).
    ''' </summary>
    <Fact>
    Public Sub GroupRights_RightTakenAwayHidesTheMenuKey()
        Dim sGroup As String = "", aBefore As String() = {}, aAfter As String() = {}
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                aBefore = HandOver(oApp, oMain, "admin", "admin")
                WhenShown(Of VIPCardForms.frmGroupList)(
                    Sub(oList)
                        WhenShown(Of VIPCardForms.frmGroupRights)(
                            Sub(f)
                                sGroup = f.Controls.Find("lblGroupName", True)(0).Text
                                Dim oTree As TreeView = CType(f.Controls.Find("DTV", True)(0), DragDropFuncTree).TreeView
                                FindNode(oTree.Nodes, "修改密码").Checked = False
                                CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                f.Close()
                            End Sub)
                        Dim g As beldeLio.NetGrid = CType(oList.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                        g.CurrentCell = g.Cells(0, 0)
                        CType(oList.Controls.Find("CtlToolBar1", True)(0), CtlToolBar).FindToolStripItem("ugGroupRights").PerformClick()
                        oList.Close()
                    End Sub)
                RunKey(oApp, oMain, "urUserGroupList")
                aAfter = HandOver(oApp, oMain, "admin", "admin")
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("系统管理员", sGroup)
        Assert.Contains("urChangePwd", aBefore)
        Assert.DoesNotContain("urChangePwd", aAfter)
        Assert.Contains("urExchangeShift", aAfter)
    End Sub

    Friend Shared Function FindNode(ByVal oNodes As TreeNodeCollection, ByVal sText As String) As TreeNode
        For Each n As TreeNode In oNodes
            If n.Text = sText Then Return n
            Dim c As TreeNode = FindNode(n.Nodes, sText)
            If c IsNot Nothing Then Return c
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 用户列表: a user added in the user window (the password confirmation mistyped first) in the
    ''' administrator group logs on.
    ''' </summary>
    <Fact>
    Public Sub UserList_UserAddedInAGroupLogsOn()
        Dim bLogon As Boolean, aTexts As String() = {}
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                RunKey(oApp, oMain, "urUserList")
                Dim oList As Form = oMain.GetDockForm("frmUserList")
                WhenShown(Of VIPCardForms.frmUser)(
                    Sub(f)
                        Editor(f, "txtWorkerNo").EditorValue = "u2"
                        Editor(f, "txtName").EditorValue = "收银员甲"
                        Editor(f, "txtGroupID").SetEditorSelectedIndex(0)
                        Editor(f, "txtOpShopID").SetEditorSelectedIndex(0)
                        Editor(f, "txtPassword").EditorValue = "pw"
                        Editor(f, "txtConfirmPassword").EditorValue = "px"
                        Dim ac As DataAction = CType(f.Controls.Find("AC", True)(0), DataAction)
                        ac.ExecAction(lbeButtonType.btSave)
                        Editor(f, "txtConfirmPassword").EditorValue = "pw"
                        ac.ExecAction(lbeButtonType.btSave)
                    End Sub)
                ClickTool(oList, "AddNew")
                bLogon = oApp.Logon(1, "u2", "pw")
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"密码与密码确认不一致!", "是否继续新增记录吗？"}, aTexts)
        Assert.True(bLogon)
    End Sub

    Friend Shared Function Editor(ByVal f As Form, ByVal sName As String) As CtlTextEditor
        Return CType(f.Controls.Find(sName, True)(0), CtlTextEditor)
    End Function

    ''' <summary>
    ''' 交接班: after a mistyped password the next operator, of a group holding only 会员登记, takes
    ''' over; the main window's menu, tool bar and status line are then the new user's.
    ''' </summary>
    <Fact>
    Public Sub ExchangeShift_MenuAndToolBarBecomeTheNewUsers()
        Dim aMenu As String() = {}, aTools As String() = {}, sUser As String = "", aTexts As String() = {}
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into HR_UGroup (GroupID, RegisterID, GroupName) values (2, 1, '收银员')")
                For Each n As Integer In {1, 11, 12, 15, 100, 101}
                    oApp.DB.ExecSql("insert into HR_UGroupRight (RegisterID, GroupID, FuncID) values (1, 2, " & n & ")")
                Next
                oApp.DB.ExecSql("insert into HR_User (UserID, RegisterID, WorkerNo, Name, Password, GroupID, OpShopID) values (2, 1, 'c1', '收银员甲', 'pw', 2, 1)")
                WhenShown(Of VIPCardForms.frmExchangeShift)(
                    Sub(f)
                        f.Controls.Find("txtUserKey", True)(0).Text = "c1"
                        f.Controls.Find("txtPassword", True)(0).Text = "px"
                        CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                        f.Controls.Find("txtPassword", True)(0).Text = "pw"
                        CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                    End Sub)
                RunKey(oApp, oMain, "urExchangeShift")
                Dim oStrip As MenuStrip = CType(oMain.Controls.Find("MenuStrip", True)(0), MenuStrip)
                aMenu = oStrip.Items.OfType(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.OfType(Of ToolStripItem)()).Select(Function(i) i.Name).ToArray()
                aTools = CType(oMain.Controls.Find("CtlToolBar1", True)(0), CtlToolBar).ToolStripCtl.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Name).ToArray()
                sUser = oMain.Controls.OfType(Of StatusStrip)().SelectMany(Function(b) b.Items.Cast(Of ToolStripItem)()).First(Function(i) i.Name = "lblUser").Text
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"密码错误！", "交接班完成，当前操作员：收银员甲"}, aTexts)
        Assert.Equal({"ExitToolStripMenuItem", "memAddMember"}, aMenu)
        Assert.Equal({"hpGoHome", "hpExchageShift", "hpExit"}, aTools)
        Assert.Contains("工号：c1", sUser)
    End Sub

    ''' <summary>The main window's five tool bar buttons are visible beside the seller's title, none under it.</summary>
    <Fact>
    Public Sub MainWindow_ToolBarButtonsAreNotUnderTheSellerTitle()
        Dim nButtons As Integer, aCovered As String() = {}, bTitle As Boolean
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                Dim oBar As CtlToolBar = CType(oMain.Controls.Find("CtlToolBar1", True)(0), CtlToolBar)
                Dim oTitle As Control = oMain.Controls.OfType(Of CtlLtdTitle)().First()
                bTitle = oTitle.Visible AndAlso oTitle.Width > 0
                Dim aItems As ToolStripItem() = oBar.ToolStripCtl.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Visible).ToArray()
                nButtons = aItems.Length
                aCovered = aItems.Where(Function(i) oTitle.Bounds.Contains(oMain.PointToClient(oBar.ToolStripCtl.PointToScreen(New Point(i.Bounds.Left + i.Width \ 2, i.Bounds.Top + i.Height \ 2))))).Select(Function(i) i.Name).ToArray()
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.True(bTitle)
        Assert.Equal(5, nButtons)
        Assert.Empty(aCovered)
    End Sub

    Friend Shared Sub ClickTool(ByVal f As Control, ByVal sKey As String)
        CType(f.Controls.Find("CtlToolBar1", True)(0), CtlToolBar).FindToolStripItem(sKey).PerformClick()
        Application.DoEvents()
    End Sub

    Friend Shared Function Rows(ByVal oApp As TVIPCardApplication, ByVal sql As String) As String()
        Return oApp.DB.GetDataTable(sql).Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray)).ToArray()
    End Function

    ''' <summary>扩展字段: two fields added to the member extension table (made by the shipped script) become its columns.</summary>
    <Fact>
    Public Sub ExpendField_FieldsAddedToTheMemberExtensionTable()
        Dim aTexts As String() = {}, aColumns As String() = {}
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                RunKey(oApp, oMain, "sysExpendField")
                Dim oList As Form = oMain.GetDockForm("frmSysTableList")
                For Each s As String In {"爱好", "职业"}
                    WhenShown(Of VIPCardForms.frmSysField)(
                        Sub(f)
                            Editor(f, "txtFieldText").EditorValue = s
                            Editor(f, "txtFieldType").SetEditorSelectedIndex(0)
                            CType(f.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                        End Sub)
                    ClickTool(oList, "AddNew")
                Next
                aColumns = Rows(oApp, "select trim(RDB$FIELD_NAME) from RDB$RELATION_FIELDS where RDB$RELATION_NAME='SALES_MEMBEREXPAND' order by RDB$FIELD_POSITION")
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Empty(aTexts)
        Assert.Equal({"MEMBERID", "F1", "F2"}, aColumns)
    End Sub

    ''' <summary>打印机设置: the receipt printer's title saved (twice) is the one printing reads, under the tenant's RegisterID.</summary>
    <Fact>
    Public Sub PrinterSetup_SavedTitleIsWhatPrintingReads()
        Dim sRead As String = "", aRows As String() = {}
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                RunKey(oApp, oMain, "sysPrinterSetup")
                Dim f As Form = oMain.GetDockForm("frmPrinterSetupList")
                For Each s As String In {"欢迎", "欢迎光临"}
                    Editor(f, "txtTitleText").EditorValue = s
                    ClickTool(f, "Save")
                Next
                sRead = New Sys.CPrinterSetupTbl(oApp).GetSetup(oApp.RegisterID, Enums.lbePrinterCateg.DefaultReceiptPrinter).StrValue("TitleText")
                aRows = Rows(oApp, "select RegisterID, TitleText from Sys_PrinterSetup")
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("欢迎光临", sRead)
        Assert.Equal({"1,欢迎光临"}, aRows)
    End Sub

    ''' <summary>硬件设置 with the cash drawer on the printer port (LPT): 测试钱箱 opens it on LPT1, not through the customer display port.</summary>
    <Fact>
    Public Sub HardwareSetup_DrawerOnLptTestsThere()
        Dim sLpt As String = "", sSerial As String = "-"
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Sys_HardwareSetting (RegisterID, ComputerName, MoneyBoxEnabled, MoneyBoxStartBy) values (1, '" & Environment.MachineName & "', 1, " & CInt(Enums.lbeHardwareType.LPT) & ")")
                VIPCardHardwareLib.lbnDevices.LPT.LastPort = ""
                VIPCardHardwareLib.lbnDevices.Display.TCustomerDisplayFunc.LastCommand = ""
                RunKey(oApp, oMain, "sysHardwareSetup")
                CType(oMain.GetDockForm("frmHardwareSetting").Controls.Find("btnTestMoneyBox", True)(0), Button).PerformClick()
                sLpt = VIPCardHardwareLib.lbnDevices.LPT.LastPort
                sSerial = VIPCardHardwareLib.lbnDevices.Display.TCustomerDisplayFunc.LastCommand
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("LPT1", sLpt)
        Assert.Equal("", sSerial)
    End Sub

    ''' <summary>日志查看器: the keyword and user searches list the logon's log row; a keyword found nowhere lists none.</summary>
    <Fact>
    Public Sub LogViewer_KeywordAndUserSearchesListTheLog()
        Dim nFound As Integer, nNone As Integer, aTexts As String() = {}
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                WaitFor(Function() Rows(oApp, "select LogMsg from Sys_SysLog").Length > 0, 10)
                RunKey(oApp, oMain, "smLogViewer")
                Dim f As Form = oMain.GetDockForm("frmLogViewer")
                Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                Editor(f, "txtOpUserID").SetEditorSelectedIndex(1)
                Editor(f, "txtKeyWord").EditorValue = "登录"
                CType(f.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                nFound = g.Rows.Count
                Editor(f, "txtKeyWord").EditorValue = "不存在的字"
                CType(f.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                nNone = g.Rows.Count
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Empty(aTexts)
        Assert.Equal(1, nFound)
        Assert.Equal(0, nNone)
    End Sub

    ''' <summary>
    ''' 数据库备份设置, 立即备份 rests on lbcDB_Firebird.MakeZipBackup: True once the zip is written (备份完成),
    ''' False for a database file that is not there (备份失败！).
    ''' </summary>
    <Fact>
    Public Sub MakeZipBackup_TrueWhenTheZipIsWritten()
        Dim sDB As String = TestDB.CreateFreshDB(), sZip As String = IO.Path.Combine(NewTempDir(), "b.zip")
        Try
            Dim oDB As New VIPCardForms.lbcDB_Firebird()
            Assert.True(oDB.MakeZipBackup(sDB, sZip))
            Assert.True(New IO.FileInfo(sZip).Length > 0)
            Assert.False(oDB.MakeZipBackup(sDB & ".none", sZip & "2"))
        Finally
            TestDB.DropDB(sDB)
            IO.Directory.Delete(IO.Path.GetDirectoryName(sZip), True)
        End Try
    End Sub

    ''' <summary>
    ''' 清除过期数据, 历史销售记录 清除: past the confirmation and the password (mistyped first), the orders
    ''' of the range (two years ago) go with their lines; today's order stays.
    ''' </summary>
    <Fact>
    Public Sub ClearDataDetail_DeletesTheSalesRecordsOfTheRange()
        Dim aTexts As String() = {}, aOrders As String() = {}, aLines As String() = {}
        Dim sOld As String = Format(Today.AddYears(-2), "yyyy") & "-06-01"
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                For Each o In {New With {.ID = 1, .D = sOld}, New With {.ID = 2, .D = Format(Today, "yyyy-MM-dd")}}
                    oApp.DB.ExecSql("insert into Sales_OrderHeader (OrderID, OrderNumber, RegisterID, ShopID, OrderType, OrderDate, TotalAmount, Payment_Cash, Modify_Date) values (" & o.ID & ", 'S" & o.ID & "', 1, 1, 1, '" & o.D & "', 10, 10, '" & o.D & "')")
                    oApp.DB.ExecSql("insert into Sales_OrderDetail (OrderID, LineNumber, RegisterID, ProductCode, QtyOrdered, Modify_Date) values (" & o.ID & ", 1, 1, 'P1', 1, '" & o.D & "')")
                Next
                WhenShown(Of VIPCardForms.frmClearDataDetail)(
                    Sub(f)
                        WhenShown(Of VIPCardForms.frmUserVerifyPwd)(
                            Sub(d)
                                Editor(d, "txtPassword").EditorValue = "wrong"
                                CType(d.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                Editor(d, "txtPassword").EditorValue = "admin"
                                CType(d.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                            End Sub)
                        CType(f.Controls.Find("btnDeleteData0", True)(0), Button).PerformClick()
                        f.Close()
                    End Sub)
                RunKey(oApp, oMain, "smClearDataDetail")
                aOrders = Rows(oApp, "select OrderID from Sales_OrderHeader")
                aLines = Rows(oApp, "select OrderID from Sales_OrderDetail")
            End Sub, aTexts, DialogResult.Yes)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"要执行清除操作吗（考虑清楚)？", "用户密码不正确！", "清除完成！"}, aTexts)
        Assert.Equal({"2"}, aOrders)
        Assert.Equal({"2"}, aLines)
    End Sub

    ''' <summary>单据管理: choosing another order kind in the tree lists that kind's orders.</summary>
    <Fact>
    Public Sub OrderManage_CategoryTreeChangesTheOrdersListed()
        Dim sSales As String = "", sTopUps As String = ""
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                For Each o In {New With {.ID = 1, .T = CInt(Enums.lbeSalesOrderType.Consume)}, New With {.ID = 2, .T = CInt(Enums.lbeSalesOrderType.ChargePoint)}}
                    oApp.DB.ExecSql("insert into Sales_OrderHeader (OrderID, OrderNumber, RegisterID, ShopID, OrderType, OrderDate, TotalAmount) values (" & o.ID & ", 'S" & o.ID & "', 1, 1, " & o.T & ", current_timestamp, 10)")
                Next
                RunKey(oApp, oMain, "smOrderManage")
                Dim f As Form = oMain.GetDockForm("frmOrderManage")
                Dim oTree As TreeView = CType(f.Controls.Find("tvLeft", True)(0), TreeView)
                Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                oTree.SelectedNode = FindNode(oTree.Nodes, "销售单")
                Application.DoEvents()
                sSales = String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) g.Rows(i)("OrderNumber").Text))
                oTree.SelectedNode = FindNode(oTree.Nodes, "会员储值积分")
                Application.DoEvents()
                sTopUps = String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) g.Rows(i)("OrderNumber").Text))
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("S1", sSales)
        Assert.Equal("S2", sTopUps)
    End Sub

    ''' <summary>单据管理's 打印预览 of a quick-consume sales order (OrderType2 1): the ticket's 余额 is the member's stored value.</summary>
    <Fact>
    Public Sub OrderManage_QuickConsumeTicketShowsTheStoredValue()
        Dim aLines As String() = Nothing
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                ReportJobTests.MakeData(oApp)
                oApp.DB.ExecSql("update Sales_OrderHeader set OrderType2 = 1")
                oApp.DB.ExecSql("update Sales_MemberData set StoredValueAmount = 88")
                RunKey(oApp, oMain, "smOrderManage")
                Dim f As Form = oMain.GetDockForm("frmOrderManage")
                Dim oTree As TreeView = CType(f.Controls.Find("tvLeft", True)(0), TreeView)
                oTree.SelectedNode = FindNode(oTree.Nodes, "销售单")
                Application.DoEvents()
                WhenShown(Of VIPCardForms.frmCommonPrint)(
                    Sub(p)
                        Dim sTxt As String = IO.Path.GetTempFileName()
                        p.vp.ExportTo(NetPreview.lbeFileType.ftTextFile, sTxt, False)
                        aLines = IO.File.ReadAllLines(sTxt)
                        IO.File.Delete(sTxt)
                        p.Close()
                    End Sub)
                MemberAndShopJobTests.ClickTool(f, "CtlToolBar1", "smomPrintPreview")
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Contains(aLines, Function(l) l.Contains("余额:88.00"))
    End Sub

    ''' <summary>已注册帐号: the register list shows the registration rows under their captions.</summary>
    <Fact>
    Public Sub RegisterList_ShowsTheRowsWithCaptions()
        Dim nRows As Integer, sHeader As String = "", sAccount As String = ""
        Dim oError As Exception = RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Sys_Registry (RegisterID, RegAccountID, RegWorkNo) values (2, 'VIP00002', 'boss')")
                WhenShown(Of VIPCardForms.frmUserRegisterList)(
                    Sub(f)
                        Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                        nRows = g.Rows.Count
                        sHeader = g.ColumnHeaders(g.Columns.IndexOf("RegAccountID")).Text
                        sAccount = g.Rows(1)("RegAccountID").Text
                        f.Close()
                    End Sub)
                RunKey(oApp, oMain, "sysRegisterList")
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal(2, nRows)
        Assert.Equal("VIP00002", sAccount)
        Assert.NotEqual("", sHeader)
        Assert.False(IsNumeric(sHeader), sHeader)
    End Sub

    ''' <summary>
    ''' 自动升级: the main window hands over to the upgrader in AutoUpgrade beside the program, which
    ''' starts from there (its libraries found) and keeps running (its window, on the upgrade server).
    ''' </summary>
    <Fact>
    Public Sub AutoUpgrade_StartsTheUpgraderThatKeepsRunning()
        Dim sDir As String = IO.Path.Combine(StartupDir(), "AutoUpgrade"), sSvrDB As String = TestDB.CreateFreshDB()
        Dim sExe As String = IO.Path.Combine(sDir, "VIPCardAutoUpgradeEx.exe"), nAlive As Integer = -1
        Try
            IO.Directory.CreateDirectory(sDir)
            For Each s As String In IO.Directory.GetFiles(BinDir()).Where(Function(x) x.EndsWith(".dll") OrElse x.EndsWith("VIPCardAutoUpgradeEx.exe"))
                IO.File.Copy(s, IO.Path.Combine(sDir, IO.Path.GetFileName(s)), True)
            Next
            IO.File.WriteAllText(IO.Path.Combine(sDir, "UpgradeServer.ini"), "[UpgradeServer]" & vbLf & "ServerIP=127.0.0.1" & vbLf & "DBFile=" & sSvrDB & vbLf)
            Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
                Dim oError As Exception = StartTests.RunMain(
                    Sub(oLogin, oApp)
                        oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                        oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                        oLogin.Logon(lbeUserType.eFreeVisitor)
                        oApp.FileManager.Ini.WriteValue("FirstNavNotice", "NotAppear", "True")
                        oApp.UR.Funcs.Find("smAutoUpgrade").Execute(StartTests.ShowMain(oLogin, oApp), lbeExecMethod.Normal)
                        ' The program is closing: waited for without pumping its messages, and checked
                        ' before the program's database is dropped (the upgrader works on it).
                        Threading.Thread.Sleep(8000)
                        nAlive = OwnFolderLaunchTests.Started(sExe).Length
                        For Each p As Process In OwnFolderLaunchTests.Started(sExe)
                            p.Kill()
                            p.WaitForExit()
                        Next
                    End Sub)
                Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            End Using
        Finally
            IO.Directory.Delete(sDir, True)
            TestDB.DropDB(sSvrDB)
        End Try
        Assert.Equal(1, nAlive)
    End Sub
End Class
