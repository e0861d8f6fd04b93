Public Class Form1

End Class

Module Module1

    ''' <summary>
    ''' The error message repeats this file name literally, so change both together.
    ''' </summary>
    Public Const C_AppFile As String = "VIPCardForms.exe"

    Public Sub Main()
        ExecApp()
    End Sub

    '执行应用程序
    Public Sub ExecApp()
        Dim sFile As String
        '构造带有文件路径的可执行文件名
        '例如"X:\AppName.exe"
        sFile = GetExeFileName() '真正的路径
        'Verify whether the file exists. If it
        '存在就执行，不存在不执行。
        If System.IO.File.Exists(sFile) Then
            ' Wait is False, so this returns at once without waiting for the program to exit.
            Shell(AddQ(sFile), AppWinStyle.NormalFocus, False)
        Else
            MsgBox("主执行文件VIPCardForms.exe不存在！", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    '返回主执行文件VIPCardForms.exe的真正的路径文字
    Public Function GetExeFileName() As String
        'StartupPath返回的是exe文件所在的路径，最后没有分隔符，由平台的路径拼接补上
        Dim sCurPath As String
        sCurPath = Application.StartupPath '得到当前路径
        Return System.IO.Path.Combine(sCurPath, C_AppFile)
    End Function

    '确保路径有\字符作为后缀
    Public Function SafePath(ByVal sPath As String) As String
        If Len(sPath) > 0 Then
            If Right(sPath, 1) = "\" Then
                Return sPath
            Else
                Return sPath & "\"
            End If
        Else
            ' An empty path gives "", leaving the bare file name, which File.Exists resolves
            ' against the current directory.
            Return ""
        End If
    End Function

    '加引号用于处理有空格的路径
    Public Function AddQ(ByVal sText As String) As String
        Return """" & sText & """"
    End Function

End Module
