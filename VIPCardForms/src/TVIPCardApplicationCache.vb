''' <summary>
''' Opens a local Firebird database for the cache: the constructor creates the Firebird access
''' object, ConnectToServer builds the database file path and connects it, and DB returns that same
''' object.
''' </summary>
Public Class TVIPCardApplicationCache
    Inherits VIPCardLibrary.TVIPCardApplicationCacheLib
    Protected m_DB As lbDataAccessHelper.lbnDB.lbcDBBase
    Public Sub New(ByVal oSourceApp As TVIPCardApplication)
        MyBase.New(oSourceApp)
        m_DB = New lbcDB_Firebird()
    End Sub
    Public Overrides Function ConnectToServer(ByVal sServerIP As String) As Boolean
        Dim sDBFileName As String = "VIPCARDMANAGER.FDB" 'File name only
        Dim sFullDBFileName As String
        Dim sFolder As String = SafePath(AppPath) & "DB\"
        sFullDBFileName = sFolder & sDBFileName
        ' A name containing a backslash is treated as a full path; the fixed bare name here takes
        ' the Else branch, giving AppPath plus DB\VIPCARDMANAGER.FDB.
        If InStr(sDBFileName, "\", CompareMethod.Text) > 0 Then
            sFullDBFileName = sDBFileName
        Else
            sFullDBFileName = sFolder & sDBFileName
        End If
        ' The user and password come from shared TVersionInfo fields.
        m_DB.GenConnectString(sFullDBFileName, VIPCardLibrary.TVersionInfo.gFirebirdUser, VIPCardLibrary.TVersionInfo.gFirebirdPwd)
        Return m_DB.Connect()
    End Function

    Public Overrides ReadOnly Property DB() As lbDataAccessHelper.lbnDB.lbcDBBase
        Get
            Return m_DB
        End Get
    End Property

    Public Overrides Sub Init()
    End Sub

    Public Overrides Sub InstallCacheApp()
    End Sub
End Class
