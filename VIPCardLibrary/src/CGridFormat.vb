Imports beldeLio
Imports beldeLio.Enums

''' <summary>
''' The common set-up the forms give their grids (beldeLio NetGrid).
''' </summary>
Public Class CGridFormat
    ''' <summary>A list grid: whole rows selected, no empty row for adding, no row dragging, the columns' captions in the header.</summary>
    Public Shared Sub InitNetGrid(ByVal grd As NetGrid)
        grd.AllowUserToAddRows = False
        grd.AllowUserToDragRow = False
        grd.SelectionManager.SelectionMode = NetGridSelectionMode.FullRowSelect
        grd.ColumnHeaders.CaptionType = ColumnCaptionType.NormalCaption
    End Sub

    Public Shared Sub SetGridReadOnly(ByVal grd As NetGrid)
        InitNetGrid(grd)
        grd.ReadOnly = True
    End Sub

    ''' <summary>
    ''' A filled list grid's leading check box column Selected (选择), which the lists' row actions
    ''' read: the one column the user may tick, every other column read-only.
    ''' </summary>
    Public Shared Sub AddSelectedColumn(ByVal grd As NetGrid)
        grd.ReadOnly = False
        For c As Integer = 0 To grd.Columns.Count - 1
            grd.Columns(c).ReadOnly = True
        Next
        Dim oColumn As lbnCommon.ExportedColumn = grd.Columns.Insert("Selected", 0)
        oColumn.Text = "选择"
        oColumn.ColumnType = NetGridColumnType.CheckBox
        oColumn.Width = CInt(grd.Columns.DefaultColumnWidth / 2)
    End Sub

    ''' <summary>
    ''' Sets every row of the check box columns to bChecked: the first column's when
    ''' bNotFirstColumn is False, the other check box columns' when it is True.
    ''' </summary>
    Public Shared Sub CheckColumn(ByVal grd As NetGrid, ByVal bNotFirstColumn As Boolean, ByVal bChecked As Boolean)
        grd.BeginUpdate()
        For c As Integer = 0 To grd.Columns.Count - 1
            If grd.Columns(c).ColumnType = NetGridColumnType.CheckBox AndAlso (c <> 0) = bNotFirstColumn Then
                For r As Integer = 0 To grd.Rows.Count - 1
                    grd.Cells(r, c).Value = bChecked
                Next
            End If
        Next
        grd.EndUpdate(True)
    End Sub
End Class
