''' <summary>
''' An ini file (ServerInfo.ini, MySetting.ini beside the program): [section] key=value lines,
''' read and written as UTF-8 text. A missing file or key reads as the default.
''' </summary>
Public Class CIni
    Private m_FileName As String

    Public Sub New(ByVal sFileName As String)
        m_FileName = sFileName
    End Sub

    Public ReadOnly Property FileName() As String
        Get
            Return m_FileName
        End Get
    End Property

    ''' <summary>The path with a trailing backslash.</summary>
    Public Shared Function SafePath(ByVal sPath As String) As String
        Return lbBasicFunctions_V1.lbnFuncs.lbcIO.SafePath(sPath)
    End Function

    Public Function ReadValue(ByVal sSection As String, ByVal sKey As String, Optional ByVal sDefault As String = "") As String
        Dim lines As List(Of String) = ReadLines()
        Dim nKey As Integer = FindKey(lines, sSection, sKey)
        If nKey < 0 Then Return sDefault
        Return lines(nKey).Substring(lines(nKey).IndexOf("="c) + 1).Trim()
    End Function

    Public Sub WriteValue(ByVal sSection As String, ByVal sKey As String, ByVal oValue As Object)
        Dim lines As List(Of String) = ReadLines()
        Dim sLine As String = sKey & "=" & CStr(oValue)
        Dim nKey As Integer = FindKey(lines, sSection, sKey)
        If nKey >= 0 Then
            lines(nKey) = sLine
        Else
            Dim nSection As Integer = FindSection(lines, sSection)
            If nSection < 0 Then
                lines.Add("[" & sSection & "]")
                lines.Add(sLine)
            Else
                Dim nEnd As Integer = nSection + 1
                Do While nEnd < lines.Count AndAlso Not lines(nEnd).TrimStart().StartsWith("[")
                    nEnd += 1
                Loop
                lines.Insert(nEnd, sLine)
            End If
        End If
        IO.File.WriteAllLines(m_FileName, lines.ToArray(), New Text.UTF8Encoding(False))
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not IO.File.Exists(m_FileName) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(m_FileName, Text.Encoding.UTF8))
    End Function

    Private Shared Function FindSection(ByVal lines As List(Of String), ByVal sSection As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If String.Equals(lines(i).Trim(), "[" & sSection & "]", StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Shared Function FindKey(ByVal lines As List(Of String), ByVal sSection As String, ByVal sKey As String) As Integer
        Dim i As Integer = FindSection(lines, sSection)
        If i < 0 Then Return -1
        For i = i + 1 To lines.Count - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("[") Then Exit For
            Dim n As Integer = s.IndexOf("="c)
            If n > 0 AndAlso String.Equals(s.Substring(0, n).Trim(), sKey, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function
End Class
