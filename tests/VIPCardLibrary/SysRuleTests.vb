Imports FirebirdSql.Data.FirebirdClient
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Sys.Msg
Imports VIPCardLibrary.HumanResources
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The rules of Sys, Sys.Msg and HumanResources on a fresh database from the shipped script, logged on as
''' the seeded administrator: saved searches and sorts, group rights, SMS, expand tables, help.
''' </summary>
Public Class SysRuleTests
    Implements IDisposable

    Private ReadOnly m_DBFile As String
    Private ReadOnly m_Ini As String

    Public Sub New()
        m_DBFile = TestDB.CreateFreshDB()
        m_Ini = IO.Path.GetTempFileName()
        IO.File.WriteAllText(m_Ini, "[DBInfo]" & vbLf & "Server=127.0.0.1" & vbLf & "DBFile=" & m_DBFile & vbLf)
        g_App = Nothing
        InitApp()
        g_App.ReadDBPath(m_Ini)
        Assert.True(mdlMain.ConnectToServer(""))
        Assert.True(g_App.Logon(1, "admin", "admin"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If g_App IsNot Nothing AndAlso g_App.DB IsNot Nothing Then g_App.DB.Close()
        g_App = Nothing
        TestDB.DropDB(m_DBFile)
        IO.File.Delete(m_Ini)
    End Sub

    Private Sub Exec(ByVal sql As String)
        Using cn As New FbConnection(TestDB.ConnectionString(m_DBFile))
            cn.Open()
            Using cmd As New FbCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Function Query(ByVal sql As String) As DataTable
        Dim t As New DataTable
        Using cn As New FbConnection(TestDB.ConnectionString(m_DBFile))
            cn.Open()
            Using da As New FbDataAdapter(sql, cn)
                da.Fill(t)
            End Using
        End Using
        Return t
    End Function

    Private Function Names(ByVal oTbl As TTableBase, ByVal sField As String) As String()
        Dim t As DataTable = oTbl.GetDataTable()
        Return t.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(sField))).ToArray()
    End Function

    <Fact>
    Public Sub SavedSearchAndSort_FilterAndOrderTheList_AfterReload()
        Exec("insert into HR_Worker (WorkerID, RegisterID, ShopID, WorkerNo, WorkerName, Modify_Date) values (1, 1, 1, 'w1', '张三', '2020-01-05')")
        Exec("insert into HR_Worker (WorkerID, RegisterID, ShopID, WorkerNo, WorkerName, Modify_Date) values (2, 1, 1, 'w2', '张四', '2021-06-01')")
        Exec("insert into HR_Worker (WorkerID, RegisterID, ShopID, WorkerNo, WorkerName, Modify_Date) values (3, 1, 1, 'w3', '李五', '2020-02-01')")
        Exec("insert into HR_Worker (WorkerID, RegisterID, ShopID, WorkerNo, WorkerName, State) values (4, 1, 1, 'w4', '张六', 1)")
        Dim oWorkers As New CWorkerTbl(g_App, False, g_App.CurrentUser, True)

        ' The search form: a header, its lines in the header table's current detail table, one transaction.
        Dim oSearchTbl As New CSearchHeaderTbl(g_App, oWorkers.TableName)
        Dim oSearch As CSearchHeaderTbl.CSearchHeaderRecord = oSearchTbl.NewRecord(lbeRecordState.rsAdded)
        oSearchTbl.CurRecord = oSearch
        oSearch.SearchName = "张姓2020"
        Dim oLine As CSearchDetailTbl.CSearchDetailRecord = oSearchTbl.SearchDetailTbl.NewRecord(lbeRecordState.rsAdded)
        oLine.ConditionType = lbeSearchLineType.eNoCondition : oLine.TableAlias = "a" : oLine.FieldName = "WorkerName" : oLine.ValueA = "张" : oLine.SearchLineID = 1
        oSearchTbl.SearchDetailTbl.Rows.AddObject(oLine)
        oLine = oSearchTbl.SearchDetailTbl.NewRecord(lbeRecordState.rsAdded)
        oLine.ConditionType = lbeSearchLineType.eCondition : oLine.TableAlias = "a" : oLine.FieldName = "Modify_Date" : oLine.ValueA = "2020-01-01" : oLine.ValueB = "2020-12-31" : oLine.SearchLineID = 2
        oSearchTbl.SearchDetailTbl.Rows.AddObject(oLine)
        g_App.DB.BeginTransaction()
        Assert.True(oSearch.SubmitExtend(False))
        Assert.True(oSearchTbl.SearchDetailTbl.SaveAllRecords())
        g_App.DB.CommitTransaction()

        ' The list form: the saved search by its name, lines loaded, WHERE applied to the list.
        Dim oListSearchTbl As New CSearchHeaderTbl(g_App, oWorkers.TableName)
        oListSearchTbl.LoadFromTable()
        Dim oFound As CSearchHeaderTbl.CSearchHeaderRecord = oListSearchTbl.FindBySearchName("张姓2020")
        Assert.NotNull(oFound)
        Assert.Null(New CSearchHeaderTbl(g_App, "Other_Table").FindBySearchName("张姓2020"))
        oFound.SearchDetailTbl.LoadFromTable()
        oWorkers.UserFilterWhere = oFound.GenUserFilterWhere(oWorkers)
        Assert.Equal(New String() {"w1"}, Names(oWorkers, "WorkerNo"))

        ' A saved sort: descending name, then the list in that order.
        Dim oSortTbl As New CSortHeaderTbl(g_App, oWorkers.TableName)
        Dim oSort As CSortHeaderTbl.CSortHeaderRecord = oSortTbl.NewRecord
        oSortTbl.CurRecord = oSort
        oSort.SortName = "姓名降序"
        Dim oSortLine As CSortDetailTbl.CSortDetailRecord = oSortTbl.SortDetailTbl.NewRecord
        oSortLine.TableAlias = "a" : oSortLine.FieldName = "WorkerName" : oSortLine.SortType = lbeSortType.Desc : oSortLine.SortLineID = 1
        oSortTbl.SortDetailTbl.Rows.AddObject(oSortLine)
        Assert.True(oSort.SubmitExtend(False) AndAlso oSortTbl.SortDetailTbl.SaveAllRecords())
        Dim oFoundSort As CSortHeaderTbl.CSortHeaderRecord = New CSortHeaderTbl(g_App, oWorkers.TableName).FindBySortName("姓名降序")
        oFoundSort.SortDetailTbl.LoadFromTable()
        Dim sOrder As String = oFoundSort.GenUserOrderBySegment(oWorkers, Nothing)
        Assert.Equal("a.WorkerName desc", sOrder)
        Dim t As DataTable = g_App.DB.GetDataTable("select a.WorkerName from HR_Worker a where a.State=0 order by " & sOrder)
        Assert.Equal(t.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).OrderByDescending(Function(s) s, StringComparer.Ordinal).ToArray(), t.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())

        ' Deleting a search takes its lines with it.
        Assert.True(oFound.Delete())
        Assert.Equal(0, g_App.DB.GetDataTable("select count(*) from Sys_SearchDetail").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub GroupRights_AreReplacedWithTheGroupInOneSave()
        Dim oGroups As New CUGroupTbl(g_App, True)
        Dim oGroup As CUGroupTbl.CUGroupRecord = oGroups.NewRecord(lbeRecordState.rsModified)
        oGroup.GroupID = 1
        Assert.True(oGroup.GetDetail())
        oGroup.EnablePresentFunc = False
        oGroup.SetRights(New Dictionary(Of Integer, Integer) From {{101, 101}, {5000, 5000}})
        Assert.True(oGroup.SubmitExtend(False))

        Assert.True(g_App.Logon(1, "admin", "admin"))
        Assert.Equal(New Integer() {101, 5000}, g_App.CurrentUser.GetFuncDict().Keys.OrderBy(Function(k) k).ToArray())
        Assert.False(g_App.CurrentUser.CurrentGroup.EnablePresentFunc)
        Assert.Equal(1, oGroups.GroupComboBoxFillItems.Count)
        Assert.Equal(0, New CUserTbl(g_App, True).GetJoinedShopOwnerCount())
    End Sub

    <Fact>
    Public Sub MsgSender_SendsOnlyWhenEnabled_FillsTheFunctionsTemplate_LogsEachText()
        Assert.True(g_App.UR.Funcs.LoadFromFile(TestDB.SourceFile("Menus", "FuncList.mnu"), True))
        Dim nBefore As Integer = CMsgSupplierRecorder.SentMessages.Count
        Dim oSender As New CMsgSender(g_App)
        Assert.False(g_App.MsgSupplier.MsgEnabled)
        Assert.False(oSender.SendMsgDirectly("x", "13800000000"))
        Assert.Equal(nBefore, CMsgSupplierRecorder.SentMessages.Count)

        With g_App.ObjectManager.MsgSettingRecord
            .FieldValue("Enabled") = 1
            .SetModified()
            Assert.True(.SubmitExtend(False))
        End With
        Assert.True(g_App.MsgSupplier.MsgEnabled)

        Dim oTemplates As New CMsgTemplateTbl(g_App)
        Dim oTemplate As CMsgTemplateTbl.CMsgTemplateRecord = oTemplates.NewRecord()
        oTemplate.TemplateName = "登记"
        oTemplate.TemplateType = lbeMsgTemplateType.Member
        oTemplate.TemplateContent = "{店铺名称}欢迎您，{姓名}为您服务"
        oTemplate.ReleatedFuncID = g_App.UR.Funcs.Find("memAddMember").FuncID
        Assert.True(oTemplate.SubmitExtend(False))
        Assert.True(oTemplate.MsgTemplateID >= 100)
        Assert.Null(oSender.GetFuncMsgTemplateRecord("memBirthdayMsg"))
        Dim oFound As CMsgTemplateTbl.CMsgTemplateRecord = oSender.GetFuncMsgTemplateRecord("memAddMember")
        Dim sText As String = oSender.FillTemplate(oFound.TemplateContent)
        Assert.Equal("总店欢迎您，系统管理员为您服务", sText)
        Assert.Contains("店铺名称", oTemplates.MsgKeyWordOwner_Shop.GetIntKeyValueList.GetValue(3))

        Assert.True(oSender.SendMsgDirectly(sText, "13800000000,13900000000"))
        Assert.Equal(nBefore + 2, CMsgSupplierRecorder.SentMessages.Count)
        Assert.Equal("13900000000", CMsgSupplierRecorder.SentMessages.Last().Key)
        Dim t As DataTable = g_App.DB.GetDataTable("select h.MsgContent, h.ReceiverCount, d.PhoneNo from Sys_MsgSendHeader h join Sys_MsgSendDetail d on d.SendID=h.SendID order by d.LineNumber")
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal(sText, CStr(t.Rows(0)(0)))
        Assert.Equal("13800000000", CStr(t.Rows(0)(2)))
    End Sub

    <Fact>
    Public Sub ExpandTable_IsCreatedWithItsFirstField_AndFieldsAreAddedAndDropped()
        ' The member expand table ships with the script, its entry marked as made.
        Dim oTables As New CSysTableTbl(g_App)
        Assert.Equal(0, oTables.FindByTableType(lbeTableType.Member))
        Dim oTable As CSysTableTbl.CSysTableRecord = oTables.Rows(0)

        Dim oFields As New CSysFieldTbl(g_App, oTables.Rows(0))
        Dim oField As CSysFieldTbl.CSysFieldRecord = oFields.NewRecord()
        oField.FieldValue("FieldText") = "爱好"
        oField.FieldValue("DataLength") = 20
        Assert.True(oField.Submit())
        Dim oSql As New CCreateTableSql(g_App, lbeTableType.Member, oTable.TableID)
        g_App.DB.ExecSql(oSql.GetAddFieldScript(oField))
        Assert.Equal("", String.Join("|", Enumerable.Range(0, g_App.DB.Errors.Count).Select(Function(i) g_App.DB.Errors(i).Message)))
        Exec("insert into Sales_MemberExpand (MemberID, " & CCreateTableSql.GetColumnName(oField.FieldID) & ") values (7, '钓鱼')")
        Assert.Equal("钓鱼", CStr(Query("select * from Sales_MemberExpand").Rows(0)("F" & oField.FieldID)))

        g_App.DB.ExecSql(oSql.GetDeleteFieldScript(oField.FieldID))
        Assert.False(Query("select * from Sales_MemberExpand").Columns.Contains("F" & oField.FieldID))
        g_App.DB.ExecSql(New CCreateTableSql(oTable).GetDropTableScript())
        Assert.Equal("", String.Join("|", Enumerable.Range(0, g_App.DB.Errors.Count).Select(Function(i) g_App.DB.Errors(i).Message)))
    End Sub

    <Fact>
    Public Sub HelpInfoAndCoreParameters_AreUpdatedInPlace()
        ' The help editor: a new record of the function's key, read, then saved (twice).
        For i As Integer = 1 To 2
            Dim oHelp As CHelpInfoTbl.CHelpInfoRecord = New CHelpInfoTbl(g_App).NewRecord(lbeRecordState.rsAdded)
            oHelp.VersionID = 5 : oHelp.ProfessionID = 0 : oHelp.FuncID = 101
            Assert.Equal(i = 2, oHelp.GetDetail())
            Assert.True(oHelp.SubmitExtend(False))
        Next
        Assert.Equal(1, g_App.DB.GetDataTable("select count(*) from Sys_HelpInfo").Rows(0)(0))

        Using f As New frmCoreParameter(g_App, 0, False)
            Dim grd As DataGridView = f.Controls.OfType(Of DataGridView)().First()
            Dim r As DataGridViewRow = grd.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(1).Value) = "积分抵现值")
            Assert.Equal("100", CStr(r.Cells(2).Value))
            r.Cells(2).Value = "50"
            grd.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(1).Value) = "储值兑现比例").Cells(2).Value = "80"
            Assert.True(f.SaveParams())
        End Using
        Assert.Equal(50.0F, g_App.CoreParameter.ConsumeParams.积分抵现值)
        Assert.Equal(80.0F, g_App.CoreParameter.ConsumeParams.储值兑现比例)
    End Sub
End Class
