Imports lbDataAccessHelper.lbnDB

''' <summary>
''' A local cache database beside the main one (g_App.CacheApp), for clients that must work on a
''' copy; 013's TVIPCardApplicationCache gives the connection.
''' </summary>
Public MustInherit Class TVIPCardApplicationCacheLib
    Private m_SourceApp As TVIPCardApplicationLib

    Private m_TableCacheManager As Cache.CTableCacheManager

    Public Sub New(ByVal oSourceApp As TVIPCardApplicationLib)
        m_SourceApp = oSourceApp
        m_TableCacheManager = New Cache.CTableCacheManager(Me)
    End Sub

    Public ReadOnly Property TableCacheManager() As Cache.CTableCacheManager
        Get
            Return m_TableCacheManager
        End Get
    End Property

    Public ReadOnly Property SourceApp() As TVIPCardApplicationLib
        Get
            Return m_SourceApp
        End Get
    End Property

    Public ReadOnly Property AppPath() As String
        Get
            Return m_SourceApp.AppPath
        End Get
    End Property

    Public MustOverride ReadOnly Property DB() As lbcDBBase
    Public MustOverride Function ConnectToServer(ByVal sServerIP As String) As Boolean
    Public MustOverride Sub Init()
    Public MustOverride Sub InstallCacheApp()
End Class
