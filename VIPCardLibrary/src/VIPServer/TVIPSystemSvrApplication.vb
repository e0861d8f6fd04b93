Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDB
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.VIPServer.Registry

''' <summary>
''' The application object on the registry and upgrade server: its database holds every
''' registration, the trades and the published versions. The server and database come from
''' UpgradeServer.ini beside the program ([UpgradeServer] ServerIP, DBFile, User, Pwd).
''' </summary>
Public Class TVIPCardSvrApplicationLib
    Inherits TCommonApplicationLib

    Public Const C_SettingFile As String = "UpgradeServer.ini"
    Public Const C_SettingSection As String = "UpgradeServer"

    Public Sub New()
        DB = CType(CreateProgramObject("lbcDB_Firebird"), lbcDBBase)
        Dim oIni As New [LIB].[Lib].CIni(AppPath & C_SettingFile)
        Dim sDBFile As String = oIni.ReadValue(C_SettingSection, "DBFile", "DB\VIPCARDSERVERDB.FDB")
        ' A relative file is taken from the program folder, with this system's separators (the server opens it by this name).
        If Not IO.Path.IsPathRooted(sDBFile) AndAlso Not sDBFile.Contains(":") Then sDBFile = (AppPath & sDBFile).Replace("\"c, IO.Path.DirectorySeparatorChar)
        With DB.ConnectInfo
            .ServerName = oIni.ReadValue(C_SettingSection, "ServerIP", "127.0.0.1")
            .UserID = oIni.ReadValue(C_SettingSection, "User", TVersionInfo.gFirebirdUser)
            .Pwd = oIni.ReadValue(C_SettingSection, "Pwd", TVersionInfo.gFirebirdPwd)
            .InitDatabase = sDBFile
        End With
    End Sub

    ''' <summary>Connects to the server database on the given server ("" = the one of the settings); a failure goes to Errors.</summary>
    Public Function ConnectToServer(ByVal sServerIP As String) As Boolean
        If Trim(sServerIP) <> "" Then DB.ConnectInfo.ServerName = Trim(sServerIP)
        DB.GenConnectString(DB.ConnectInfo)
        If Not DB.Connect() Then
            Errors.Add(ClassErrorID.errConnectFailed, "ConnectToServer", "不能连接到服务器 " & DB.ConnectInfo.ServerName & "！")
            Return False
        End If
        Return True
    End Function

    ''' <summary>After the connection: the trades' operations are ready for use.</summary>
    Public Overridable Sub Init()
        m_ProfessionOps = New CProfessionOps(Me)
    End Sub

    Private m_ProfessionOps As CProfessionOps
    Public ReadOnly Property ProfessionOps() As CProfessionOps
        Get
            If m_ProfessionOps Is Nothing Then m_ProfessionOps = New CProfessionOps(Me)
            Return m_ProfessionOps
        End Get
    End Property

    ''' <summary>The registration whose rows are the templates of the trade (Svr_Profession.TemplateRegisterID), 0 if none.</summary>
    Public Function GetTemplateRegisterID(ByVal nProfessionID As Integer) As Integer
        Dim p As New TFieldBase("ProfessionID", "", MyDataCategory.Integer) With {.Value = nProfessionID}
        Dim t As DataTable = DB.GetDataTable("select TemplateRegisterID from Svr_Profession where ProfessionID=@ProfessionID and DeleteFlag=0", New TFieldBase() {p})
        If t Is Nothing OrElse t.Rows.Count = 0 OrElse IsDBNull(t.Rows(0)(0)) Then Return 0
        Return CInt(t.Rows(0)(0))
    End Function

    ''' <summary>The key columns of a table of the client database (Firebird's primary key).</summary>
    Private Shared Function GetKeyFields(ByVal oDB As lbcDBBase, ByVal sTable As String) As List(Of String)
        Dim p As New TFieldBase("TableName", "", MyDataCategory.General) With {.Value = UCase(sTable)}
        Dim t As DataTable = oDB.GetDataTable("select trim(s.RDB$FIELD_NAME) from RDB$RELATION_CONSTRAINTS c join RDB$INDEX_SEGMENTS s on s.RDB$INDEX_NAME=c.RDB$INDEX_NAME" &
            " where c.RDB$CONSTRAINT_TYPE='PRIMARY KEY' and c.RDB$RELATION_NAME=@TableName order by s.RDB$FIELD_POSITION", New TFieldBase() {p})
        Dim l As New List(Of String)
        If t IsNot Nothing Then
            For Each r As DataRow In t.Rows
                l.Add(CStr(r(0)))
            Next
        End If
        Return l
    End Function

    ''' <summary>
    ''' Copies the rows of a table that belong to registration nFromRegisterID on this server into
    ''' the client database as rows of nToRegisterID: a row the client lacks (by key) is added, one
    ''' it has is overwritten only when bUpdateExisting. False at the first error (in the DB's Errors).
    ''' </summary>
    Public Function CopyRegisterRows(ByVal oClientApp As TApplicationBase, ByVal sTable As String, ByVal nFromRegisterID As Integer, ByVal nToRegisterID As Integer, ByVal bUpdateExisting As Boolean) As Boolean
        Dim oDB As lbcDBBase = oClientApp.DB
        Dim p As New TFieldBase("RegisterID", "", MyDataCategory.Integer) With {.Value = nFromRegisterID}
        Dim t As DataTable = DB.GetDataTable("select * from " & sTable & " where RegisterID=@RegisterID", New TFieldBase() {p})
        If t Is Nothing Then Return False
        Dim lstKeys As List(Of String) = GetKeyFields(oDB, sTable)
        If lstKeys.Count = 0 Then Return False
        For Each r As DataRow In t.Rows
            Dim lstKey As New List(Of TFieldBase), lstOther As New List(Of TFieldBase)
            For Each c As DataColumn In t.Columns
                Dim f As New TFieldBase(c.ColumnName, "", MyDataCategory.General) With {.Value = If(UCase(c.ColumnName) = "REGISTERID", CObj(nToRegisterID), r(c))}
                If lstKeys.Contains(UCase(c.ColumnName)) Then lstKey.Add(f) Else lstOther.Add(f)
            Next
            Dim sWhere As String = String.Join(" and ", lstKey.ConvertAll(Function(f) f.Name & "=" & f.ParameterName))
            Dim tExist As DataTable = oDB.GetDataTable("select 1 from " & sTable & " where " & sWhere, lstKey)
            If tExist Is Nothing Then Return False
            Dim sql As String
            Dim lstParams As New List(Of TFieldBase)
            If tExist.Rows.Count = 0 Then
                lstParams.AddRange(lstKey) : lstParams.AddRange(lstOther)
                sql = oDB.InsertHead() & " " & sTable & " (" & String.Join(",", lstParams.ConvertAll(Function(f) f.Name)) & ") values (" & String.Join(",", lstParams.ConvertAll(Function(f) f.ParameterName)) & ")"
            ElseIf bUpdateExisting AndAlso lstOther.Count > 0 Then
                lstParams.AddRange(lstOther) : lstParams.AddRange(lstKey)
                sql = oDB.UpdateHead() & sTable & " set " & String.Join(",", lstOther.ConvertAll(Function(f) f.Name & "=" & f.ParameterName)) & " where " & sWhere
            Else
                Continue For
            End If
            Dim cmd As lbcCommandBase = oDB.CreateUpdatingCmd(sql)
            For Each f As TFieldBase In lstParams
                cmd.AddParameter(f)
            Next
            cmd.Execute()
            If oDB.HasError Then Return False
        Next
        Return True
    End Function

    ''' <summary>Copies the template rows of the registration's trade into its client database.</summary>
    Friend Function CopyTemplateRows(ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord, ByVal oClientApp As TApplicationBase, ByVal sTable As String, ByVal bUpdateExisting As Boolean) As Boolean
        Dim nTemplateID As Integer = GetTemplateRegisterID(oRegistryRecord.ProfessionID)
        If nTemplateID <= 0 Then Return True
        Return CopyRegisterRows(oClientApp, sTable, nTemplateID, oRegistryRecord.RegisterID, bUpdateExisting)
    End Function
End Class

''' <summary>g_App of the upgrade tool (012) and the server side of registrations (frmRegistryConfirm).</summary>
Public Class TVIPSystemSvrApplication
    Inherits TVIPCardSvrApplicationLib

    ''' <summary>
    ''' Sets up a new registration on the server (in the caller's transaction), stored first if it
    ''' is not yet: a top shop, an administrator group with the rights of the administrator groups
    ''' of the trade's template, the registration's worker (RegWorkNo / RegPassword) as its
    ''' administrator, and the trade's core parameters. Errors go to DB.Errors.
    ''' </summary>
    Public Function Register(ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord) As Boolean
        If Not oRegistryRecord.CheckExist() AndAlso Not oRegistryRecord.SubmitExtend(False) Then Return False
        Dim oIDs As New CIDGeneratorTbl(Me)
        Dim sShopName As String = oRegistryRecord.StrValue("CompanyName")
        Dim aValues() As TFieldBase = {
            New TFieldBase("RegisterID", "", MyDataCategory.Integer) With {.Value = oRegistryRecord.RegisterID},
            New TFieldBase("ShopID", "", MyDataCategory.Integer) With {.Value = oIDs.GetNewID("Sales_Shop", "ShopID")},
            New TFieldBase("GroupID", "", MyDataCategory.Integer) With {.Value = oIDs.GetNewID("HR_UGroup", "GroupID")},
            New TFieldBase("UserID", "", MyDataCategory.Integer) With {.Value = oIDs.GetNewID("HR_User", "UserID")},
            New TFieldBase("ShopName", "", MyDataCategory.General) With {.Value = If(sShopName = "", "总店", sShopName)},
            New TFieldBase("WorkerNo", "", MyDataCategory.General) With {.Value = oRegistryRecord.RegWorkNo},
            New TFieldBase("Password", "", MyDataCategory.General) With {.Value = oRegistryRecord.RegPassword},
            New TFieldBase("TemplateID", "", MyDataCategory.Integer) With {.Value = GetTemplateRegisterID(oRegistryRecord.ProfessionID)}}
        ExecWithValues("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) values (@ShopID, @RegisterID, @ShopName, 0, @UserID)", aValues)
        ExecWithValues("insert into HR_UGroup (GroupID, RegisterID, ShopID, GroupName, GroupType) values (@GroupID, @RegisterID, @ShopID, '系统管理员', 1)", aValues)
        ExecWithValues("insert into HR_User (UserID, RegisterID, ShopID, WorkerNo, Name, Password, GroupID, OpShopID) values (@UserID, @RegisterID, @ShopID, @WorkerNo, '系统管理员', @Password, @GroupID, @ShopID)", aValues)
        ExecWithValues("insert into HR_UGroupRight (RegisterID, GroupID, FuncID) select distinct cast(@RegisterID as integer), cast(@GroupID as integer), r.FuncID from HR_UGroupRight r join HR_UGroup g on g.GroupID=r.GroupID where g.RegisterID=@TemplateID and g.GroupType=1", aValues)
        If DB.HasError Then Return False
        Return CopyTemplateRows(oRegistryRecord, Me, "Sys_CoreParameter", False)
    End Function

    ''' <summary>Runs a statement with those of the values its SQL names.</summary>
    Private Sub ExecWithValues(ByVal sql As String, ByVal aValues() As TFieldBase)
        If DB.HasError Then Return
        Dim cmd As lbcCommandBase = DB.CreateUpdatingCmd(sql)
        For Each f As TFieldBase In aValues
            If sql.Contains(f.ParameterName) Then cmd.AddParameter(f)
        Next
        cmd.Execute()
    End Sub

    ''' <summary>The client's registration row becomes the server's (licence switches, dates, limits).</summary>
    Public Function UpdateRegistry(ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord, ByVal oClientApp As TApplicationBase) As Boolean
        Return CopyRegisterRows(oClientApp, "Sys_Registry", oRegistryRecord.RegisterID, oRegistryRecord.RegisterID, True)
    End Function

    ''' <summary>Message templates of the trade: new ones are added, the trade's own are refreshed.</summary>
    Public Function UpdateMsgTemplate(ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord, ByVal oClientApp As TApplicationBase) As Boolean
        Return CopyTemplateRows(oRegistryRecord, oClientApp, "Sys_MsgTemplate", True)
    End Function

    ''' <summary>Pages of the navigation screen of the trade: new ones are added, the others refreshed.</summary>
    Public Function UpdateNavigate(ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord, ByVal oClientApp As TApplicationBase) As Boolean
        Return CopyTemplateRows(oRegistryRecord, oClientApp, "Sys_NavigateHeader", True)
    End Function

    ''' <summary>Core parameters of the trade the client lacks are added; with bKeepExisting the client's values stay.</summary>
    Public Function UpdateCoreParameter(ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord, ByVal oClientApp As TApplicationBase, ByVal bKeepExisting As Boolean) As Boolean
        Return CopyTemplateRows(oRegistryRecord, oClientApp, "Sys_CoreParameter", Not bKeepExisting)
    End Function
End Class

''' <summary>The trade's templates of the first-use guide and of the groups' rights (g_App.ProfessionOps).</summary>
Public Class CProfessionOps
    Private m_App As TVIPCardSvrApplicationLib

    Public Sub New(ByVal oApp As TVIPCardSvrApplicationLib)
        m_App = oApp
    End Sub

    Public Function UpdateFirstNavNotice(ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord, ByVal oClientApp As TApplicationBase) As Boolean
        Return m_App.CopyTemplateRows(oRegistryRecord, oClientApp, "Sys_FirstNavNotice", True)
    End Function

    ''' <summary>The trade's groups and group rights the client lacks are added; the client's own rows stay as they are.</summary>
    Public Function UpdateProfessionAndGroup(ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord, ByVal oClientApp As TApplicationBase) As Boolean
        Return m_App.CopyTemplateRows(oRegistryRecord, oClientApp, "HR_UGroup", False) AndAlso
            m_App.CopyTemplateRows(oRegistryRecord, oClientApp, "HR_UGroupRight", False)
    End Function
End Class
