Partial Public Class CFileManager
    ''' <summary>The upgrade tool's folder (AutoUpgrade under the program folder), where its instruction file goes.</summary>
    Public ReadOnly Property AutoUpgradePath() As String
        Get
            Return m_AppPath & "AutoUpgrade\"
        End Get
    End Property

    Public ReadOnly Property AutoUpgradeExeFile() As String
        Get
            Return AutoUpgradePath & "VIPCardAutoUpgradeEx.exe"
        End Get
    End Property
End Class
