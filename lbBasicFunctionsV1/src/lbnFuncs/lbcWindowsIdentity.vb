Imports System.Security.Principal
Namespace lbnFuncs
Public Class lbcWindowsIdentity
    Public Shared Function CurrentLogonUser() As String
        Return System.Security.Principal.WindowsIdentity.GetCurrent().Name
    End Function
End Class
End Namespace
