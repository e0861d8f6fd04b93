''' <summary>
''' Declares the ANSI shell32 ShellExecute entry point, which lbcIO.OpenFile calls to open files.
''' </summary>
Module mdlMain
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
End Module
