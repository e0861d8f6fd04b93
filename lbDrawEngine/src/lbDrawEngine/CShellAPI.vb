' Opens a file with its associated program through the Windows shell. It holds a P/Invoke
' declaration of shell32's ShellExecute, the standard ShowWindow codes that call takes, and a
' helper that passes the "open" verb with a maximized window.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace lbDrawEngine
    Public Class CShellAPI
        <DllImport("shell32.dll", EntryPoint:="ShellExecute")> _
        Public Shared Function ShellExecute(ByVal hwnd As IntPtr, _
                      <MarshalAs(UnmanagedType.LPStr)> ByVal lpOperation As String, _
                      <MarshalAs(UnmanagedType.LPStr)> ByVal lpFile As String, _
                      <MarshalAs(UnmanagedType.LPStr)> ByVal lpParameters As String, _
                      <MarshalAs(UnmanagedType.LPStr)> ByVal lpDirectory As String, _
                      ByVal nShowCmd As Integer) As IntPtr
        End Function

        Public Const SW_HIDE = 0
        Public Const SW_SHOWNORMAL = 1
        Public Const SW_SHOWMINIMIZED = 2
        Public Const SW_SHOWMAXIMIZED = 3
        Public Const SW_MAXIMIZE = 3
        Public Const SW_SHOWNOACTIVATE = 4
        Public Const SW_SHOW = 5
        Public Const SW_MINIMIZE = 6
        Public Const SW_SHOWMINNOACTIVE = 7
        Public Const SW_SHOWNA = 8
        Public Const SW_RESTORE = 9

        Public Shared Sub OpenFile(ByVal sFileName As String)
            Try
                ' ShellExecute reports failure through its return value (32 or less). That value
                ' is discarded here, so the Catch only sees errors raised by the call itself, such
                ' as a missing DLL.
                ShellExecute(IntPtr.Zero, "open", sFileName, "", "", CShellAPI.SW_SHOWMAXIMIZED)
            Catch ex As Exception

            End Try
        End Sub

    End Class
End Namespace
