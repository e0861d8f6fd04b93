' Exports report pages as plain text, one line per grid row, with cells placed by padding them
' with spaces. OpenFileForWrite opens the file and computes column start positions; until it
' succeeds, writing returns False. Each page is rebuilt from the current page's events before it
' is written, and FinishPageEvent adds a blank line after it.
Imports NetPreview.lbnReport

Namespace lbnOutput
''' <summary>
''' Chuyển dạng text
''' </summary>
Public Class lbcToTextFile
    Inherits lbcOutputBase

    Private m_TextWriter As IO.TextWriter

    Public Sub New(ByVal oReportDrawer As lbcReportDrawer, ByVal sFile As String)
        MyBase.New(oReportDrawer)
        MyBase.FileName = sFile
    End Sub

    Public Overrides Function OpenFileForWrite() As Boolean
        If Len(m_FileName) < 1 Then
            m_TextWriter = Nothing
            Return False
        End If
        Try
            ' A StreamWriter on a path creates or overwrites the file. Any failure leaves the
            ' writer Nothing, so later calls return False.
            m_TextWriter = New IO.StreamWriter(m_FileName)
            CalcStartX()
            Return True
        Catch ex As Exception
            m_TextWriter = Nothing
            Return False
        End Try
    End Function

    Public Overrides Sub CloseFile(ByVal bOpenFileAfterClosed As Boolean)
        If Not m_TextWriter Is Nothing Then
            m_TextWriter.Flush()
            m_TextWriter.Close()
        End If
    End Sub

    Public Overrides Function WritePageToFile(nPageIndex As Integer) As Boolean
        If m_TextWriter Is Nothing Then Return False
        Dim i As Integer
        Dim j As Integer

        Clear()
        AddPageEvents()
        Try
            For i = 0 To Count() - 1
                ' GetSeperateRows gives the number of blank lines matching the vertical gap above
                ' this row, and it is 0 for the first row.
                For j = 1 To GetSeperateRows(i)
                    m_TextWriter.WriteLine("")
                Next
                m_TextWriter.WriteLine(Item(i).GetTextLine(Me))
                j = Item(i).Row
            Next
            ' Flushing after every page puts each finished page into the file before the next page
            ' is processed.
            m_TextWriter.Flush()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Overrides Function FinishPageEvent() As Boolean
        If m_TextWriter Is Nothing Then Return False
        m_TextWriter.WriteLine("")
        Return True
    End Function
End Class
End Namespace
