Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDB
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.HumanResources

''' <summary>
''' The VIP card application object: the tenant's licence (RegistryInfo), core parameters, the
''' shop the user works in, the log, and the program's service objects; Logon checks a user.
''' </summary>
Partial Public Class TVIPCardApplicationLib
    Inherits TCommonApplicationLib

    Protected m_CoreParameter As Sys.CCoreParameter
    Protected m_RegistryInfo As VIPServer.Registry.CRegistryTbl.CRegistryRecord
    Protected m_OpShop As Sales.CShopTbl.CShopRecord
    Protected m_IconManager As VIPCardIcons.IconManager
    Protected m_AppService As TAppServiceBase
    Protected m_AutoTask As TAutoTaskBase
    Protected m_CacheApp As TVIPCardApplicationCacheLib

    Private Shared m_gApp As TVIPCardApplicationLib

    Public Sub New()
        m_CoreParameter = New Sys.CCoreParameter(Me)
        m_gApp = Me
    End Sub

    ''' <summary>The application object of the program (the last one created), for the shared g* operations.</summary>
    Public Shared ReadOnly Property gApp() As TVIPCardApplicationLib
        Get
            Return m_gApp
        End Get
    End Property

    ''' <summary>Raised when the core parameters were read again (after they were edited).</summary>
    Public Event CoreParamChanged()
    Friend Sub OnCoreParamChanged()
        RaiseEvent CoreParamChanged()
    End Sub

    Public ReadOnly Property FileLog() As CFileLog
        Get
            Return New CFileLog(AppPath)
        End Get
    End Property

    ''' <summary>The texts of the coded values of a system column (State, DeleteFlag…) and of a line's 服务员 (SalesWorkerID: the workers' names); Nothing for other columns.</summary>
    Public Function GetSysFillItems(ByVal sColumnName As String) As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        Dim l As New lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        Select Case UCase(sColumnName)
            Case "STATE"
                l.Add(lbeState.Enabled, "启用")
                l.Add(lbeState.Disabled, "停用")
                l.Add(lbeState.Locked, "锁定")
            Case "DELETEFLAG", "ISTESTING"
                l.Add(0, "否")
                l.Add(1, "是")
            Case "SALESWORKERID"
                ' Read once for the cells painted together (a grid asks at each cell); dropped when the window goes idle.
                If m_WorkerItems Is Nothing Then
                    m_WorkerItems = AllWorkerComboBoxFillItems()
                    AddHandler Application.Idle, AddressOf ForgetWorkerItems
                End If
                Return m_WorkerItems
            Case Else
                Return Nothing
        End Select
        Return l
    End Function
    Private m_WorkerItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
    Private Sub ForgetWorkerItems(ByVal sender As Object, ByVal e As EventArgs)
        RemoveHandler Application.Idle, AddressOf ForgetWorkerItems
        m_WorkerItems = Nothing
    End Sub

    Public Function GetCompanyImage() As Image
        If m_IconManager Is Nothing Then Return Nothing
        Return m_IconManager.CompanyImage
    End Function

    ''' <summary>The logon's Sys_LoginHistory row (its LogoutDate is set at exit).</summary>
    Private m_LoginRecord As TRecordBase
    ''' <summary>After logon, on the main window's background worker: the logon goes into the log and the login history.</summary>
    Public Overridable Sub OnAfterUserLogon()
        AddSysLog(lbeLogOpType.Other, "用户登录")
        m_LoginRecord = New Sys.CLoginHistoryTbl(Me).AddLogin()
    End Sub

    ''' <summary>When the main window closes, before the backup question: the exit goes into the log.</summary>
    Public Overridable Sub OnBeforeExitApplication()
        If m_CurrentUser IsNot Nothing AndAlso DB IsNot Nothing AndAlso DB.IsOpen Then AddSysLog(lbeLogOpType.Other, "退出系统")
        If m_LoginRecord IsNot Nothing AndAlso DB IsNot Nothing AndAlso DB.IsOpen Then
            m_LoginRecord.FieldValue("LogoutDate") = Now
            m_LoginRecord.SubmitFields("LogoutDate")
        End If
    End Sub

    ''' <summary>After the main window closed: the cache database is closed.</summary>
    Public Overridable Sub OnExitApplication()
        If m_CacheApp IsNot Nothing AndAlso m_CacheApp.DB IsNot Nothing AndAlso m_CacheApp.DB.IsOpen Then m_CacheApp.DB.Disconnect()
    End Sub

    Public ReadOnly Property CoreParameter() As Sys.CCoreParameter
        Get
            Return m_CoreParameter
        End Get
    End Property
    Public ReadOnly Property RegistryInfo() As VIPServer.Registry.CRegistryTbl.CRegistryRecord
        Get
            Return m_RegistryInfo
        End Get
    End Property
    Public ReadOnly Property OpShop() As Sales.CShopTbl.CShopRecord
        Get
            Return m_OpShop
        End Get
    End Property
    Public Function OpShopID() As Integer
        If m_OpShop Is Nothing Then Return 0
        Return m_OpShop.ShopID
    End Function
    Public Function OpParentShopID() As Integer
        If m_OpShop Is Nothing Then Return 0
        Return m_OpShop.ParentShopID
    End Function
    Public Function ShopOwnerUserID() As Integer
        If m_OpShop Is Nothing Then Return 0
        Return m_OpShop.ShopOwnerUserID
    End Function

    ''' <summary>Every shop of the tenant: ShopID → name.</summary>
    Public ReadOnly Property AllShopComboBoxFillItems() As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        Get
            Dim l As New lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
            Dim t As DataTable = New Sales.CShopTbl(Me).GetTenantShops(RegisterID)
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r("ShopID")), CStr(r("ShopName")))
                Next
            End If
            Return l
        End Get
    End Property

    ''' <summary>The shops the user works in (the user's shop and those under it); bAddAllItem puts "全部" (0) first.</summary>
    Public Function UserShopComboBoxFillItems(ByVal bAddAllItem As Boolean) As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        Dim l As New lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        If bAddAllItem Then l.Add(0, "全部")
        If m_CurrentUser Is Nothing Then Return l
        Dim oShops As Sales.CShopTbl = m_CurrentUser.GetAllLevelShops()
        For i As Integer = 0 To oShops.Rows.UBound
            Dim oShop As Sales.CShopTbl.CShopRecord = CType(oShops.Rows(i), Sales.CShopTbl.CShopRecord)
            l.Add(oShop.ShopID, oShop.ShopName)
        Next
        Return l
    End Function

    ''' <summary>Every user of the tenant: UserID → name.</summary>
    Public ReadOnly Property AllUserComboBoxFillItems() As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        Get
            Dim l As New lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
            Dim oTbl As New HumanResources.CUserTbl(Me)
            Dim oRec As TRecordBase = oTbl.NewRecord()
            oRec.FieldValue("RegisterID") = RegisterID
            Dim t As DataTable = oTbl.GetDataTableByFields(oRec, "RegisterID")
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r("UserID")), If(IsDBNull(r("Name")), "", CStr(r("Name"))))
                Next
            End If
            Return l
        End Get
    End Property

    ''' <summary>Set by the forms after they changed shops, users, workers or member grades.</summary>
    Public gShopChanged As Boolean
    Public gUserChanged As Boolean
    Public gWorkerChanged As Boolean
    Public gMemberGradeChanged As Boolean

    Private m_UserData As CUserData
    Private m_Importing As Boolean

    Public ReadOnly Property UserData() As CUserData
        Get
            If m_UserData Is Nothing Then m_UserData = New CUserData(FileManager.Ini)
            Return m_UserData
        End Get
    End Property

    Public ReadOnly Property AppFuncs() As CAppFuncs
        Get
            Return New CAppFuncs(Me)
        End Get
    End Property

    Public Function MsgBox(ByVal sPrompt As String, ByVal eStyle As MsgBoxStyle) As MsgBoxResult
        Return Microsoft.VisualBasic.MsgBox(sPrompt, eStyle, MsgBoxTitle)
    End Function

    ''' <summary>An import of many rows runs between BeginImporting and EndImporting (EndImporting may come twice).</summary>
    Public Sub BeginImporting()
        m_Importing = True
    End Sub
    Public Sub EndImporting()
        m_Importing = False
    End Sub
    Public ReadOnly Property IsImporting() As Boolean
        Get
            Return m_Importing
        End Get
    End Property

    ''' <summary>After tables were changed on the server: their copies in the cache database are renewed.</summary>
    Public Sub AutoSynchronizeTable(ByVal ParamArray asTableNames() As String)
        If m_CacheApp Is Nothing Then Return
        For Each sTableName As String In asTableNames
            m_CacheApp.TableCacheManager.ResetTableUpdateTime(sTableName)
            m_CacheApp.TableCacheManager.MustCacheGroup.AutoSynchronizeTable(sTableName)
        Next
    End Sub

    ''' <summary>Before a form reads a table again: its cache copy is brought up to date first.</summary>
    Public Sub OnBeforeRefresh(ByVal oTable As lbDataAccessHelper.lbnDataAccess.TTableBase)
        If m_CacheApp Is Nothing OrElse oTable Is Nothing Then Return
        m_CacheApp.TableCacheManager.MustCacheGroup.AutoSynchronizeTable(oTable.TableName)
    End Sub

    Public ReadOnly Property IconManager() As VIPCardIcons.IconManager
        Get
            Return m_IconManager
        End Get
    End Property
    Public ReadOnly Property AppService() As TAppServiceBase
        Get
            Return m_AppService
        End Get
    End Property
    Public ReadOnly Property AutoTask() As TAutoTaskBase
        Get
            Return m_AutoTask
        End Get
    End Property
    Public ReadOnly Property CacheApp() As TVIPCardApplicationCacheLib
        Get
            Return m_CacheApp
        End Get
    End Property
    Public Function HasCacheApp() As Boolean
        Return m_CacheApp IsNot Nothing
    End Function
    Public ReadOnly Property SysLogTbl() As Sys.CSysLogTbl
        Get
            Return New Sys.CSysLogTbl(Me)
        End Get
    End Property
    Public Function AddSysLog(ByVal eOpType As lbeLogOpType, ByVal sNote As String) As Boolean
        Return SysLogTbl.AddSysLog(eOpType, sNote)
    End Function

    ''' <summary>
    ''' Runs after the connection and the function list are in: the icons and the program's
    ''' service objects (TAppService, TAutoTask, created from the program's own classes).
    ''' </summary>
    Public Overridable Sub Init()
        If m_IconManager Is Nothing Then m_IconManager = New VIPCardIcons.IconManager()
        If m_AppService Is Nothing Then m_AppService = CType(CreateProgramObject("TAppService", Me), TAppServiceBase)
        If m_AutoTask Is Nothing Then m_AutoTask = CType(CreateProgramObject("TAutoTask", Me), TAutoTaskBase)
    End Sub

    ''' <summary>
    ''' Logs a worker of the tenant on: the account (WorkerNo) must exist and be enabled and the
    ''' password must match. On success the user, the group's rights, the licence switches, the
    ''' core parameters and the user's shop are loaded; otherwise Errors tells why.
    ''' </summary>
    Public Overridable Function Logon(ByVal nRegisterID As Integer, ByVal sUserKey As String, ByVal sPassword As String) As Boolean
        Errors.Clear()
        Dim oUserTbl As New CUserTbl(Me)
        Dim oUser As CUserTbl.CUserRecord = CType(oUserTbl.NewRecord(), CUserTbl.CUserRecord)
        oUser.FieldValue("RegisterID") = nRegisterID
        oUser.WorkerNo = Trim(sUserKey)
        If Not oUserTbl.LoadRecordByFields(oUser, "RegisterID", "WorkerNo") Then
            Errors.Add(ClassErrorID.errWrongUserKey, "Logon", "用户 " & sUserKey & " 不存在！")
            Return False
        End If
        If oUser.State <> lbeState.Enabled Then
            Errors.Add(ClassErrorID.errUserDisabled, "Logon", "用户 " & sUserKey & " 已停用！")
            Return False
        End If
        If oUser.Password <> If(sPassword, "") Then
            Errors.Add(ClassErrorID.errWrongPassword, "Logon", "密码错误！")
            Return False
        End If
        Return OnUserLoggedOn(nRegisterID, oUser)
    End Function

    ''' <summary>Makes the user the current one and loads what the session reads.</summary>
    Protected Function OnUserLoggedOn(ByVal nRegisterID As Integer, ByVal oUser As CUserTbl.CUserRecord) As Boolean
        m_RegisterID = nRegisterID
        m_CurrentUser = oUser
        m_ObjectManager = Nothing
        UR.SetUserRights(oUser.GetFuncDict())
        m_RegistryInfo = LoadRegistry(nRegisterID)
        m_CoreParameter.Refresh()
        Dim oShopTbl As New Sales.CShopTbl(Me)
        m_OpShop = CType(oShopTbl.NewRecord(), Sales.CShopTbl.CShopRecord)
        m_OpShop.ShopID = oUser.OpShopID
        oShopTbl.LoadRecordByFields(m_OpShop, "ShopID")
        Return True
    End Function

    ''' <summary>The registration row of the tenant, or Nothing.</summary>
    Public Function LoadRegistry(ByVal nRegisterID As Integer) As VIPServer.Registry.CRegistryTbl.CRegistryRecord
        Dim oTbl As New VIPServer.Registry.CRegistryTbl(Me)
        Dim oRec As VIPServer.Registry.CRegistryTbl.CRegistryRecord = CType(oTbl.NewRecord(), VIPServer.Registry.CRegistryTbl.CRegistryRecord)
        oRec.RegisterID = nRegisterID
        If Not oTbl.LoadRecordByFields(oRec, "RegisterID") Then Return Nothing
        Return oRec
    End Function
End Class
