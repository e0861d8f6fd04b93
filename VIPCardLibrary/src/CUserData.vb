''' <summary>Settings of the user on this computer (g_App.UserData), kept in MySetting.ini [UserData].</summary>
Public Class CUserData
    Private ReadOnly m_Ini As CSettingIni

    ''' <summary>The input device (card reader, scanner) whose keys are not taken as typing; "" for none.</summary>
    Public StopInputDeviceName As String

    Public Sub New(ByVal oIni As CSettingIni)
        m_Ini = oIni
        StopInputDeviceName = m_Ini.ReadValue("UserData", "StopInputDeviceName")
    End Sub

    Public Sub SaveToFile()
        m_Ini.WriteValue("UserData", "StopInputDeviceName", StopInputDeviceName)
    End Sub
End Class

''' <summary>Checks of the current user's group (g_App.AppFuncs).</summary>
Public Class CAppFuncs
    Private ReadOnly m_App As TVIPCardApplicationLib

    Public Sub New(ByVal oApp As TVIPCardApplicationLib)
        m_App = oApp
    End Sub

    ''' <summary>The user's group may not type card numbers by hand (only a reader may enter them).</summary>
    Public Function IsStopInputCardNoManually() As Boolean
        If m_App.CurrentUser Is Nothing Then Return False
        Return m_App.CurrentUser.CurrentGroup.IntValue("StopInputCardNoManually") <> 0
    End Function
End Class
