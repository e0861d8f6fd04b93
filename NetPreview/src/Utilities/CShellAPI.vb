' Declares the shell32 ShellExecute function and the standard show-window codes, and wraps them in
' OpenFile. OpenFile asks the shell to open a file with whatever program is registered for that
' file type.
Option Strict Off
Option Explicit On 

Namespace Utilities

    ''' <summary>
    ''' Summary description for CShellAPI.
    ''' </summary>
    Public Class CShellAPI
        ''' <summary>
        ''' Auto lets the runtime bind to the ANSI or Unicode export of ShellExecute to suit the
        ''' platform's string type.
        ''' </summary>
        Declare Auto Function ShellExecute Lib "shell32.dll" Alias "ShellExecute" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr

        ' ShellExecute 函数 SW_ 参数字符串 
        Public Const SW_HIDE As Integer = 0
        Public Const SW_SHOWNORMAL As Integer = 1
        Public Const SW_SHOWMINIMIZED As Integer = 2
        Public Const SW_SHOWMAXIMIZED As Integer = 3
        Public Const SW_MAXIMIZE As Integer = 3
        Public Const SW_SHOWNOACTIVATE As Integer = 4
        Public Const SW_SHOW As Integer = 5
        Public Const SW_MINIMIZE As Integer = 6
        Public Const SW_SHOWMINNOACTIVE As Integer = 7
        Public Const SW_SHOWNA As Integer = 8
        Public Const SW_RESTORE As Integer = 9

        ''' <summary>
        ''' Uses the "open" verb with no owner window, parameters or working directory, and shows
        ''' the program maximized.
        ''' </summary>
        Public Shared Sub OpenFile(ByVal sFileName As String)
            ShellExecute(0, "open", sFileName, "", "", SW_SHOWMAXIMIZED)
        End Sub

    End Class

End Namespace
