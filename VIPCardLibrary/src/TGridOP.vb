Imports beldeLio
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Operations on the program's grids (beldeLio NetGrid).</summary>
Public Class TGridOP
    ''' <summary>Widens the named column so that the columns fill the grid's width.</summary>
    Public Shared Sub gExpandPointedColumnWidth(ByVal grd As NetGrid, ByVal sColumnName As String)
        Dim nIndex As Integer = grd.Columns.IndexOf(sColumnName)
        If nIndex < 0 Then Return
        Dim nUsed As Integer = 0
        For i As Integer = 0 To grd.Columns.Count - 1
            If i <> nIndex AndAlso grd.Columns(i).Visible Then nUsed += grd.Columns(i).Width
        Next
        Dim nRest As Integer = grd.ClientSize.Width - nUsed - 4
        If nRest > grd.Columns(nIndex).Width Then grd.Columns(nIndex).Width = nRest
    End Sub

    Public Shared Sub gSetColumnHAlign(ByVal oColumn As ExportedColumn, ByVal eAlign As beldeLio.Enums.HorizontalAlignment)
        oColumn.HorizontalAlignment = eAlign
    End Sub

    ''' <summary>Fills the grid, rebuilt, with the table's rows: those it holds, or else its stored ones.</summary>
    Public Shared Sub gFillGridFromTable(ByVal grd As NetGrid, ByVal oTable As TTableBase)
        oTable.FillGrid(grd, False)
    End Sub

    ''' <summary>Gives each grid column the text format of the table field of the same name (a number field's column holds numbers, a date field's dates).</summary>
    Public Shared Sub gFormatColumnsFormat(ByVal oFormatTable As TTableBase, ByVal grd As NetGrid)
        For i As Integer = 0 To grd.Columns.Count - 1
            Dim f As TField = Nothing
            If oFormatTable.Fields.TryGetValue(grd.Columns(i).Name, f) AndAlso f.TextFormat <> "" Then
                grd.Columns(i).TextFormat = f.TextFormat
                ' A number's format applies to the column's numbers (a text column formats its text as a string).
                If f.MyDataCategory = MyDataCategory.Money OrElse f.MyDataCategory = MyDataCategory.Numeric OrElse f.MyDataCategory = MyDataCategory.Integer Then grd.Columns(i).DataType = beldeLio.Enums.NetGridDataType.DTNumeric
                If f.MyDataCategory = MyDataCategory.Date OrElse f.MyDataCategory = MyDataCategory.DateTime Then grd.Columns(i).DataType = beldeLio.Enums.NetGridDataType.DTDateTime
            End If
        Next
    End Sub

    ''' <summary>Fills the grid, rebuilt, with the rows of the data table in the table's columns.</summary>
    Public Sub OnFillGrid(ByVal oTable As TTableBase, ByVal grd As NetGrid, ByVal dt As DataTable)
        oTable.FillGrid(grd, dt)
    End Sub

    ''' <summary>Saves the grid's visible columns and rows to an Excel file the user names; bOpenFile opens it afterwards.</summary>
    Public Sub ExportGridToExcel(ByVal grd As NetGrid, Optional ByVal bOpenFile As Boolean = False)
        Dim sFile As String
        Using dlg As New SaveFileDialog With {.Filter = "Excel 文件 (*.xls)|*.xls", .FileName = grd.GridID & ".xls"}
            If dlg.ShowDialog() <> DialogResult.OK Then Return
            sFile = dlg.FileName
        End Using
        WriteGridToExcel(grd, sFile)
        If bOpenFile Then
            Try
                Process.Start(sFile)
            Catch ex As Exception
                MsgBox("文件已保存：" & sFile, MsgBoxStyle.Information)
            End Try
        End If
    End Sub

    ''' <summary>One sheet: the column captions, then each row's shown texts (as the grid paints them, through its CellFormatting).</summary>
    Public Shared Sub WriteGridToExcel(ByVal grd As NetGrid, ByVal sFile As String)
        Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim sh As NPOI.SS.UserModel.ISheet = wb.CreateSheet("Sheet1")
        Dim oCols As New List(Of Integer)
        For i As Integer = 0 To grd.Columns.Count - 1
            If grd.Columns(i).Visible Then oCols.Add(i)
        Next
        Dim oHead As NPOI.SS.UserModel.IRow = sh.CreateRow(0)
        For j As Integer = 0 To oCols.Count - 1
            oHead.CreateCell(j).SetCellValue(grd.Columns(oCols(j)).Text)
        Next
        For r As Integer = 0 To grd.Rows.Count - 1
            Dim oRow As NPOI.SS.UserModel.IRow = sh.CreateRow(r + 1)
            For j As Integer = 0 To oCols.Count - 1
                oRow.CreateCell(j).SetCellValue(grd.CellFormatedText(r, oCols(j)))
            Next
        Next
        Using fs As New IO.FileStream(sFile, IO.FileMode.Create)
            wb.Write(fs)
        End Using
    End Sub

    ''' <summary>Copies row nRowIndex of the data table into the grid row, column by column name.</summary>
    Public Shared Sub gFillRowFromDataTbl(ByVal oRow As ExportedRow, ByVal dt As DataTable, ByVal nRowIndex As Integer)
        Dim grd As NetGrid = oRow.Grid
        For i As Integer = 0 To grd.Columns.Count - 1
            Dim sName As String = grd.Columns(i).Name
            If dt.Columns.Contains(sName) Then oRow(i).Value = dt.Rows(nRowIndex)(sName)
        Next
    End Sub
End Class
