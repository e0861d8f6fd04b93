Imports System.Collections.Generic
Imports System.IO
Imports System.Text

Namespace Global.LIB.Lib
    ''' <summary>
    ''' A settings file of [section] headers and key=value lines, read and written as Windows'
    ''' profile functions do: names match without regard to case, a missing file or key reads as the
    ''' default, and writing creates the file, section or key as needed. Text is in the system code page.
    ''' </summary>
    Public Class CIni
        Private m_FileName As String

        Public Sub New(ByVal sFileName As String)
            m_FileName = sFileName
        End Sub

        ''' <summary>The folder path with "\" at its end.</summary>
        Public Shared Function SafePath(ByVal sPath As String) As String
            Return lbBasicFunctions_V1.lbnFuncs.lbcIO.SafePath(sPath)
        End Function

        Public Function ReadValue(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String) As String
            Dim arrLines As List(Of String) = pReadLines()
            Dim i As Integer = pFindKey(arrLines, sSection, sKey)
            If i < 0 Then Return sDefault
            Return arrLines(i).Substring(arrLines(i).IndexOf("="c) + 1).Trim()
        End Function

        Public Sub WriteValue(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String)
            Dim arrLines As List(Of String) = pReadLines()
            Dim sLine As String = sKey & "=" & sValue
            Dim i As Integer = pFindKey(arrLines, sSection, sKey)
            If i >= 0 Then
                arrLines(i) = sLine
            Else
                i = pFindSection(arrLines, sSection)
                If i < 0 Then
                    arrLines.Add("[" & sSection & "]")
                    arrLines.Add(sLine)
                Else
                    ' After the section's last non-blank line.
                    Dim iLast As Integer = i
                    For j As Integer = i + 1 To arrLines.Count - 1
                        If pSectionName(arrLines(j)) IsNot Nothing Then Exit For
                        If arrLines(j).Trim().Length > 0 Then iLast = j
                    Next
                    arrLines.Insert(iLast + 1, sLine)
                End If
            End If
            File.WriteAllLines(m_FileName, arrLines.ToArray(), Encoding.Default)
        End Sub

        Private Function pReadLines() As List(Of String)
            If Not File.Exists(m_FileName) Then Return New List(Of String)
            Return New List(Of String)(File.ReadAllLines(m_FileName, Encoding.Default))
        End Function

        Private Shared Function pSectionName(ByVal sLine As String) As String
            sLine = sLine.Trim()
            If sLine.StartsWith("[") AndAlso sLine.EndsWith("]") Then Return sLine.Substring(1, sLine.Length - 2).Trim()
            Return Nothing
        End Function

        Private Shared Function pFindSection(ByVal arrLines As List(Of String), ByVal sSection As String) As Integer
            For i As Integer = 0 To arrLines.Count - 1
                If String.Equals(pSectionName(arrLines(i)), sSection.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Private Shared Function pFindKey(ByVal arrLines As List(Of String), ByVal sSection As String, ByVal sKey As String) As Integer
            Dim i As Integer = pFindSection(arrLines, sSection)
            If i < 0 Then Return -1
            For j As Integer = i + 1 To arrLines.Count - 1
                If pSectionName(arrLines(j)) IsNot Nothing Then Exit For
                Dim iPos As Integer = arrLines(j).IndexOf("="c)
                If iPos > 0 AndAlso String.Equals(arrLines(j).Substring(0, iPos).Trim(), sKey.Trim(), StringComparison.OrdinalIgnoreCase) Then Return j
            Next
            Return -1
        End Function
    End Class
End Namespace
