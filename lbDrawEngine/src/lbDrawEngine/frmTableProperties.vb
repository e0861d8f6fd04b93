' Edits the item list of a report list or table shape in a grid and writes the edits back to that
' shape. UpdateData with True fills grdTable from the shape's items, and with False rebuilds those
' items from the grid, but only when a cell has changed since the last call. Any grid cell edit
' sets m_Changed, and every UpdateData call clears it. m_bLoading keeps the select-all checkbox
' from overwriting the grid's visibility column during a load. Apply and OK both write back to the
' shape stored at construction, and OK then closes the form.
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine
Public Class frmTableProperties
    Dim m_bLoading As Boolean = False
    Dim m_RptShapeBase As RptShapeBase
    Dim m_Changed As Boolean = False


    ''' <summary>
    ''' Sets column lCol of every row, including the last one, to bCheck.
    ''' </summary>
    Public Sub GrdCheckAll(ByVal grd As DataGridView, ByVal lCol As Integer, ByVal bCheck As Boolean)
        Dim ii As Integer
        For ii = 0 To grd.Rows.Count - 1
            grd.Rows(ii).Cells(lCol).Value = bCheck
        Next
    End Sub


    Public Sub UpdateData(ByVal oShape As RptShapeBase, ByVal bTrue As Boolean)
        m_RptShapeBase = oShape '200913
        With oShape '200913
            Dim oListItems As RptListItems
            oListItems = Nothing
            ' List shapes are matched by Type2, while table shapes are matched by type and use the
            ' items of their Rows.
            If oShape.Type2 = NetRptShapeType.IsList Then
                oListItems = CType(oShape, RptList).ListItems
            ElseIf TypeOf oShape Is RptTable Then
                oListItems = CType(oShape, RptTable).Rows.ListItems
            End If
            If bTrue Then
                m_bLoading = True
                ' Setting this checkbox raises its change event, which m_bLoading makes return at
                ' once.
                Me.chkVisibleAll.Checked = True
                pLoadMembers(oListItems, grdTable)
                m_bLoading = False
            Else
                If m_Changed Then
                    ' The rebuild is wrapped in BeginUpdate and EndUpdate on the shape's root.
                    oShape.Root.BeginUpdate()
                    pUpdateMembers(oListItems, grdTable, True)
                    oShape.Root.EndUpdate(True)
                    If oShape.Type2 = NetRptShapeType.IsList Then
                        CType(oShape, RptList).ListItems.VisibleItemsChanged = True
                    End If
                End If
            End If
            m_Changed = False
        End With

    End Sub

    Private Sub pUpdateMembers(ByVal oListItems As RptListItems, ByVal mygrd As DataGridView, ByVal bProperty As Boolean)
        Dim mykey As String
        Dim oTableItem As RptTableItem
        Dim i As Integer, oRow As DataGridViewRow
        ' The item list is cleared and refilled from the grid, so row order becomes item order.
        oListItems.Clear()
        ' Stops at Count - 2, so the grid's last row is never written back.
        For i = 0 To mygrd.Rows.Count - 2
            oRow = mygrd.Rows(i)
            ' Rows with column 4 set to True are left out of the rebuilt list.
            If oRow.Cells(4).Value = False Then
                oTableItem = New RptTableItem()
                mykey = oRow.Tag
                ' The row Tag holds the field type saved by pLoadMembers; an empty tag gives
                ' IsNormal, and otherwise the tag is converted to a byte.
                oTableItem.FieldType = IIf(Len(mykey) < 1, NetRptFieldType.IsNormal, CByte(mykey)) '200907
                ' The checkbox is stored as 1 or 0.
                oTableItem.Visible = IIf(oRow.Cells(1).Value = True, 1, 0)
                oTableItem.Name = NZZ(oRow.Cells(2).Value)
                oTableItem.Text = NZZ(oRow.Cells(3).Value)
                oListItems.Add(oTableItem)
            End If
        Next
    End Sub


    Private Sub pLoadMembers(ByVal oListItems As RptListItems, ByVal mygrd As DataGridView)
        Dim k As Integer, idx As Integer
        Dim oTableItem As RptTableItem
        With mygrd
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .RowHeadersVisible = False
            .ReadOnly = False
            .Columns(0).Width = 40
            .Columns(1).Width = 50
            .Columns(2).Width = 150
            .Columns(4).Width = 50
            ' Column 3 takes the remaining width: for a 400-pixel grid with a row header width of
            ' 41, it is 400-40-50-150-50-70+41 = 81.
            .Columns(3).Width = .Width - .Columns(0).Width - .Columns(1).Width - .Columns(2).Width - .Columns(4).Width - 70 + mygrd.RowHeadersWidth
        End With

        Dim myitem(4) As Object
        mygrd.Rows.Clear()
        idx = 0
        ' A non-empty grid Tag enables the RowsAdded handler.
        mygrd.Tag = "Table" '200907.table
        With oListItems
            For k = 0 To .UBound
                oTableItem = oListItems(k)
                myitem(0) = oTableItem.GetIcon()
                myitem(1) = IIf(oTableItem.Visible > 0, True, False)
                myitem(2) = oTableItem.Name
                myitem(3) = oTableItem.Text
                idx = mygrd.Rows.Add(myitem)
                ' Keeps each item's FieldType on its row, so pUpdateMembers can restore it.
                mygrd.Rows(idx).Tag = oTableItem.FieldType '200907
            Next
            ' Marks the last row, the one the write-back loop skips, with the field icon and a
            ' checked visible cell.
            mygrd.Rows(mygrd.Rows.Count - 1).Cells(0).Value = RptTable.FieldIcon '200907
        End With
        mygrd.Rows(mygrd.Rows.Count - 1).Cells(1).Value = True

    End Sub

    Public Sub New(ByVal oShape As RptShapeBase) '200913

        m_RptShapeBase = oShape '200913

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        UpdateData(m_RptShapeBase, True)
    End Sub

    Private Sub grdProperty_CellValueChanged(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTable.CellValueChanged
        m_Changed = True
    End Sub

    Private Sub grdTable_RowsAdded(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdTable.RowsAdded
        ' Rows added after the first load get the field icon and start visible.
        If Len(grdTable.Tag) > 0 Then
            grdTable.Rows(grdTable.Rows.Count - 1).Cells(0).Value = RptTable.FieldIcon
            grdTable.Rows(grdTable.Rows.Count - 1).Cells(1).Value = True
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Close()
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        UpdateData(m_RptShapeBase, False)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UpdateData(m_RptShapeBase, False)
        Close()
    End Sub

    Private Sub chkVisibleAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisibleAll.CheckedChanged
        ' Ignores the checkbox change made while UpdateData is loading.
        If m_bLoading Then Exit Sub
        GrdCheckAll(grdTable, 1, chkVisibleAll.Checked)
    End Sub


End Class
End Namespace
