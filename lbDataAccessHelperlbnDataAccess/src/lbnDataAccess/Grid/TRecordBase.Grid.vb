Imports beldeLio
Imports beldeLio.lbnCommon

Partial Public Class TRecordBase
    ''' <summary>The grid row the record was read from (GetValuesFromGridRow) or written to.</summary>
    Public Property RelatedGridRow As ExportedRow

    ''' <summary>Takes the values of the row's cells named like the fields; bGetDetail then reads the row by its key.</summary>
    Public Overridable Function GetValuesFromGridRow(ByVal row As ExportedRow, Optional ByVal bGetDetail As Boolean = False) As Boolean
        RelatedGridRow = row
        If row Is Nothing Then Return False
        Dim grd As NetGrid = row.Grid
        For i As Integer = 0 To Fields.UBound
            Dim f As TField = Fields(i)
            If TTableBase.GridColumnIndex(grd, f.Name) >= 0 Then
                Dim v As Object = row(f.Name).Value
                Dim tf As TField = Table.Fields(f.Name)
                If tf.HasComboBoxFillItems AndAlso TypeOf v Is String AndAlso Not IsNumeric(v) Then v = tf.ComboBoxFillItems.GetKey(CStr(v))
                f.SetDbValue(v)
                f.OldValue = f.Value
            End If
        Next
        If bGetDetail Then Return GetDetail()
        Return True
    End Function
    ''' <summary>
    ''' Writes the values into the row's cells named like the fields. Combo fields keep their keys:
    ''' the forms' CellFormatting handlers show the items' texts, or else the grid does through the
    ''' table's field with the items, which is its column's Tag (NetGrid.OnCellFormatting).
    ''' </summary>
    Public Overridable Sub SetValuesToGridRow(ByVal row As ExportedRow)
        RelatedGridRow = row
        If row Is Nothing Then Return
        Dim grd As NetGrid = row.Grid
        For i As Integer = 0 To Fields.UBound
            Dim f As TField = Fields(i)
            If TTableBase.GridColumnIndex(grd, f.Name) >= 0 Then
                row(f.Name).Value = f.Value
                Dim tf As TField = Table.Fields(f.Name)
                grd.Columns(f.Name).ColumnInfo.Tag = If(tf.HasComboBoxFillItems(True), tf, Nothing)
            End If
        Next
    End Sub
    Public Sub UpdateGridRowValues(ByVal row As ExportedRow)
        SetValuesToGridRow(row)
    End Sub
End Class
