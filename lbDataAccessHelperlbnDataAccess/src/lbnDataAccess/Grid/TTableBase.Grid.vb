Imports beldeLio
Imports beldeLio.lbnCommon

''' <summary>An enquiry that a CtlDataNavigate pages through into a grid.</summary>
Public Interface IEnquiryNavigate
    Inherits IEnquiry
    Sub FillGrid(ByVal grd As NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
End Interface

Partial Public Class TTableBase
    Implements IEnquiryNavigate

    Public Property RelatedNetGrid As NetGrid

    Private Sub IEnquiryNavigate_FillGrid(ByVal grd As NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer) Implements IEnquiryNavigate.FillGrid
        FillGrid(grd, nStartRow, nEndRow)
    End Sub

    Friend Shared Function GridColumnIndex(ByVal grd As NetGrid, ByVal sName As String) As Integer
        Try
            Return grd.Columns.IndexOf(sName)
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>One grid column per field (named by the field, the field's text as its header, numeric for a number field); fields not shown get hidden columns.</summary>
    Public Sub EnsureGridColumns(ByVal grd As NetGrid)
        grd.ColumnHeaders.CaptionType = beldeLio.Enums.ColumnCaptionType.NormalCaption
        For i As Integer = 0 To Fields.UBound
            Dim f As TField = Fields(i)
            If GridColumnIndex(grd, f.Name) < 0 Then
                Dim c As ExportedColumn = grd.Columns.Add(f.Name, f.Text, 90)
                If Not f.ShowInGrid OrElse f.Hidden Then c.Visible = False
                ' A number field's column holds numbers (its format then formats the number, not the text).
                If f.MyDataCategory = MyDataCategory.Money OrElse f.MyDataCategory = MyDataCategory.Numeric OrElse f.MyDataCategory = MyDataCategory.Integer Then c.DataType = beldeLio.Enums.NetGridDataType.DTNumeric
            End If
        Next
    End Sub
    ''' <summary>Rows nStartRow..nEndRow (1-based; 0, 0: all) of the current enquiry, replacing the grid's rows.</summary>
    Public Overridable Sub FillGrid(ByVal grd As NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
        FillGridRows(grd, GetDataTable(nStartRow, nEndRow))
    End Sub
    ''' <summary>The rows of t (CreateDataTable: none) into the grid, rebuilt from the fields as by FillGrid(grd, bReload).</summary>
    Public Overridable Sub FillGrid(ByVal grd As NetGrid, ByVal t As DataTable)
        grd.Columns.Clear()
        FillGridRows(grd, t)
    End Sub
    Private Sub FillGridRows(ByVal grd As NetGrid, ByVal t As DataTable)
        RelatedNetGrid = grd
        EnsureGridColumns(grd)
        grd.Rows.Clear()
        If t Is Nothing Then Return
        For Each dr As DataRow In t.Rows
            Dim r As TRecordBase = NewRecord(lbeRecordState.rsModified)
            r.GetValuesFromDataRow(dr)
            r.SetValuesToGridRow(grd.Rows.Add())
        Next
    End Sub
    ''' <summary>
    ''' The table's rows into the grid, rebuilt from the fields (callers add their button columns after):
    ''' the records held in Rows, or, when it holds none, the rows the current filter selects in the
    ''' database. bReload (list refreshes, a master's detail grids) drops the records held first.
    ''' </summary>
    Public Overridable Sub FillGrid(ByVal grd As NetGrid, ByVal bReload As Boolean)
        grd.Columns.Clear()
        If bReload Then Rows.Clear()
        If Rows.Count = 0 Then FillGrid(grd, 0, 0) : Return
        RelatedNetGrid = grd
        EnsureGridColumns(grd)
        grd.Rows.Clear()
        For i As Integer = 0 To Rows.UBound
            Rows(i).SetValuesToGridRow(grd.Rows.Add())
        Next
    End Sub
    ''' <summary>The table's rows into the grid (see FillGrid(grd, bReload)), read again from the database.</summary>
    Public Sub FillGrid(ByVal grd As NetGrid)
        FillGrid(grd, True)
    End Sub
    ''' <summary>Rows from the grid's rows (those not empty); bAppend keeps the records it has.</summary>
    Public Overridable Sub LoadFromGrid(ByVal grd As NetGrid, ByVal bAppend As Boolean, ByVal eState As lbeRecordState)
        If Not bAppend Then Rows.Clear()
        For i As Integer = 0 To grd.Rows.Count - 1
            Dim row As ExportedRow = grd.Rows(i)
            If row.IsEmpty(False) Then Continue For
            Dim r As TRecordBase = NewRecord(eState)
            r.GetValuesFromGridRow(row, False)
            Rows.AddObject(r)
        Next
    End Sub
End Class
