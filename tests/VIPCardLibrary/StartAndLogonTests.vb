Imports FirebirdSql.Data.FirebirdClient
Imports VIPCardLibrary

''' <summary>
''' The main program's start path on a fresh database from the shipped script: behind the dongle
''' check, mdlMain.ConnectToServer, the registration check, g_App.Logon and the user's rights.
''' </summary>
Public Class StartAndLogonTests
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

    <Fact>
    Public Sub ConnectToServer_ConnectsToSeededDBAndRunsInit_MenuFileHoldsEveryKey()
        Assert.True(mdlMain.ConnectToServer("127.0.0.1:本机"))
        Assert.True(g_App.DB.IsOpen)
        Assert.NotNull(g_App.IconManager)

        Assert.True(g_App.UR.Funcs.LoadFromFile(TestDB.SourceFile("Menus", "FuncList.mnu"), True))
        Dim sUtil As String = IO.File.ReadAllText(TestDB.SourceFile("frmMain.Util.vb"))
        Dim sMain As String = IO.File.ReadAllText(TestDB.SourceFile("frmMainExtend.vb"))
        Dim keys As New List(Of String)
        For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(sUtil & sMain, "^\s*Case (""[^""]+""(?:,\s*""[^""]+"")*)", Text.RegularExpressions.RegexOptions.Multiline)
            For Each k As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(m.Groups(1).Value, """([^""]+)""")
                keys.Add(k.Groups(1).Value)
            Next
        Next
        Assert.True(keys.Count > 90)

        Dim sIni As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(sIni, "[DBInfo]" & vbLf & "DBFile=DB\VIPCARDCLIENTDB.FDB" & vbLf)
        Assert.Equal(IO.Path.Combine(Application.StartupPath, "DB", "VIPCARDCLIENTDB.FDB"), g_App.ReadDBPath(sIni))
        IO.File.Delete(sIni)
        Assert.Empty(keys.FindAll(Function(k) g_App.UR.Funcs.Find(k) Is Nothing))
        ' Every key a form's tool-bar handler tests is held by a function of the file.
        For Each f As String In IO.Directory.GetFiles(IO.Path.GetDirectoryName(TestDB.SourceFile("frmMain.Util.vb")), "*.vb")
            For Each h As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(f), "Handles \w+\.ExecuteFunc(.*?)End Sub", Text.RegularExpressions.RegexOptions.Singleline)
                For Each k As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(h.Value, "(?:InStr\([^,]+, |Case )""(\w+)""")
                    Assert.True(Array.Exists(g_App.UR.Funcs.ToSortedArray(), Function(x) x.KeyValue.IndexOf(k.Groups(1).Value, StringComparison.OrdinalIgnoreCase) >= 0), f & ": " & k.Groups(1).Value)
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub Logon_AcceptsSeededAdministrator_RefusesWrongPasswordAndUnknownUser()
        Dim nRegID As Integer = g_App.RequestRegisterID("", "VIP00001")
        Assert.Equal(1, nRegID)
        Assert.True(mdlMain.ConnectToServer(""))

        Assert.False(g_App.Logon(nRegID, "admin", "wrong"))
        Assert.Equal(CInt(ClassErrorID.errWrongPassword), g_App.Errors(0).ID)
        Assert.Null(g_App.CurrentUser)
        Assert.False(g_App.Logon(nRegID, "nobody", "admin"))
        Assert.Equal(CInt(ClassErrorID.errWrongUserKey), g_App.Errors(0).ID)

        Assert.True(g_App.Logon(nRegID, "admin", "admin"))
        Assert.Equal(0, g_App.Errors.Count)
        Assert.Equal("系统管理员", g_App.CurrentUser.Name)
        Assert.Equal("总店", g_App.OpShop.ShopName)
        Assert.Equal(100.0F, g_App.CoreParameter.ConsumeParams.积分抵现值)
        Assert.NotNull(g_App.RegistryInfo)
    End Sub

    <Fact>
    Public Sub CheckRight_AnswersFromTheGroupsRights()
        Assert.True(mdlMain.ConnectToServer(""))
        Assert.True(g_App.Logon(1, "admin", "admin"))
        Assert.True(g_App.CurrentUser.CheckRight(101))
        Assert.True(g_App.UR.CheckUserRight(101))
        ' The seeded administrator group holds every function of the menu file.
        Assert.True(g_App.UR.Funcs.LoadFromFile(TestDB.SourceFile("Menus", "FuncList.mnu"), True))
        Assert.True(Array.TrueForAll(g_App.UR.Funcs.ToSortedArray(), Function(x) g_App.CurrentUser.CheckRight(x.FuncID)))

        Exec("delete from HR_UGroupRight where GroupID=1 and FuncID=101")
        Assert.True(g_App.Logon(1, "admin", "admin"))
        Assert.False(g_App.CurrentUser.CheckRight(101))
        Assert.False(g_App.UR.CheckUserRight(101))
        Assert.True(g_App.CurrentUser.CheckRight(102))
    End Sub

    <Fact>
    Public Sub RequestRegisterID_RefusesUnknownDisabledAndExpiredTrialAccounts()
        Assert.Equal(-1, g_App.RequestRegisterID("", "NOSUCH"))
        Assert.Equal(CInt(ClassErrorID.errNoRegistry), g_App.Errors(0).ID)

        Dim sYesterday As String = Format(Today.AddDays(-1), "yyyy-MM-dd")
        Exec("update Sys_Registry set Cut_Off_Date='" & sYesterday & "', RegState=" & CInt(Enums.lbeRegState.Testing) & " where RegisterID=1")
        Assert.Equal(-1, g_App.RequestRegisterID("", "VIP00001"))
        Assert.Equal(CInt(ClassErrorID.errRegistryExpired), g_App.Errors(0).ID)

        Exec("update Sys_Registry set RegState=" & CInt(Enums.lbeRegState.NormalDay) & " where RegisterID=1")
        Assert.Equal(1, g_App.RequestRegisterID("", "VIP00001"))

        Exec("update Sys_Registry set Cut_Off_Date=null, RegState=" & CInt(Enums.lbeRegState.Obsoleted) & " where RegisterID=1")
        Assert.Equal(-1, g_App.RequestRegisterID("", "VIP00001"))
        Assert.Equal(CInt(ClassErrorID.errRegistryStopped), g_App.Errors(0).ID)
    End Sub

    <Fact>
    Public Sub OnAfterUserLogon_LogsTheLogonUnderAGeneratedID()
        Assert.True(mdlMain.ConnectToServer(""))
        Assert.True(g_App.Logon(1, "admin", "admin"))
        g_App.OnAfterUserLogon()
        g_App.OnAfterUserLogon()
        Dim t As DataTable = g_App.DB.GetDataTable("select LogID, OpUserID, ShopID, RegisterID from Sys_SysLog order by LogID")
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal(New Object() {2, 1, 1, 1}, Array.ConvertAll(t.Rows(1).ItemArray, Function(v) CObj(CInt(v))))
        Dim oGen As New CIDGeneratorTbl(g_App)
        Dim oRec As CIDGeneratorTbl.CIDGeneratorTblRecord = oGen.NewRecord()
        oRec.FieldValue("TableName") = "Sys_SysLog"
        Assert.True(oGen.LoadRecordByFields(oRec, "TableName"))
        Assert.Equal(2, oRec.MaxID)
        Assert.Equal(2, oRec.GetActualMaxID)
        oGen.RestoreMaxIDToZero("Sys_SysLog")
        Assert.Equal(1, oGen.GetNewID("Sys_SysLog", "LogID"))
        g_App.OnBeforeExitApplication()
        t = g_App.DB.GetDataTable("select UserID, ShopID from Sys_LoginHistory where LogoutDate is not null")
        Assert.Equal(New Object() {1, 1}, Array.ConvertAll(t.Rows(0).ItemArray, Function(v) CObj(CInt(v))))
    End Sub

    <Fact>
    Public Sub UserShops_AreTheUsersShopAndTheShopsUnderIt()
        Exec("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID) values (2, 1, 'A', 1)")
        Exec("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID) values (3, 1, 'B', 2)")
        Exec("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID) values (4, 1, 'C', 0)")
        Exec("insert into HR_User (UserID, RegisterID, WorkerNo, Name, Password, GroupID, OpShopID) values (2, 1, 'w2', 'W2', 'x', 1, 2)")
        Assert.True(mdlMain.ConnectToServer(""))
        Assert.True(g_App.Logon(1, "admin", "admin"))
        Assert.True(g_App.CurrentUser.IsRegistryUser())
        Assert.True(g_App.CurrentUser.IsShopOwner())
        Dim l As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList = g_App.UserShopComboBoxFillItems(False)
        Assert.Equal(New String() {"总店", "A", "B"}, New String() {l.GetValue(1), l.GetValue(2), l.GetValue(3)})
        Assert.Equal(4, g_App.AllShopComboBoxFillItems.Count)
        Assert.Equal(3, l.Count)

        Assert.True(g_App.Logon(1, "w2", "x"))
        Assert.False(g_App.CurrentUser.IsRegistryUser())
        Assert.Equal(2, g_App.UserShopComboBoxFillItems(False).Count)
    End Sub

    <Fact>
    Public Sub RestoreSysRights_BringsBackTheBackedUpRights()
        Assert.True(mdlMain.ConnectToServer(""))
        Assert.True(g_App.Logon(1, "admin", "admin"))
        Dim oTask As New TAutoTaskBase(g_App)
        Dim sBackup As String = oTask.SysRightsFile, nRights As Integer = g_App.CurrentUser.GetFuncDict().Count
        Try
            oTask.BackupSysRights()
            Exec("delete from HR_UGroupRight where FuncID in (101, 102)")
            oTask.RestoreSysRights()
            Assert.True(g_App.Logon(1, "admin", "admin"))
            Assert.True(g_App.CurrentUser.CheckRight(101) AndAlso g_App.CurrentUser.CheckRight(102))
            Assert.Equal(nRights, g_App.CurrentUser.GetFuncDict().Count)
        Finally
            IO.File.Delete(sBackup)
            Dim sDir As String = IO.Path.GetDirectoryName(sBackup)
            If IO.Directory.Exists(sDir) AndAlso IO.Directory.GetFileSystemEntries(sDir).Length = 0 Then IO.Directory.Delete(sDir)
        End Try
    End Sub

    <Fact>
    Public Sub Script_HoldsEveryFieldOfTheLibrarysTables()
        Assert.True(mdlMain.ConnectToServer(""))
        Dim missing As New List(Of String)
        Dim n As Integer = 0
        For Each t As Type In GetType(TVIPCardTable).Assembly.GetTypes()
            If t.IsAbstract OrElse Not GetType(TVIPCardTable).IsAssignableFrom(t) Then Continue For
            If t.GetConstructor(New Type() {GetType(lbDataAccessHelper.TApplicationBase)}) Is Nothing Then Continue For
            Dim oTbl As TVIPCardTable = CType(Activator.CreateInstance(t, g_App), TVIPCardTable)
            Dim dt As DataTable = g_App.DB.GetDataTable("select * from " & oTbl.TableName & " where 1=0")
            Assert.True(dt IsNot Nothing, oTbl.TableName)
            For i As Integer = 0 To oTbl.Fields.UBound
                If oTbl.Fields(i).IsTableField AndAlso Not dt.Columns.Contains(oTbl.Fields(i).Name) Then missing.Add(oTbl.TableName & "." & oTbl.Fields(i).Name)
            Next
            n += 1
        Next
        Assert.True(n >= 14)
        Assert.Empty(missing)
    End Sub

    <Fact>
    Public Sub DongleStandIn_Refuses()
        Assert.Equal(CInt(lbnAppHelper.FileAuthoriseRes.eNoUDisk), New CUDiskAccess().CheckRight())
    End Sub
End Class
