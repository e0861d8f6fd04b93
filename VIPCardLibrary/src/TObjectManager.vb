''' <summary>Settings objects of the tenant (g_App.ObjectManager).</summary>
Partial Public Class TObjectManager
    Private ReadOnly m_App As TVIPCardApplicationLib

    Public Sub New(ByVal oApp As TVIPCardApplicationLib)
        m_App = oApp
    End Sub

    ''' <summary>How the database is backed up (core parameters, group BackupSetup).</summary>
    Public ReadOnly Property BackupSetupRecord() As CBackupSetup
        Get
            Return New CBackupSetup(m_App.CoreParameter)
        End Get
    End Property

    Public Class CBackupSetup
        Private ReadOnly m_Params As Sys.CCoreParameter
        Friend Sub New(ByVal oParams As Sys.CCoreParameter)
            m_Params = oParams
        End Sub
        ''' <summary>Above 0: the program backs the database up by itself once a day.</summary>
        Public ReadOnly Property AutoRunFlag() As Integer
            Get
                Return CInt(Val(m_Params.GetValue("BackupSetup", "AutoRunFlag")))
            End Get
        End Property
    End Class
End Class
