Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDB
Imports VIPCardLibrary.VIPServer.Registry

Partial Public Class TVIPCardApplication
    ''' <summary>The database object exists from the start, so its settings (DisplayErrorMsgBox) can be made before connecting.</summary>
    Public Sub New()
        MyBase.New()
        DB = CreateDB(If(TVersionInfo.gDatabaseType = lbeDBEngine.Firebird, lbeProviderType.Firebird, lbeProviderType.PT_MSSQL), "", "", TVersionInfo.gFirebirdUser, TVersionInfo.gFirebirdPwd)
    End Sub

    ''' <summary>
    ''' Connects to the client database of a registration (the upgrade tool): by the connection
    ''' string the client wrote, otherwise the registration's database on the server of oSvrApp;
    ''' then the registration is this application's tenant. A failure goes to Errors.
    ''' </summary>
    Public Function ConnectByRegistry(ByVal oSvrApp As TCommonApplicationLib, ByVal oRegistryRecord As CRegistryTbl.CRegistryRecord, ByVal sConnectionString As String) As Boolean
        Errors.Clear()
        If DB Is Nothing Then
            Errors.Add(ClassErrorID.errNoDBProvider, "ConnectByRegistry", "没有数据库访问组件！")
            Return False
        End If
        If Trim(sConnectionString) <> "" Then
            DB.ConnectString = sConnectionString
        Else
            DB.GenConnectString(oSvrApp.DB.ConnectInfo.ServerName, TVersionInfo.gFirebirdUser, TVersionInfo.gFirebirdPwd, oRegistryRecord.RegDatabase)
        End If
        If Not DB.Connect() Then
            Errors.Add(ClassErrorID.errConnectFailed, "ConnectByRegistry", "不能连接到注册号 " & oRegistryRecord.RegisterID & " 的数据库！")
            Return False
        End If
        m_RegisterID = oRegistryRecord.RegisterID
        m_RegistryInfo = LoadRegistry(m_RegisterID)
        Return True
    End Function
End Class
