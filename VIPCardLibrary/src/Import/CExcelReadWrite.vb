Imports lbDataAccessHelper.lbnDataAccess
Imports NPOI.SS.UserModel

Namespace lbnImport
    ''' <summary>Reads the cells of the first sheet of an Excel file (.xls or .xlsx, through NPOI).</summary>
    Public Class CExcelReadWrite
        Private ReadOnly m_ReadOnly As Boolean
        Private m_Workbook As IWorkbook
        Private m_Sheet As ISheet
        Private ReadOnly m_Formatter As New DataFormatter()

        ''' <summary>bReadOnly: the file is read while other programs may keep it open.</summary>
        Public Sub New(ByVal bReadOnly As Boolean)
            m_ReadOnly = bReadOnly
        End Sub

        ''' <summary>Opens the file and its first sheet; False when it cannot be read.</summary>
        Public Function OpenExcelFile(ByVal sFileName As String) As Boolean
            CloaseExcelFile()
            Using fs As New IO.FileStream(sFileName, IO.FileMode.Open, IO.FileAccess.Read, If(m_ReadOnly, IO.FileShare.ReadWrite, IO.FileShare.Read))
                m_Workbook = WorkbookFactory.Create(fs)
            End Using
            If m_Workbook.NumberOfSheets = 0 Then Return False
            m_Sheet = m_Workbook.GetSheetAt(0)
            Return True
        End Function

        ''' <summary>The shown text of a cell (row and column from 1); "" for an empty cell.</summary>
        Public Function CellText(ByVal nRow As Integer, ByVal nCol As Integer) As String
            If m_Sheet Is Nothing Then Return ""
            Dim r As IRow = m_Sheet.GetRow(nRow - 1)
            If r Is Nothing Then Return ""
            Dim c As ICell = r.GetCell(nCol - 1)
            If c Is Nothing Then Return ""
            Return Trim(m_Formatter.FormatCellValue(c))
        End Function

        ''' <summary>The number of the last column used in the row (0 for none).</summary>
        Public Function ColumnCount(ByVal nRow As Integer) As Integer
            If m_Sheet Is Nothing Then Return 0
            Dim r As IRow = m_Sheet.GetRow(nRow - 1)
            Return If(r Is Nothing, 0, Math.Max(0, CInt(r.LastCellNum)))
        End Function

        Public Sub CloaseExcelFile()
            If m_Workbook IsNot Nothing Then m_Workbook.Close()
            m_Workbook = Nothing
            m_Sheet = Nothing
        End Sub
    End Class

    ''' <summary>A column of the sheet and the table field it fills.</summary>
    Public Class CExcelColumn
        Public ReadOnly ColIndex As Integer
        Public ReadOnly ReleatedField As TField
        Public Sub New(ByVal nColIndex As Integer, ByVal oField As TField)
            ColIndex = nColIndex
            ReleatedField = oField
        End Sub
    End Class

    ''' <summary>
    ''' Finds the sheet's columns: among its first three rows the one whose cells name the most
    ''' fields of the table (by caption or column name) is the header; data rows follow it.
    ''' </summary>
    Public Class CExcelColumnReader
        Public Const C_HeaderRows As Integer = 3
        Private ReadOnly m_Table As TVIPCardTable
        Private ReadOnly m_Excel As CExcelReadWrite
        Private m_Columns As New List(Of CExcelColumn)

        Public Sub New(ByVal oTable As TVIPCardTable, ByVal oExcel As CExcelReadWrite)
            m_Table = oTable
            m_Excel = oExcel
        End Sub

        Public ReadOnly Property Table() As TVIPCardTable
            Get
                Return m_Table
            End Get
        End Property

        Public ReadOnly Property ExcelColumnList() As List(Of CExcelColumn)
            Get
                Return m_Columns
            End Get
        End Property

        Public Sub ReadColumns()
            m_Columns = New List(Of CExcelColumn)
            For nRow As Integer = 1 To C_HeaderRows
                Dim l As New List(Of CExcelColumn)
                For nCol As Integer = 1 To m_Excel.ColumnCount(nRow)
                    Dim f As TField = FindField(m_Excel.CellText(nRow, nCol))
                    If f IsNot Nothing Then l.Add(New CExcelColumn(nCol, f))
                Next
                If l.Count > m_Columns.Count Then m_Columns = l
            Next
        End Sub

        Private Function FindField(ByVal sHeader As String) As TField
            If sHeader = "" Then Return Nothing
            For i As Integer = 0 To m_Table.Fields.UBound
                Dim f As TField = m_Table.Fields(i)
                If f.IsKey AndAlso f.MyDataCategory = MyDataCategory.Identity Then Continue For
                If String.Equals(f.Text, sHeader, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(f.Name, sHeader, StringComparison.OrdinalIgnoreCase) Then Return f
            Next
            Return Nothing
        End Function
    End Class
End Namespace
