Imports System.Security.Principal
Namespace lbnFuncs
Public Class lbcLogon
    Public Shared Function LBGetNetUser() As String
        ' Get the user info from windows logon

        LBGetNetUser = WindowsIdentity.GetCurrent.Name
        LBGetNetUser = Replace(LBGetNetUser, "\", "_")
    End Function

End Class
End Namespace
