Namespace lbDrawEngine
Public Class frmClassProperties
    Private m_bLoading As Boolean = False
    Private m_RptShapeBase As dorteVel.Shapes.RptShapeBase
    Dim m_PropertyChanged As Boolean = False
    Dim m_MethodChanged As Boolean = False
    ''' <summary>
    ''' This also checks the new-row placeholder.
    ''' </summary>
    Public Sub GrdCheckAll(ByVal grd As DataGridView, ByVal lCol As Integer, ByVal bCheck As Boolean)
        Dim i As Integer
        For i = 0 To grd.Rows.Count - 1
            grd.Rows(i).Cells(lCol).Value = bCheck
        Next
    End Sub
    Public Sub UpdateData(ByVal oShape As dorteVel.Shapes.RptShapeBase, ByVal bTrue As Boolean)
        m_RptShapeBase = oShape
        Dim oClass As dorteVel.Shapes.RptClass
        Dim oItem As dorteVel.Shapes.RptShapeBase = oShape
        ' The shape must be an RptClass, otherwise the cast throws.
        oClass = CType(oShape, dorteVel.Shapes.RptClass)
        If bTrue Then
            ' This keeps the radio and Visible Of All handlers from reacting while state is set in
            ' code.
            m_bLoading = True
            ManGrds(True)
            chkVisibleAll.Checked = True
            rdoProperty.Checked = True
            pLoadClassMembers(oClass, grdProperty, True)
            pLoadClassMembers(oClass, grdMethod, False)
            m_bLoading = False
        Else
            ' Both lists are rewritten inside a single Begin/EndUpdate pair.
            oShape.Root.BeginUpdate()
            If m_PropertyChanged Then
                pUpdateClassMembers(oClass, grdProperty, True)
            End If
            If m_MethodChanged Then
                pUpdateClassMembers(oClass, grdMethod, False)
            End If
            oShape.Root.EndUpdate(False)
        End If
        ' The flags are cleared after a load too, because filling the grids raises
        ' CellValueChanged and would otherwise mark both lists as changed.
        m_PropertyChanged = False
        m_MethodChanged = False
        oItem = Nothing
    End Sub
    Private Sub ManGrds(ByVal bProperty As Boolean)
        ' Both grids share one position, and only their visibility changes.
        grdMethod.Location = grdProperty.Location
        grdProperty.Visible = bProperty
        grdMethod.Visible = (bProperty = False)
    End Sub
    Private Sub pUpdateClassMembers(ByVal oClass As dorteVel.Shapes.RptClass, ByVal mygrd As DataGridView, ByVal bProperty As Boolean)
        Dim im As Integer
        Dim oRow As DataGridViewRow
        Dim oItem As dorteVel.Shapes.RptClassItem
        Dim arrItems As dorteVel.Shapes.RptListItems
        arrItems = CType(IIf(bProperty, oClass.ListA.ListItems, oClass.ListB.ListItems), dorteVel.Shapes.RptListItems)
        Dim varMethod As String
        ' The list is rebuilt from the grid, so the stored order follows the grid's current sort
        ' order, and rows with Delete checked are simply left out.
        arrItems.Clear()
        ' Stop one row short because the last grid row is the uncommitted new-row placeholder. For
        ' example, three members plus the placeholder give four rows, and indices 0 to 2 are
        ' saved.
        For im = 0 To mygrd.Rows.Count - 2
            oRow = mygrd.Rows(im)
            ' Column 4 is the Delete check box. Only unchecked rows are written back.
            If oRow.Cells(4).Value = False Then
                oItem = New dorteVel.Shapes.RptClassItem()
                oItem.VarOrMethod = CType(IIf(bProperty, dorteVel.Shapes.NetRptVarOrMethod.IsVar, dorteVel.Shapes.NetRptVarOrMethod.IsMethold), Byte)
                varMethod = CStr(oRow.Tag)
                ' The row Tag holds the member's VarMethodType. A row the user added has no Tag,
                ' so it is saved as public.
                oItem.VarMethodType = CType(IIf(Len(varMethod) < 1, dorteVel.Shapes.NetRptVarMethodType.IsPublic, CType(varMethod, Byte)), Byte)
                ' Visible is stored as a byte, 1 or 0.
                oItem.Visible = CType(IIf(oRow.Cells(1).Value = True, 1, 0), Byte)
                oItem.Name = NZZ(oRow.Cells(2).Value)
                oItem.Text = NZZ(oRow.Cells(3).Value)
                arrItems.Add(oItem)
            End If
        Next
    End Sub
    Private Sub pLoadClassMembers(ByVal oClass As dorteVel.Shapes.RptClass, ByVal mygrd As DataGridView, ByVal bProperty As Boolean)
        With mygrd
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .RowHeadersVisible = False
            .ReadOnly = False
            .Columns(0).Width = 40
            .Columns(1).Width = 50
            .Columns(2).Width = 150
            .Columns(4).Width = 50
            ' The Description column takes whatever width is left after the fixed columns and a
            ' 70-pixel margin. At the designed width that is 577 - 290 - 70 = 217, plus
            ' RowHeadersWidth.
            .Columns(3).Width = .Width - .Columns(0).Width - .Columns(1).Width - .Columns(2).Width - .Columns(4).Width - 70 + mygrd.RowHeadersWidth
        End With
        Dim arr(4) As Object
        Dim nIndex As Integer
        mygrd.Rows.Clear()
        nIndex = 0
        If bProperty Then
            ' The Tag stays empty until the first load, so the RowsAdded handlers do nothing
            ' before then.
            mygrd.Tag = "Property"
            Dim arrItems As dorteVel.Shapes.RptListItems
            arrItems = oClass.ListA.ListItems()
            Dim oItem As dorteVel.Shapes.RptClassItem
            Dim i As Integer
            For i = 0 To arrItems.UBound
                oItem = CType(arrItems.Item(i), dorteVel.Shapes.RptClassItem)
                arr(0) = oItem.GetIcon()
                arr(1) = IIf(oItem.Visible > 0, True, False) 'Show
                arr(2) = oItem.Name
                arr(3) = oItem.Text
                nIndex = mygrd.Rows.Add(arr)
                mygrd.Rows(nIndex).Tag = oItem.VarMethodType
            Next
            ' The last row is the new-row placeholder. Giving it the property icon means a row the
            ' user starts typing in already shows it.
            mygrd.Rows(mygrd.Rows.Count - 1).Cells(0).Value = dorteVel.Shapes.RptClass.PublicIconV
            arrItems = Nothing
        Else
            mygrd.Tag = "Method"
            Dim arrItems As dorteVel.Shapes.RptListItems
            arrItems = oClass.ListB.ListItems()
            Dim oItem As dorteVel.Shapes.RptClassItem
            Dim i As Integer
            For i = 0 To arrItems.UBound Step 1
                oItem = CType(arrItems.Item(i), dorteVel.Shapes.RptClassItem)
                arr(0) = oItem.GetIcon()
                arr(1) = IIf(oItem.Visible > 0, True, False) 'Show
                arr(2) = oItem.Name
                arr(3) = oItem.Text
                nIndex = mygrd.Rows.Add(arr)
                mygrd.Rows(nIndex).Tag = oItem.VarMethodType
            Next
            mygrd.Rows(mygrd.Rows.Count - 1).Cells(0).Value = dorteVel.Shapes.RptClass.PublicIcon
            arrItems = Nothing
        End If
        ' Rows the user adds start out visible.
        mygrd.Rows(mygrd.Rows.Count - 1).Cells(1).Value = True
    End Sub

    Private Sub rdoMethod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMethod.CheckedChanged
        If m_RptShapeBase Is Nothing Then Exit Sub
        If Not m_bLoading Then
            If rdoMethod.Checked Then
                ManGrds(False)
            End If
        End If
    End Sub
    Public Sub New(ByVal oShape As dorteVel.Shapes.RptShapeBase)
        Me.m_RptShapeBase = oShape
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' This has to come after InitializeComponent because it fills the grids.
        Me.UpdateData(Me.m_RptShapeBase, True)
        grdProperty.ContextMenuStrip = Me.ContextMenuStrip1
        grdMethod.ContextMenuStrip = Me.ContextMenuStrip1
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub rdoProperty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoProperty.CheckedChanged
        If m_RptShapeBase Is Nothing Then Exit Sub
        If Not m_bLoading Then
            If rdoProperty.Checked Then
                ManGrds(True)
            End If
        End If
    End Sub

    Private Sub grdMethod_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdMethod.CellValueChanged
        m_MethodChanged = True
    End Sub

    Private Sub grdProperty_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdProperty.CellValueChanged
        m_PropertyChanged = True
    End Sub

    Private Sub grdMethod_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdMethod.RowsAdded
        ' This fills in the icon and the Visible check on whichever row is now last, which is the
        ' new-row placeholder.
        If Len(grdMethod.Tag) > 0 Then
            grdMethod.Rows(grdMethod.Rows.Count - 1).Cells(0).Value = dorteVel.Shapes.RptClass.PublicIcon
            grdMethod.Rows(grdMethod.Rows.Count - 1).Cells(1).Value = True
        End If
    End Sub
    Private Sub grdProperty_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdProperty.RowsAdded
        If Len(grdProperty.Tag) > 0 Then
            grdProperty.Rows(grdProperty.Rows.Count - 1).Cells(0).Value = dorteVel.Shapes.RptClass.PublicIconV
            grdProperty.Rows(grdProperty.Rows.Count - 1).Cells(1).Value = True
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        UpdateData(m_RptShapeBase, False)
        ' Reloading always selects Property, so the Method selection is saved here and restored
        ' afterwards, outside the loading flag.
        Dim bMethod As Boolean = rdoMethod.Checked
        UpdateData(m_RptShapeBase, True)
        If bMethod Then
            rdoMethod.Checked = True
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UpdateData(m_RptShapeBase, False)
        Me.Close()
    End Sub

    Private Sub chkVisibleAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisibleAll.CheckedChanged
        ' Without this guard, setting the check box during a load would overwrite every row's
        ' Visible value.
        If m_bLoading Then Exit Sub
        If rdoProperty.Checked Then
            Me.GrdCheckAll(grdProperty, 1, chkVisibleAll.Checked)
        Else
            Me.GrdCheckAll(grdMethod, 1, chkVisibleAll.Checked)
        End If
    End Sub

    Private Sub cmdUpdateFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateFrom.Click
        Dim dlg As New frmClassUpdateFrom(m_RptShapeBase)
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Reloading from the shape discards any grid edits that have not been applied.
            UpdateData(m_RptShapeBase, True)
        End If
        dlg.Dispose()
    End Sub

    Private Sub grdProperty_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdProperty.CellContentClick

    End Sub

    ''' <summary>
    ''' Sorting counts as a change because the save writes members in grid order.
    ''' </summary>
    Private Sub grdProperty_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProperty.Sorted
        m_PropertyChanged = True
    End Sub

    Private Sub grdMethod_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMethod.Sorted
        m_MethodChanged = True
    End Sub

    Private Sub miEditText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEditText.Click
        Dim grow As DataGridViewRow = Nothing
        If rdoProperty.Checked Then
            grow = grdProperty.CurrentRow
        Else
            grow = grdMethod.CurrentRow
        End If
        If grow Is Nothing Then Exit Sub
        ' Column 3 holds the description.
        Dim dlg As New frmEditText(CStr(grow.Cells(3).Value))
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            grow.Cells(3).Value = dlg.EditingText
        End If
        dlg.Dispose()
    End Sub
End Class
End Namespace
