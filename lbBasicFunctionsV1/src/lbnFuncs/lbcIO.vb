Namespace lbnFuncs
Public Class lbcIO

    Public Shared Function SafePath(ByVal sPath As String) As String
        'name:      SafePath
        ' inputs:   1.sPath(string): a folder/path name
        ' outputs:  [SafePath](string): safe folder path with \ at the end.
        Dim rtPath As String
        rtPath = ""
        ' Empty or Nothing input gives "", not a lone "\" that would mean the root of the current
        ' drive.
        If Len(sPath) > 0 Then
            If Right(sPath, 1) = "\" Then
                rtPath = sPath
            Else
                rtPath = sPath & "\"
            End If
        End If
        SafePath = rtPath
    End Function

    Public Shared Sub CreateMultiLvlFolder(ByVal sFolder As String)
        ' Create a multiple level folder inside current directory
        ' inputs:
        '       +sFloder: folder path, for example: Events\2007\April\Meeting
        'outputs: NA
        Dim i As Integer
        Dim sTempn As String
        Dim arrDirn() As String
        Dim nSkip As Integer

        arrDirn = sFolder.Split("\")
        sTempn = ""
        ' Keep any leading backslashes so rooted and network share paths stay where they point.
        Do While sTempn.Length < sFolder.Length AndAlso sFolder.Chars(sTempn.Length) = "\"c
            sTempn = sTempn & "\"
        Loop
        ' The server and share levels of a network path already exist and cannot be made.
        If sTempn = "\\" Then nSkip = 2
        For i = 0 To arrDirn.GetUpperBound(0)
            If Len(arrDirn(i)) > 0 Then
                sTempn = sTempn & arrDirn(i)
                ' Each level is created only when Dir finds nothing, so existing parents are kept;
                ' a relative path resolves against the current directory.
                If nSkip > 0 Then
                    nSkip = nSkip - 1
                ElseIf Len(Dir(sTempn, vbDirectory)) < 1 Then
                    MkDir(sTempn)
                End If
                sTempn = sTempn & "\"
            End If
        Next
    End Sub

    Public Shared Sub OpenFile(ByVal sFile As String)
        Call ShellExecute(0, "open", sFile, "", "", 1)
    End Sub

End Class
End Namespace
