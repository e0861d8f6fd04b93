' Runs auto-task backup and restore for the forms layer as zip archives, supported only when the
' database provider is Firebird. For any other provider both operations return False without doing
' anything.
Imports lbDataAccessHelper.lbnDB
Imports VIPCardLibrary.Consts
Imports VIPCardLibrary

''' <summary>
''' Auto Task In Forms Application Layer
''' </summary>
''' <remarks></remarks>
Public Class TAutoTask
    Inherits VIPCardLibrary.TAutoTaskBase

    Public Sub New(ByVal oApp As TCommonApplicationLib)
        MyBase.New(oApp)
    End Sub


    Public Overrides Function OnMakeZipBackup(ByVal sSourDBFile As String, ByVal sDestZipFile As String) As Boolean
        ' The DirectCast to lbcDB_Firebird is reached only after the provider type confirms
        ' Firebird.
        If (App.DB.ProviderType = lbeProviderType.ptFirebird) Then
            Dim oDB As lbcDB_Firebird
            oDB = DirectCast(App.DB, lbcDB_Firebird)
            Return oDB.MakeZipBackup(sSourDBFile, sDestZipFile)
        End If
        Return False
    End Function

    Public Overrides Function OnRestoreZipBackup(ByVal sSourZipFile As String, ByVal sDestDBPath As String, ByVal sDestDBFile As String) As Boolean
        If (App.DB.ProviderType = lbeProviderType.ptFirebird) Then
            Dim oDB As lbcDB_Firebird
            oDB = DirectCast(App.DB, lbcDB_Firebird)
            ' The archive is restored into the given destination path and file name.
            Return oDB.RestoreZipBackup(sSourZipFile, sDestDBPath, sDestDBFile)
        End If
        Return False
    End Function
End Class
