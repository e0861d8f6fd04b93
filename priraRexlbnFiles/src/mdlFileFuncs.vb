''' <summary>
''' Pads or cuts text to a fixed width, creates every missing level of a folder path, and reduces a
''' path to its file name; the routines share no state and can be called in any order.
''' </summary>
Friend Module mdlFileFuncs
Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    
Public Function SameWidthText(ByVal sText As String, ByVal nWidth As Integer) As String
Dim I As Integer
Dim sSpace As String
    
    ' Longer text is cut to its first nWidth characters, so "abcdef" at width 4 gives "abcd".
    If Len(sText) > nWidth Then
        SameWidthText = Left(sText, nWidth)
        Exit Function
    ElseIf Len(sText) = nWidth Then
        SameWidthText = sText
        Exit Function
    End If

    sSpace = ""
    ' One space is added per missing character, so "ab" at width 5 gets three.
    For I = Len(sText) + 1 To nWidth
        sSpace = sSpace & " "
    Next
    SameWidthText = sText & sSpace
End Function

Public Sub CreateMultiLvlFolder(ByVal sFolder As String)
Dim arFolder() As String
Dim nloop As Integer
Dim sFolderWork As String
Dim nSkip As Integer
    
    ' Empty pieces from doubled or trailing backslashes are skipped below.
    arFolder = sFolder.Split("\"c)
    sFolderWork = ""
    ' Keep any leading backslashes so rooted and network share paths stay where they point.
    Do While sFolderWork.Length < sFolder.Length AndAlso sFolder.Chars(sFolderWork.Length) = "\"c
        sFolderWork = sFolderWork & "\"
    Loop
    ' The server and share levels of a network path already exist and cannot be made.
    If sFolderWork = "\\" Then nSkip = 2
    For nloop = 0 To arFolder.GetUpperBound(0)
        If Len(arFolder(nloop)) > 0 Then
            sFolderWork = sFolderWork & arFolder(nloop)
            If nSkip > 0 Then
                nSkip = nSkip - 1
            ElseIf Len(Dir(sFolderWork, FileAttribute.Directory)) < 1 Then
                MkDir(sFolderWork)
            End If
            sFolderWork = sFolderWork & "\"
        End If
    Next
    
End Sub

Public Function FileNoPath(ByVal sFileAndPath As String) As String
    FileNoPath = MdlFunctions.RightString(sFileAndPath, "\")
End Function

End Module
