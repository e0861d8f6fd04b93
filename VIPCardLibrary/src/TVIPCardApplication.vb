Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDB
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.VIPServer.Registry

''' <summary>
''' g_App of the main program: reads the settings beside the program (ServerInfo.ini), connects
''' to the database, finds the registration of an account and logs users on.
''' </summary>
Partial Public Class TVIPCardApplication
    Inherits TVIPCardApplicationLib

    Private m_AgentInfo As CAgentInfo
    Private m_DBServer As String = ""
    Private m_DBFile As String = ""
    Private m_ClientCustomApp As Object

    ''' <summary>Reads the seller's branding and account from ServerInfo.ini.</summary>
    Public Sub InstallMe()
        m_AgentInfo = New CAgentInfo(FileManager.ServerInfoFile, AppPath)
    End Sub

    ''' <summary>Customer plug-ins are not shipped: there is none to install.</summary>
    Public Sub InstallClientCustomApp()
        m_ClientCustomApp = Nothing
    End Sub

    Public ReadOnly Property ClientCustomApp() As Object
        Get
            Return m_ClientCustomApp
        End Get
    End Property
    Public Function HasClientCustomApp() As Boolean
        Return m_ClientCustomApp IsNot Nothing
    End Function

    ''' <summary>The trade the registration is for; its title suffix comes from ServerInfo.ini [AgentInfo].</summary>
    Public ReadOnly Property ClientProfessionRecord() As CClientProfession
        Get
            Return New CClientProfession(ServerInfoIni("").ReadValue("AgentInfo", "FormTitleRightPrefix", ""))
        End Get
    End Property

    Public Class CClientProfession
        Public ReadOnly FormTitleRightPrefix As String
        Public Sub New(ByVal sFormTitleRightPrefix As String)
            FormTitleRightPrefix = sFormTitleRightPrefix
        End Sub
    End Class

    Public ReadOnly Property AgentInfo() As CAgentInfo
        Get
            If m_AgentInfo Is Nothing Then InstallMe()
            Return m_AgentInfo
        End Get
    End Property

    Private Function ServerInfoIni(ByVal sIniFile As String) As [LIB].[Lib].CIni
        Return New [LIB].[Lib].CIni(If(sIniFile = "", FileManager.ServerInfoFile, sIniFile))
    End Function

    ''' <summary>The servers to choose from, each "address:name" (ServerInfo.ini [ServerInfo] Server1, Server2…).</summary>
    Public Function ReadServerInfo(ByVal sIniFile As String) As String()
        Return ReadList(ServerInfoIni(sIniFile), "ServerInfo", "Server")
    End Function

    ''' <summary>Trial accounts, each "account:label" (ServerInfo.ini [AccountNoInfo] Account1, Account2…).</summary>
    Public Function ReadAccountNoInfo(ByVal sIniFile As String) As String()
        Return ReadList(ServerInfoIni(sIniFile), "AccountNoInfo", "Account")
    End Function

    Private Shared Function ReadList(ByVal oIni As [LIB].[Lib].CIni, ByVal sSection As String, ByVal sKeyPrefix As String) As String()
        Dim l As New List(Of String)
        Do
            Dim s As String = oIni.ReadValue(sSection, sKeyPrefix & CStr(l.Count + 1), "")
            If s = "" Then Exit Do
            l.Add(s)
        Loop
        Return l.ToArray()
    End Function

    ''' <summary>
    ''' The database server and file of a single-client install (ServerInfo.ini [DBInfo] Server,
    ''' DBFile); a relative file is taken from the program folder. Returns the file.
    ''' </summary>
    Public Function ReadDBPath(ByVal sIniFile As String) As String
        Dim oIni As [LIB].[Lib].CIni = ServerInfoIni(sIniFile)
        m_DBServer = oIni.ReadValue("DBInfo", "Server", "127.0.0.1")
        m_DBFile = oIni.ReadValue("DBInfo", "DBFile", "DB\VIPCARDCLIENTDB.FDB")
        ' The server opens the file by this name, so the separators are those of this system.
        If Not IO.Path.IsPathRooted(m_DBFile) AndAlso Not m_DBFile.Contains(":") Then m_DBFile = (AppPath & m_DBFile).Replace("\"c, IO.Path.DirectorySeparatorChar)
        Return m_DBFile
    End Function

    ''' <summary>
    ''' A database object of the program's class for the engine (013's lbcDB_Firebird), with its
    ''' connection string; Nothing when the program holds no such class.
    ''' </summary>
    Public Function CreateDB(ByVal eProviderType As lbeProviderType, ByVal sServer As String, ByVal sDBFile As String, ByVal sUser As String, ByVal sPwd As String) As lbcDBBase
        Dim oDB As lbcDBBase
        If eProviderType = lbeProviderType.Firebird Then
            oDB = CType(CreateProgramObject("lbcDB_Firebird"), lbcDBBase)
        Else
            oDB = New lbcDB_Sql()
        End If
        If oDB Is Nothing Then Return Nothing
        If sServer = "" Then
            oDB.GenConnectString(sDBFile, sUser, sPwd)
        Else
            oDB.GenConnectString(sServer, sUser, sPwd, sDBFile)
        End If
        Return oDB
    End Function

    ''' <summary>
    ''' Connects to the database of this install on the given server ("" = the one in
    ''' ServerInfo.ini); a failure is recorded in Errors.
    ''' </summary>
    Public Function ConnectToServer(ByVal sServerIP As String) As Boolean
        If m_DBFile = "" Then ReadDBPath("")
        If sServerIP = "" Then sServerIP = m_DBServer
        If DB IsNot Nothing AndAlso DB.IsOpen Then DB.Close()
        Dim eProvider As lbeProviderType = If(TVersionInfo.gDatabaseType = lbeDBEngine.Firebird, lbeProviderType.Firebird, lbeProviderType.PT_MSSQL)
        DB = CreateDB(eProvider, sServerIP, m_DBFile, TVersionInfo.gFirebirdUser, TVersionInfo.gFirebirdPwd)
        If DB Is Nothing Then
            Errors.Add(ClassErrorID.errNoDBProvider, "ConnectToServer", "没有数据库访问组件！")
            Return False
        End If
        If Not DB.Connect() Then
            Dim sMsg As String = If(DB.Errors.LastError Is Nothing, "", DB.Errors.LastError.Message)
            Errors.Add(ClassErrorID.errConnectFailed, "ConnectToServer", "不能连接到数据库服务器 " & sServerIP & "！" & sMsg)
            Return False
        End If
        Return True
    End Function

    ''' <summary>Connects to the database the registration names, on the given server.</summary>
    Public Function ConnectToServerExtend(ByVal sServerIP As String, ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord) As Boolean
        Dim sDB As String = oRegistryRecord.StrValue("RegDatabase")
        If sDB <> "" Then m_DBFile = sDB
        Return ConnectToServer(lbBasicFunctions_V1.lbnFuncs.lbcString.LeftString(sServerIP, ":"))
    End Function

    ''' <summary>The registration of an account on the server, or Nothing (the reason in Errors).</summary>
    Public Function RequestRegistry(ByVal sServerIP As String, ByVal sRegAccountNo As String) As CRegistryTbl.CRegistryRecord
        Errors.Clear()
        If Not ConnectToServer(lbBasicFunctions_V1.lbnFuncs.lbcString.LeftString(sServerIP, ":")) Then Return Nothing
        Dim oTbl As New CRegistryTbl(Me)
        Dim oRec As CRegistryTbl.CRegistryRecord = CType(oTbl.NewRecord(), CRegistryTbl.CRegistryRecord)
        oRec.RegAccountID = Trim(sRegAccountNo)
        If Not oTbl.LoadRecordByFields(oRec, "RegAccountID") Then
            Errors.Add(ClassErrorID.errNoRegistry, "RequestRegistry", "注册帐号 " & sRegAccountNo & " 不存在！")
            Return Nothing
        End If
        Return oRec
    End Function

    ''' <summary>
    ''' The RegisterID of the account, or -1 (the reason in Errors) when the registration is
    ''' missing or refused by the rule of the multi-client login: a disabled (Obsoleted)
    ''' registration always, a trial (Testing) or stopped one after its cut-off day.
    ''' </summary>
    Public Function RequestRegisterID(ByVal sServerIP As String, ByVal sRegAccountNo As String) As Integer
        Dim oRec As CRegistryTbl.CRegistryRecord = RequestRegistry(sServerIP, sRegAccountNo)
        If oRec Is Nothing Then Return -1
        Dim bExpired As Boolean = Today > oRec.Cut_Off_Date
        Select Case oRec.RegState
            Case lbeRegState.Obsoleted
                Errors.Add(ClassErrorID.errRegistryStopped, "RequestRegisterID", "帐号：" & sRegAccountNo & "被禁用！")
                Return -1
            Case lbeRegState.Testing, lbeRegState.Stopped
                If bExpired Then
                    Errors.Add(ClassErrorID.errRegistryExpired, "RequestRegisterID", "帐号：" & sRegAccountNo & "(到期日期:" & CFormat.FormatDate(oRec.Cut_Off_Date) & ")到期了！")
                    Return -1
                End If
        End Select
        Return oRec.RegisterID
    End Function

    ''' <summary>Logs on the registered customer as the registration's own worker (RegWorkNo).</summary>
    Public Function LogonWithRegister(ByVal nRegisterID As Integer) As Boolean
        Errors.Clear()
        Dim oReg As CRegistryTbl.CRegistryRecord = LoadRegistry(nRegisterID)
        If oReg Is Nothing Then
            Errors.Add(ClassErrorID.errNoRegistry, "LogonWithRegister", "注册号 " & nRegisterID & " 不存在！")
            Return False
        End If
        Dim oUserTbl As New HumanResources.CUserTbl(Me)
        Dim oUser As HumanResources.CUserTbl.CUserRecord = CType(oUserTbl.NewRecord(), HumanResources.CUserTbl.CUserRecord)
        oUser.FieldValue("RegisterID") = nRegisterID
        oUser.WorkerNo = oReg.StrValue("RegWorkNo")
        If Not oUserTbl.LoadRecordByFields(oUser, "RegisterID", "WorkerNo") Then
            Errors.Add(ClassErrorID.errWrongUserKey, "LogonWithRegister", "注册用户不存在！")
            Return False
        End If
        Return OnUserLoggedOn(nRegisterID, oUser)
    End Function
End Class
