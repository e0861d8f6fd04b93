Imports NPOI.SS.UserModel

Namespace lbnOutput
    ''' <summary>
    ''' One worksheet written through NPOI: cells are set by 1-based row and column, and the
    ''' workbook is saved to FileName in the chosen format when the file is closed.
    ''' </summary>
    Public Class CExcelBase
        Private m_FileName As String
        Private m_Workbook As IWorkbook
        Private m_Sheet As ISheet

        Public Sub New(ByVal sFileName As String, ByVal eFileFormat As lbeExcelFileFormat)
            m_FileName = sFileName
            Select Case eFileFormat
                Case lbeExcelFileFormat.Excel97_2003
                    m_Workbook = New NPOI.HSSF.UserModel.HSSFWorkbook()
                Case lbeExcelFileFormat.Excel2007MacroEnabled
                    m_Workbook = New NPOI.XSSF.UserModel.XSSFWorkbook(NPOI.XSSF.UserModel.XSSFWorkbookType.XLSM)
                Case Else
                    m_Workbook = New NPOI.XSSF.UserModel.XSSFWorkbook()
            End Select
            m_Sheet = m_Workbook.CreateSheet("Sheet1")
        End Sub

        Public Property CellText(ByVal nRow As Integer, ByVal nCol As Integer) As String
            Get
                Dim oRow As IRow = m_Sheet.GetRow(nRow - 1)
                If oRow Is Nothing Then Return ""
                Dim oCell As ICell = oRow.GetCell(nCol - 1)
                If oCell Is Nothing Then Return ""
                Return oCell.ToString()
            End Get
            Set(ByVal value As String)
                Dim oRow As IRow = m_Sheet.GetRow(nRow - 1)
                If oRow Is Nothing Then oRow = m_Sheet.CreateRow(nRow - 1)
                oRow.CreateCell(nCol - 1).SetCellValue(value)
            End Set
        End Property

        ''' <summary>
        ''' With bSave the workbook is written to the file (an existing file is replaced).
        ''' </summary>
        Public Sub CloseFile(ByVal bSave As Boolean)
            If bSave Then
                Using fs As New IO.FileStream(m_FileName, IO.FileMode.Create, IO.FileAccess.Write)
                    m_Workbook.Write(fs)
                End Using
            End If
            m_Workbook.Close()
        End Sub
    End Class
End Namespace
