Imports System.Security.Principal
Namespace lbnFuncs
Public Class lbcWindowsIdentity
    Public Shared Function CurrentLogonUser() As String
        Dim objIdentity As  _
        System.Security.Principal.WindowsIdentity
        objIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
        Return objIdentity.Name
    End Function
End Class
End Namespace
