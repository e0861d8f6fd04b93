Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDB
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.VIPServer.Registry

''' <summary>
''' g_App of the main program: reads the settings beside the program (ServerInfo.ini), connects
''' to the database, finds the registration of an account and logs users on.
''' </summary>
Public Class TVIPCardApplication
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
        If Not IO.Path.IsPathRooted(m_DBFile) AndAlso Not m_DBFile.Contains(":") Then m_DBFile = AppPath & m_DBFile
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

    ''' <summary>
    ''' The registration of an account, checked: it must exist, not be stopped, and not be past
    ''' its cut-off date. Nothing (and the reason in Errors) otherwise.
    ''' </summary>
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
        If oRec.RegState = lbeRegState.Stopped OrElse oRec.RegState = lbeRegState.Obsoleted Then
            Errors.Add(ClassErrorID.errRegistryStopped, "RequestRegistry", "注册帐号 " & sRegAccountNo & " 已停用！")
            Return Nothing
        End If
        If oRec.Cut_Off_Date IsNot Nothing AndAlso CDate(oRec.Cut_Off_Date) < Today Then
            Errors.Add(ClassErrorID.errRegistryExpired, "RequestRegistry", "注册帐号 " & sRegAccountNo & " 已过期！")
            Return Nothing
        End If
        Return oRec
    End Function

    ''' <summary>The RegisterID of a checked registration, or -1 (the reason in Errors).</summary>
    Public Function RequestRegisterID(ByVal sServerIP As String, ByVal sRegAccountNo As String) As Integer
        Dim oRec As CRegistryTbl.CRegistryRecord = RequestRegistry(sServerIP, sRegAccountNo)
        If oRec Is Nothing Then Return -1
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
