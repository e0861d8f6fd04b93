Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnUtilities.Security
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>The members' and shops' jobs, each run from its menu key in the logged-on main window.</summary>
Public Class MemberAndShopJobTests
    ''' <summary>memAddMember on a grade with starting balances: saved with its card-sale order, 继续登记, a taken card refused, a second member saved.</summary>
    <Fact>
    Public Sub AddMember_SavesWithGradeBalances_ContinuesAndRefusesTakenCard()
        Dim bValid As Boolean = True, t As DataTable = Nothing
        Dim aTexts As List(Of String) = RunJob("memAddMember",
            Sub(oApp)
                oApp.DB.ExecSql("update Sales_MemberGrade set InitStoredValueAmount = 20, InitStoredScoreQty = 5")
                WhenShown(Of VIPCardForms.frmMemberSign)(
                    Sub(f)
                        Editor(f, "txtCardNo").EditorValue = "A001"
                        Editor(f, "txtMemberName").EditorValue = "张三"
                        Editor(f, "txtMemberGradeID").SetComboxEditorKey(1)
                        WhenShown(Of VIPCardForms.frmMemberSignOption)(Sub(o) Click(o, "OK_Button"))
                        Click(f, "btnSave")
                        Editor(f, "txtCardNo").EditorValue = "A001"
                        bValid = f.ValidateChildren()
                        Editor(f, "txtCardNo").EditorValue = "A002"
                        Editor(f, "txtMemberName").EditorValue = "李四"
                        Editor(f, "txtMemberGradeID").SetComboxEditorKey(1)
                        WhenShown(Of VIPCardForms.frmMemberSignOption)(Sub(o) Click(o, "Cancel_Button"))
                        Click(f, "btnSave")
                    End Sub)
            End Sub,
            Sub(oApp) t = oApp.DB.GetDataTable("select m.CardNo, m.MemberName, m.MemberGradeID, d.StoredValueAmount, d.StoredScoreQty, (select count(*) from Sales_OrderHeader o where o.MemberID = m.MemberID), (select count(*) from Sales_MemberStoredValHistory h where h.MemberID = m.MemberID) from Sales_Member m join Sales_MemberData d on d.MemberID = m.MemberID order by m.CardNo"))
        Assert.Equal({"卡号已经存在"}, aTexts)
        Assert.False(bValid)
        Assert.Equal({"A001|张三|1|20|5|1|1", "A002|李四|1|20|5|1|1"}, t.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) If(TypeOf v Is String, CStr(v), CStr(Val(v)))))).ToArray())
    End Sub

    ''' <summary>memMemberData: the member picked by card shows the same stored value in its boxes and in the grid.</summary>
    <Fact>
    Public Sub MemberData_GridShowsTheStoredValue()
        Dim sBox As String = "", sGrid As String = ""
        Dim aTexts As List(Of String) = RunJob("memMemberData",
            Sub(oApp)
                AddMembers(oApp)
                PickMember("A002")
                WhenShown(Of VIPCardForms.frmMemberData)(
                    Sub(f)
                        Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                        sBox = Editor(f, "txtStoredValueAmount").EditorValue.ToString()
                        sGrid = g(0, g.Columns("StoredValueAmount").Index)
                        f.Close()
                    End Sub)
            End Sub)
        Assert.Empty(aTexts)
        Assert.Equal("20", sBox)
        Assert.Equal("20.00", sGrid)
    End Sub

    ''' <summary>memMemberInfo: 转户 from the toolbar moves stored value to another card (too much refused first).</summary>
    <Fact>
    Public Sub MemberInfo_TransferToAnotherCard()
        Dim bEnabled As Boolean, sTitle As String = "", t As DataTable = Nothing
        Dim aTexts As List(Of String) = RunJob("memMemberInfo",
            Sub(oApp)
                AddMembers(oApp)
                PickMember("A002")
                WhenShown(Of VIPCardForms.frmMemberInfo)(
                    Sub(f)
                        Dim oItem As ToolStripItem = CType(f.Controls.Find("CtlToolBar0", True)(0), CtlToolBar).FindToolStripItem("mbiTranAccount")
                        bEnabled = oItem.Enabled
                        sTitle = f.Text
                        WhenShown(Of VIPCardForms.NSales.NMember.frmMemberTranMoney)(
                            Sub(o)
                                PickMember("A001")
                                Click(o, "btnGetCard")
                                Editor(o, "txtStoredValue").EditorValue = 25
                                Click(o, "OK_Button")
                                Editor(o, "txtStoredValue").EditorValue = 15
                                Click(o, "OK_Button")
                            End Sub)
                        oItem.PerformClick()
                        f.Close()
                    End Sub)
            End Sub,
            Sub(oApp) t = oApp.DB.GetDataTable("select m.CardNo, d.StoredValueAmount from Sales_Member m join Sales_MemberData d on d.MemberID = m.MemberID order by m.CardNo"))
        Assert.Equal({"转出储值或积分超过本卡余额！", "转帐成功！"}, aTexts.Take(2))
        Assert.True(bEnabled)
        Assert.DoesNotContain("挂失", sTitle)
        Assert.Equal({"A001|15", "A002|5"}, t.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & Val(r(1))).ToArray())
    End Sub

    ''' <summary>memMemberInfo: the investments tab lists the member's investment; its 结算 button closes it through the closing window.</summary>
    <Fact>
    Public Sub MemberInfo_InvestmentsTabClosesAnInvestment()
        Dim nRows As Integer, t As DataTable = Nothing
        Dim aTexts As List(Of String) = RunJob("memMemberInfo",
            Sub(oApp)
                AddMembers(oApp)
                oApp.DB.ExecSql("insert into Sales_MemberInvestHistory (InvestID, RegisterID, ShopID, MemberID, RuleName, PeriodValue, PeriodType, IncomeRatePerYear, StoreTime, StoredValueAmount, CutOffDate) select 1, RegisterID, ShopID, MemberID, '一年', 1, 2, 5, current_timestamp, 100, current_date + 365 from Sales_Member where CardNo = 'A002'")
                PickMember("A002")
                WhenShown(Of VIPCardForms.frmMemberInfo)(
                    Sub(f)
                        CType(f.Controls.Find("TabControl1", True)(0), TabControl).SelectedTab = CType(f.Controls.Find("TabPage9", True)(0), TabPage)
                        Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd9", True)(0), beldeLio.NetGrid)
                        nRows = g.Rows.Count
                        WhenShown(Of VIPCardForms.frmMemberInvestClosing)(
                            Sub(o)
                                WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(Sub(p) Click(p, "btnOK"))
                                Click(o, "btnStore")
                                o.Close()
                            End Sub)
                        g.OnCellButtonClick(New beldeLio.lbnCommon.PositionEventArgs(0, g.Columns("ClosingButton").Index))
                        f.Close()
                    End Sub)
            End Sub,
            Sub(oApp) t = oApp.DB.GetDataTable("select Completed from Sales_MemberInvestHistory"))
        Assert.Equal({"退货成功"}, aTexts)
        Assert.Equal(1, nRows)
        Assert.Equal(1, CInt(t.Rows(0)(0)))
    End Sub

    ''' <summary>memMemberList: the grade tree and the members show; a search narrows the list; the member opened from it is edited and saved.</summary>
    <Fact>
    Public Sub MemberList_TreeSearchOpenEditSave()
        Dim aNodes As String() = Nothing, nAll As Integer, aFound As String() = Nothing, sName As String = ""
        RunJob("memMemberList", AddressOf AddMembers,
            Sub(oApp)
                Dim f As VIPCardForms.frmMemberList = CType(DockForm("frmMemberList"), VIPCardForms.frmMemberList)
                aNodes = AllNodes(CType(f.Controls.Find("tvLeft", True)(0), TreeView).Nodes).Select(Function(n) n.Text).ToArray()
                Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                nAll = g.Rows.Count
                f.SearchBy("", "a.CardNo = 'A002'")
                aFound = Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("CardNo").Value)).ToArray()
                g.CurrentCell = g.Cells(0, 0)
                WhenShown(Of VIPCardForms.frmMemberInfo)(
                    Sub(d)
                        Editor(d, "txtMemberName").EditorValue = "李四四"
                        ClickTool(d, "CtlToolBar0", "mbiSave")
                        d.Close()
                    End Sub)
                ClickTool(f, "CtlToolBar1", "Modify")
                sName = CStr(oApp.DB.GetDataTable("select MemberName from Sales_Member where CardNo = 'A002'").Rows(0)(0))
            End Sub)
        Assert.Contains("普通会员", aNodes)
        Assert.Equal(2, nAll)
        Assert.Equal({"A002"}, aFound)
        Assert.Equal("李四四", sName)
    End Sub

    ''' <summary>memMemberList, 排序器: a saved sort with a descending field, modified, shows 降序 ticked and is saved back descending.</summary>
    <Fact>
    Public Sub MemberList_SortModifyKeepsDescending()
        Dim aTicked As Boolean() = Nothing, t As DataTable = Nothing
        RunJob("memMemberList",
            Sub(oApp)
                oApp.DB.ExecSql("insert into Sys_SortHeader (SortID, RegisterID, OwnerTableName, SortName) values (1, 1, 'Sales_Member', '卡号倒序')")
                oApp.DB.ExecSql("insert into Sys_SortDetail (SortID, SortLineID, TableAlias, FieldName, SortType) values (1, 1, 'a', 'CardNo', 1)")
                oApp.DB.ExecSql("insert into Sys_SortDetail (SortID, SortLineID, TableAlias, FieldName, SortType) values (1, 2, 'a', 'MemberName', 0)")
            End Sub,
            Sub(oApp)
                ClickTool(DockForm("frmMemberList"), "CtlToolBar1", "memSort")
                Dim s As Form = Application.OpenForms.OfType(Of VIPCardForms.frmSortList)().First()
                Dim g As beldeLio.NetGrid = CType(s.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                Dim gSel As beldeLio.NetGrid = CType(s.Controls.Find("grdSelected", True)(0), beldeLio.NetGrid)
                g.OnCellButtonClick(New beldeLio.lbnCommon.PositionEventArgs(0, g.Columns("btnModify").Index))
                aTicked = Enumerable.Range(0, gSel.Rows.Count).Select(Function(i) CBool(If(gSel.Rows(i)("SortType").Value, False))).ToArray()
                Click(s, "btnSaveAndSort")
                t = oApp.DB.GetDataTable("select FieldName, SortType from Sys_SortDetail where SortID = 1 order by SortLineID")
            End Sub)
        Assert.Equal({True, False}, aTicked)
        Assert.Equal({"CardNo|1", "MemberName|0"}, t.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & CInt(r(1))).ToArray())
    End Sub

    ''' <summary>memMemberList, 排序器: while one saved sort is modified, 搜索 on another saved sort, then 保存, saves the modified sort and leaves the other as it was.</summary>
    <Fact>
    Public Sub MemberList_SortByAnotherWhileModifyingSavesTheModified()
        Dim aTexts As List(Of String), t As DataTable = Nothing
        aTexts = RunJob("memMemberList",
            Sub(oApp)
                oApp.DB.ExecSql("insert into Sys_SortHeader (SortID, RegisterID, OwnerTableName, SortName) values (1, 1, 'Sales_Member', '卡号')")
                oApp.DB.ExecSql("insert into Sys_SortDetail (SortID, SortLineID, TableAlias, FieldName, SortType) values (1, 1, 'a', 'CardNo', 0)")
                oApp.DB.ExecSql("insert into Sys_SortHeader (SortID, RegisterID, OwnerTableName, SortName) values (2, 1, 'Sales_Member', '姓名')")
                oApp.DB.ExecSql("insert into Sys_SortDetail (SortID, SortLineID, TableAlias, FieldName, SortType) values (2, 1, 'a', 'MemberName', 0)")
            End Sub,
            Sub(oApp)
                ClickTool(DockForm("frmMemberList"), "CtlToolBar1", "memSort")
                Dim s As Form = Application.OpenForms.OfType(Of VIPCardForms.frmSortList)().First()
                Dim g As beldeLio.NetGrid = CType(s.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                Dim nRow As Integer = If(CStr(g.Rows(0)("SortName").Value) = "卡号", 0, 1)
                g.OnCellButtonClick(New beldeLio.lbnCommon.PositionEventArgs(nRow, g.Columns("btnModify").Index))
                CType(s.Controls.Find("grdSelected", True)(0), beldeLio.NetGrid).Rows(0)("SortType").Value = True
                g.OnCellButtonClick(New beldeLio.lbnCommon.PositionEventArgs(1 - nRow, g.Columns("btnSort").Index))
                Click(s, "btnSaveAndSort")
                t = oApp.DB.GetDataTable("select SortID, FieldName, SortType from Sys_SortDetail order by SortID, SortLineID")
            End Sub)
        Assert.Empty(aTexts)
        Assert.Equal({"1|CardNo|1", "2|MemberName|0"}, t.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0)) & "|" & r(1) & "|" & CInt(r(2))).ToArray())
    End Sub

    ''' <summary>memMemberList, 过滤器: while one saved search is modified, 搜索 on another saved search, then 保存, saves the modified search and leaves the other as it was.</summary>
    <Fact>
    Public Sub MemberList_SearchByAnotherWhileModifyingSavesTheModified()
        Dim aTexts As List(Of String), t As DataTable = Nothing
        aTexts = RunJob("memMemberList",
            Sub(oApp)
                oApp.DB.ExecSql("insert into Sys_SearchHeader (SearchID, RegisterID, OwnerTableName, SearchName) values (1, 1, 'Sales_Member', '卡号')")
                oApp.DB.ExecSql("insert into Sys_SearchDetail (SearchID, SearchLineID, ConditionType, TableAlias, FieldName, ValueA, ValueB) values (1, 1, 1, 'a', 'CardNo', 'A001', '')")
                oApp.DB.ExecSql("insert into Sys_SearchCtlValues (SearchID, CtlName, CtlValue) values (1, 'txtCardNo', 'A001')")
                oApp.DB.ExecSql("insert into Sys_SearchHeader (SearchID, RegisterID, OwnerTableName, SearchName) values (2, 1, 'Sales_Member', '姓名')")
                oApp.DB.ExecSql("insert into Sys_SearchDetail (SearchID, SearchLineID, ConditionType, TableAlias, FieldName, ValueA, ValueB) values (2, 2, 1, 'a', 'MemberName', '李四', '')")
                oApp.DB.ExecSql("insert into Sys_SearchCtlValues (SearchID, CtlName, CtlValue) values (2, 'txtMemberName', '李四')")
            End Sub,
            Sub(oApp)
                ClickTool(DockForm("frmMemberList"), "CtlToolBar1", "memSearch")
                Dim s As Form = Application.OpenForms.OfType(Of VIPCardForms.frmMemberSearchList)().First()
                Dim g As beldeLio.NetGrid = CType(s.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                Dim nRow As Integer = If(CStr(g.Rows(0)("SearchName").Value) = "卡号", 0, 1)
                g.OnCellButtonClick(New beldeLio.lbnCommon.PositionEventArgs(nRow, g.Columns("btnModify").Index))
                Editor(s, "txtCardNo").EditorValue = "A002"
                g.OnCellButtonClick(New beldeLio.lbnCommon.PositionEventArgs(1 - nRow, g.Columns("btnSearch").Index))
                Click(s, "btnSaveAndSerch")
                t = oApp.DB.GetDataTable("select SearchID, FieldName, ValueA from Sys_SearchDetail where SearchID = 2 or FieldName = 'CardNo' union all select SearchID, CtlName, CtlValue from Sys_SearchCtlValues order by 1, 2")
            End Sub)
        Assert.Empty(aTexts)
        Assert.Equal({"1|CardNo|A002", "1|txtCardNo|A002", "2|MemberName|李四", "2|txtMemberName|李四"}, t.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0)) & "|" & r(1) & "|" & r(2)).ToArray())
    End Sub

    ''' <summary>memMemberGrade: a grade added and saved appears in the grade list and the database.</summary>
    <Fact>
    Public Sub MemberGrade_NewGradeListed()
        Dim aGrades As String() = Nothing, nSaved As Integer
        RunJob("memMemberGrade", Sub(oApp) Return,
            Sub(oApp)
                Dim f As Form = DockForm("frmMemberGrade")
                ClickTool(f, "CtlToolBar1", "AddNew")
                Editor(f, "txtGradeName").EditorValue = "金卡"
                ClickTool(f, "CtlToolBar1", "Save")
                Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grdHeader", True)(0), beldeLio.NetGrid)
                aGrades = Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("GradeName").Value)).ToArray()
                nSaved = CInt(oApp.DB.GetDataTable("select count(*) from Sales_MemberGrade where GradeName = '金卡'").Rows(0)(0))
            End Sub)
        Assert.Equal({"普通会员", "金卡"}, aGrades)
        Assert.Equal(1, nSaved)
    End Sub

    ''' <summary>mbrMemberFiles / opMemberFiles: a file saved for the picked member is listed for that member.</summary>
    <Fact>
    Public Sub MemberFiles_SavedUnderTheMemberAndListed()
        For Each sKey As String In {"mbrMemberFiles", "opMemberFiles"}
            Dim aTitles As String() = Nothing, sOwner As String = ""
            Dim aTexts As List(Of String) = RunJob(sKey,
                Sub(oApp)
                    AddMembers(oApp)
                    PickMember("A002")
                    WhenShown(Of VIPCardForms.frmMemberFileList)(
                        Sub(f)
                            WhenShown(Of VIPCardForms.frmMemberFile)(
                                Sub(d)
                                    Editor(d, "txtFileTitle").EditorValue = "合同"
                                    CType(d.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                                    ' The file as its open-file dialog reads it.
                                    GetType(VIPCardForms.frmTableEdit).GetField("m_FileBytes", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(d, New Byte() {1, 2, 3})
                                    CType(d.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                                    d.Close()
                                End Sub)
                            ClickTool(f, "CtlToolBar1", "AddNew")
                            Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                            aTitles = Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("FileTitle").Value)).ToArray()
                            f.Close()
                        End Sub)
                End Sub,
                Sub(oApp) sOwner = CStr(oApp.DB.GetDataTable("select m.CardNo from Sales_MemberFile f join Sales_Member m on m.MemberID = f.MemberID").Rows(0)(0)))
            Assert.Equal({"请选择文件！"}, aTexts)
            Assert.Equal({"合同"}, aTitles)
            Assert.Equal("A002", sOwner)
        Next
    End Sub

    ''' <summary>memChangePwd: the picked member's new password is saved once typed twice alike.</summary>
    <Fact>
    Public Sub ChangePwd_SavesTheNewPassword()
        Dim sHash As String = ""
        Dim aTexts As List(Of String) = RunJob("memChangePwd",
            Sub(oApp)
                AddMembers(oApp)
                PickMember("A002")
                WhenShown(Of VIPCardForms.frmSetPwd)(
                    Sub(d)
                        d.Controls.Find("txtNewPwd", True)(0).Text = "8888"
                        d.Controls.Find("txtConfirmPwd", True)(0).Text = "8889"
                        Click(d, "OK_Button")
                        d.Controls.Find("txtConfirmPwd", True)(0).Text = "8888"
                        Click(d, "OK_Button")
                    End Sub)
            End Sub,
            Sub(oApp) sHash = CStr(oApp.DB.GetDataTable("select PasswordHash from Sales_Member where CardNo = 'A002'").Rows(0)(0)))
        Assert.Equal({"两次输入的新密码不一致！", "密码修改成功！"}, aTexts)
        Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            Assert.Equal(BitConverter.ToString(md5.ComputeHash(Text.Encoding.UTF8.GetBytes("8888"))).Replace("-", ""), sHash)
        End Using
    End Sub

    ''' <summary>memGetAllLowerMembers: the member read shows the member they introduced below them.</summary>
    <Fact>
    Public Sub GetAllLowerMembers_ShowsTheIntroducedMember()
        Dim aNodes As String() = Nothing
        RunJob("memGetAllLowerMembers",
            Sub(oApp)
                AddMembers(oApp)
                WhenShown(Of VIPCardForms.frmGetAllLowerMembers)(
                    Sub(d)
                        PickMember("A001")
                        Click(d, "Button1")
                        aNodes = AllNodes(CType(d.Controls.Find("tvAllLowerMembers", True)(0), TreeView).Nodes).Select(Function(n) n.Text).ToArray()
                        d.Close()
                    End Sub)
            End Sub)
        Assert.Contains(aNodes, Function(n) n.Contains("A001"))
        Assert.Contains(aNodes, Function(n) n.Contains("A002"))
    End Sub

    ''' <summary>memBirthdayNotify / txBirthdayNotify: the reminder lists the member born today as it opens.</summary>
    <Fact>
    Public Sub BirthdayNotify_ListsTodaysBirthdays()
        For Each sKey As String In {"memBirthdayNotify", "txBirthdayNotify"}
            Dim aCards As String() = Nothing
            Dim aTexts As List(Of String) = RunJob(sKey, AddressOf AddMembers,
                Sub(oApp)
                    Dim g As beldeLio.NetGrid = CType(DockForm("frmWarning").Controls.Find("grd0", True)(0), beldeLio.NetGrid)
                    aCards = Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("CardNo").Value)).ToArray()
                End Sub)
            Assert.Empty(aTexts)
            Assert.Equal({"A002"}, aCards)
        Next
    End Sub

    ''' <summary>sysMemberCallIn: a call from a member's phone (the form's call handler) is logged in the grid and the database.</summary>
    <Fact>
    Public Sub MemberCallIn_CallIsLogged()
        Dim sRow As String = "", sLog As String = "", nSaved As Integer
        Dim aTexts As List(Of String) = RunJob("sysMemberCallIn",
            Sub(oApp)
                AddMembers(oApp)
                oApp.DB.ExecSql("update Sales_Member set MobilePhoneNo = '13800000002' where CardNo = 'A002'")
            End Sub,
            Sub(oApp)
                Dim f As Form = DockForm("frmMemberCallIn")
                f.GetType().GetMethod("OnShowCallInMemberInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {"13800000002"})
                Application.DoEvents()
                Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                sRow = g.Rows(0)("CardNo").Value & "|" & g.Rows(0)("CallInPhoneNo").Value
                sLog = String.Join("|", CType(f.Controls.Find("lstLog", True)(0), ListBox).Items.Cast(Of Object)())
                nSaved = CInt(oApp.DB.GetDataTable("select count(*) from Sales_MemberCallInHistory where CallInPhoneNo = '13800000002'").Rows(0)(0))
                Application.OpenForms.OfType(Of VIPCardForms.frmMemberInfo)().First().Close()
            End Sub)
        Assert.Empty(aTexts)
        Assert.Equal("", sLog)
        Assert.Equal("A002|13800000002", sRow)
        Assert.Equal(1, nSaved)
    End Sub

    ''' <summary>urShopManage: the list shows 总店; 新增 is refused in the single-client edition; 修改 saves the shop's phone.</summary>
    <Fact>
    Public Sub ShopManage_ListsHeadShop_RefusesAdd_SavesEdit()
        Dim sName As String = "", sPhone As String = ""
        Dim aTexts As List(Of String) = RunJob("urShopManage", Sub(oApp) Return,
            Sub(oApp)
                Dim f As Form = DockForm("frmShopList")
                Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                sName = g(0, g.Columns("ShopName").Index)
                ClickTool(f, "CtlToolBar1", "AddNew")
                g.CurrentCell = g.Cells(0, 0)
                WhenShown(Of VIPCardForms.frmShop)(
                    Sub(d)
                        Editor(d, "txtPhoneNo").EditorValue = "021-1234"
                        CType(d.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                        d.Close()
                    End Sub)
                ClickTool(f, "CtlToolBar1", "Modify")
                sPhone = CStr(oApp.DB.GetDataTable("select PhoneNo from Sales_Shop").Rows(0)(0))
            End Sub)
        Assert.Equal({"当前软件版本为单机版，不能创建分店！", "用户信息修改成功!"}, aTexts)
        Assert.Equal("总店", sName)
        Assert.Equal("021-1234", sPhone)
    End Sub

    ''' <summary>sysShopSetup: the shop manager's tree grid lists 总店; 新增 is refused in the single-client edition; 修改 saves the shop's phone.</summary>
    <Fact>
    Public Sub ShopSetup_ListsHeadShop_RefusesAdd_SavesEdit()
        Dim nRows As Integer, sPhone As String = ""
        Dim aTexts As List(Of String) = RunJob("sysShopSetup", Sub(oApp) Return,
            Sub(oApp)
                Dim f As Form = DockForm("frmShopManager")
                Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                nRows = Enumerable.Range(0, g.Rows.Count).Count(Function(i) CStr(g.Rows(i)("ShopName").Value) = "总店")
                ClickTool(f, "CtlToolBar1", "AddNew")
                g.CurrentCell = g.Cells(0, 0)
                WhenShown(Of VIPCardForms.frmShop)(
                    Sub(d)
                        Editor(d, "txtPhoneNo").EditorValue = "021-5678"
                        CType(d.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                        d.Close()
                    End Sub)
                ClickTool(f, "CtlToolBar1", "Modify")
                sPhone = CStr(oApp.DB.GetDataTable("select PhoneNo from Sales_Shop").Rows(0)(0))
            End Sub)
        Assert.Equal({"当前软件版本为单机版，不能创建分店！", "用户信息修改成功!"}, aTexts)
        Assert.Equal(1, nRows)
        Assert.Equal("021-5678", sPhone)
    End Sub

    ''' <summary>urViewUserAndShop: the tree shows the user and the shop, the grid the user; a double click edits and saves the user.</summary>
    <Fact>
    Public Sub ViewUserAndShop_TreeAndGrid_SavesUserEdit()
        Dim aNodes As String() = Nothing, sUser As String = "", sPhone As String = ""
        RunJob("urViewUserAndShop", Sub(oApp) Return,
            Sub(oApp)
                Dim f As Form = DockForm("frmViewUserAndShop")
                Dim tv As TreeView = CType(f.Controls.Find("tvGroup", True)(0), TreeView)
                aNodes = AllNodes(tv.Nodes).Select(Function(n) n.Text).ToArray()
                Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                sUser = CStr(g.Rows(0)("WorkerNo").Value)
                g.CurrentCell = g.Cells(0, 0)
                WhenShown(Of VIPCardForms.frmUser)(
                    Sub(d)
                        Editor(d, "txtMobilePhoneNo").EditorValue = "13900000001"
                        CType(d.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                        d.Close()
                    End Sub)
                g.OnCellDoubleClick(New beldeLio.lbnCommon.PositionEventArgs(0, 0))
                sPhone = CStr(oApp.DB.GetDataTable("select MobilePhoneNo from HR_User where WorkerNo = 'admin'").Rows(0)(0))
            End Sub)
        Assert.Contains("总店", aNodes)
        Assert.Equal("admin", sUser)
        Assert.Equal("13900000001", sPhone)
    End Sub

    Friend Shared Function AllNodes(ByVal oNodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return oNodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    ''' <summary>ssScoreDicount: with their switches on, a whole-order rule and a time-section rule are added and saved.</summary>
    <Fact>
    Public Sub ScoreDiscount_WholeOrderAndTimeSectionRulesSaved()
        Dim bOrderAdd As Boolean, bTimeTab As Boolean, nOrderRows As Integer, nTimeRows As Integer, t As DataTable = Nothing
        RunJob("ssScoreDicount", Sub(oApp) Return,
            Sub(oApp)
                Dim f As Form = DockForm("frmShopScoreDiscount")
                Editor(f, "txtAllowWholeOrderRule").EditorValue = True
                Editor(f, "txtAllowTimeSectionRule").EditorValue = True
                bOrderAdd = f.Controls.Find("btnWholeOrderAdd", True)(0).Enabled
                bTimeTab = f.Controls.Find("TabControlTimeSection", True)(0).Enabled
                Editor(f, "txtOrderAmountFrom").EditorValue = 100
                Editor(f, "txtOrderAmountTo").EditorValue = 500
                Editor(f, "txtDiscountSpecialFavour").EditorValue = 95
                Click(f, "btnWholeOrderAdd")
                Click(f, "Button1")
                nOrderRows = CType(f.Controls.Find("grdOrder", True)(0), beldeLio.NetGrid).Rows.Count
                nTimeRows = CType(f.Controls.Find("grdTF1", True)(0), beldeLio.NetGrid).Rows.Count
                ClickTool(f, "CtlToolBar1", "Save")
                t = oApp.DB.GetDataTable("select (select count(*) from Sales_ShopParamOrderRule where OrderAmountFrom = 100 and OrderAmountTo = 500), (select count(*) from Sales_ShopParamTimeRule), (select max(AllowWholeOrderRule) from Sales_ShopParameter) from RDB$DATABASE")
            End Sub)
        Assert.True(bOrderAdd)
        Assert.True(bTimeTab)
        Assert.Equal(1, nOrderRows)
        Assert.Equal(1, nTimeRows)
        Assert.Equal({1, 1, 1}, t.Rows(0).ItemArray.Select(Function(v) CInt(v)).ToArray())
    End Sub

    ''' <summary>mgUpgrade: an upgrade rule saved in its window shows in the rule list.</summary>
    <Fact>
    Public Sub UpgradeRule_SavedAndListed()
        AddRuleThroughList(Of VIPCardForms.frmMemberUpgradeList, VIPCardForms.frmMemberUpgrade)("mgUpgrade",
            Sub(oApp) oApp.DB.ExecSql("insert into Sales_MemberGrade (MemberGradeID, RegisterID, GradeName, DiccountFactor, ScoreFactor) values (2, 1, '金卡', 90, 100)"),
            Sub(d)
                Editor(d, "txtMemberGradeIDBefore").SetComboxEditorKey(1)
                Editor(d, "txtStoredScoreQty").EditorValue = 1000
                Editor(d, "txtMemberGradeIDAfter").SetComboxEditorKey(2)
            End Sub, "select count(*) from Sales_MemberUpgrade where MemberGradeIDBefore = 1 and MemberGradeIDAfter = 2 and StoredScoreQty = 1000")
    End Sub

    ''' <summary>sysIntroducerRule: an introducer rule saved in its window shows in the rule list.</summary>
    <Fact>
    Public Sub IntroducerRule_SavedAndListed()
        AddRuleThroughList(Of VIPCardForms.frmIntroducerRuleList, VIPCardForms.frmIntroducerRule)("sysIntroducerRule", Nothing,
            Sub(d)
                Editor(d, "txtLvl").EditorValue = 1
                Editor(d, "txtMemtionValue").EditorValue = 5
            End Sub, "select count(*) from Sales_IntroducerRule where Lvl = 1 and MemtionValue = 5")
    End Sub

    ''' <summary>memInvestRule: an investment rule saved in its window shows in the rule list.</summary>
    <Fact>
    Public Sub InvestRule_SavedAndListed()
        AddRuleThroughList(Of VIPCardForms.frmMemberInvestRuleList, VIPCardForms.frmMemberInvestRule)("memInvestRule", Nothing,
            Sub(d)
                Editor(d, "txtRuleName").EditorValue = "一年期"
                Editor(d, "txtPeriodValue").EditorValue = 1
                Editor(d, "txtIncomeRatePerYear").EditorValue = 5
            End Sub, "select count(*) from Sales_MemberInvestRule where RuleName = '一年期'")
    End Sub

    ''' <summary>Runs the rule list's key, adds a rule through its 新增 window (oFill, then save), and checks the list's rows and the saved row.</summary>
    Private Shared Sub AddRuleThroughList(Of TList As Form, TEdit As Form)(ByVal sKey As String, ByVal oArrange As Action(Of TVIPCardApplication), ByVal oFill As Action(Of TEdit), ByVal sSql As String)
        Dim nRows As Integer, nSaved As Integer, bDone As Boolean
        RunJob(sKey,
            Sub(oApp)
                If oArrange IsNot Nothing Then oArrange(oApp)
                WhenShown(Of TList)(
                    Sub(f)
                        WhenShown(Of TEdit)(
                            Sub(d)
                                oFill(d)
                                CType(d.Controls.Find("AC", True)(0), DataAction).ExecAction(lbeButtonType.btSave)
                                d.Close()
                            End Sub)
                        ClickTool(f, "CtlToolBar1", "AddNew")
                        nRows = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid).Rows.Count
                        nSaved = CInt(oApp.DB.GetDataTable(sSql).Rows(0)(0))
                        f.Close()
                        bDone = True
                    End Sub)
            End Sub,
            Sub(oApp) WaitFor(Function() bDone, 20))
        Assert.Equal(1, nSaved)
        Assert.Equal(1, nRows)
    End Sub

    Friend Shared Sub ClickTool(ByVal f As Form, ByVal sToolBar As String, ByVal sKey As String)
        CType(f.Controls.Find(sToolBar, True)(0), CtlToolBar).FindToolStripItem(sKey).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function DockForm(ByVal sName As String) As Form
        Return Application.OpenForms.Cast(Of Form)().First(Function(x) x.GetType().Name = sName)
    End Function

    ''' <summary>Two members as the sign-up saves them: A001, and A002 born today, introduced by A001, with 20 stored.</summary>
    Private Shared Sub AddMembers(ByVal oApp As TVIPCardApplication)
        Dim oTbl As New Sales.CMemberTbl(oApp, False, False), nFirst As Integer = 0
        For Each sCard As String In {"A001", "A002"}
            Dim r As Sales.CMemberTbl.CMemberRecord = CType(oTbl.NewRecord(lbeRecordState.rsAdded), Sales.CMemberTbl.CMemberRecord)
            r.CardNo = sCard
            r.FieldValue("MemberName") = If(nFirst = 0, "张三", "李四")
            r.MemberGradeID = 1
            r.IntroducerID = nFirst
            If nFirst > 0 Then r.FieldValue("Birthday") = Today.AddYears(-30)
            r.GenerateValuesForNewRecord()
            r.SubmitExtend(False)
            r.MemberDataRecord.SaveZeroData()
            nFirst = r.MemberID
        Next
        oApp.DB.ExecSql("update Sales_MemberData set StoredValueAmount = 20 where MemberID = " & nFirst)
    End Sub

    ''' <summary>Picks the member in the member-picking dialog once it shows.</summary>
    Private Shared Sub PickMember(ByVal sCard As String)
        WhenShown(Of VIPCardForms.frmGetMemberRecord)(
            Sub(o)
                o.Controls.Find("txtCardNo", True)(0).Text = sCard
                Click(o, "OK_Button")
            End Sub)
    End Sub

    Private Shared Function Editor(ByVal f As Form, ByVal sName As String) As CtlTextEditor
        Return CType(f.Controls.Find(sName, True)(0), CtlTextEditor)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal sName As String)
        CType(f.Controls.Find(sName, True)(0), Button).PerformClick()
    End Sub

    Private Shared s_Error As Exception

    ''' <summary>Once a window of type T shows, does oAct on it (from a timer, as a modal window blocks its caller).</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal oAct As Action(Of T))
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                    If f Is Nothing Then Return
                                    oTimer.Dispose()
                                    Try
                                        oAct(f)
                                    Catch ex As Exception
                                        If s_Error Is Nothing Then s_Error = ex
                                        f.Close()
                                        If f.Visible Then f.Dispose()
                                    End Try
                                End Sub
        oTimer.Start()
    End Sub

    ''' <summary>
    ''' Logs on, runs oBefore (which queues what the job's windows get), runs the menu key, then oAfter, then
    ''' exits; message boxes are answered OK. Asserts that nothing failed; the message boxes' texts.
    ''' </summary>
    Private Shared Function RunJob(ByVal sKey As String, ByVal oBefore As Action(Of TVIPCardApplication), Optional ByVal oAfter As Action(Of TVIPCardApplication) = Nothing) As List(Of String)
        s_Error = Nothing
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = StartTests.RunMain(
                Sub(oLogin, oApp)
                    oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                    oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                    oLogin.Logon(lbeUserType.eFreeVisitor)
                    Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                    oBefore(oApp)
                    oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                    Application.DoEvents()
                    Try
                        If oAfter IsNot Nothing Then oAfter(oApp)
                    Catch ex As Exception
                        s_Error = ex
                    End Try
                    oMain.ExitApp()
                End Sub)
            oError = If(s_Error, oError)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Return oAnswerer.Texts
        End Using
    End Function
End Class
