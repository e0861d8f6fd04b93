' Exports report pages into a spreadsheet through CExcelBase, with one spreadsheet row per output
' line and one column per grid column. OpenFileForWrite must run first: it creates the workbook
' and computes column start positions, and until it does, WritePageToFile and FinishPageEvent
' return False. Pages are stacked vertically, and m_CurPageStartRow carries the next free row from
' one page to the next.
Imports NetPreview.lbnReport

Namespace lbnOutput

Public Class lbcToExcelFile
    Inherits lbcOutputBase

    Private m_Excel As CExcelBase
    Public FileFormat As lbeExcelFileFormat = lbeExcelFileFormat.Excel2007NoMacro
    Private m_CurrentRow As Integer = 1
    Private m_CurPageStartRow As Integer = 1

    Public Sub New(ByVal oReportDrawer As lbcReportDrawer, ByVal sFile As String)
        MyBase.New(oReportDrawer)
        MyBase.FileName = sFile
    End Sub

    Public Overrides Function OpenFileForWrite() As Boolean
        If Len(m_FileName) < 1 Then Return False
        m_Excel = New CExcelBase(m_FileName, FileFormat)
        CalcStartX()
        Return True
    End Function

    Public Overrides Sub CloseFile(ByVal bOpenFileAfterClosed As Boolean)
        If Not m_Excel Is Nothing Then
            m_Excel.CloseFile(True)
            m_Excel = Nothing
        End If
    End Sub

    Public Overrides Function WritePageToFile(nPageIndex As Integer) As Boolean
        If m_Excel Is Nothing Then Return False
        Dim i As Integer
        Dim j As Integer
        Dim nRow As Integer
        Dim nCol As Integer

        nRow = 0
        nCol = 0

        Clear()
        AddPageEvents()
        Try
            nRow = m_CurPageStartRow
            For i = 0 To Count() - 1
                ' Each line moves down one row plus its vertical gap. For example, with a start of
                ' 1, a first line with no gap goes to row 2, and a following line with one blank
                ' row above it goes to row 4.
                nRow = nRow + GetSeperateRows(i) + 1
                For j = 0 To Item(i).Count() - 1
                    nCol = Item(i).Item(j).Col + 1
                    ' The cell's raw Text is written here, not the space-padded text used for text
                    ' export.
                    m_Excel.CellText(nRow, nCol) = Item(i).Item(j).RptCell.Text
                Next
                m_CurrentRow = nRow
            Next
            ' The next page begins below the last row written; FinishPageEvent then adds one more
            ' row as a separator.
            m_CurPageStartRow = m_CurrentRow + 1
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Overrides Function FinishPageEvent() As Boolean
        If m_Excel Is Nothing Then Return False
        m_CurPageStartRow = m_CurPageStartRow + 1
        Return True
    End Function
End Class

End Namespace
