' Edits how the columns or rows of an RptTblLayoutPanel are sized, either as an absolute size
' (Normal) or as a percentage. cboShows picks the collection: index 0 is columns and index 1 is
' rows. FillLV lists each member's mode and size, and selecting an entry loads its settings into
' the radio buttons and numeric boxes. OK and Apply write those settings to every selected entry
' through UpdateData(True). Apply then has the panel refresh and rebuilds the list with the same
' selection. A Tag of "1" on cboShows marks a programmatic refill, during which the combo's change
' handler does nothing.
Imports lbDrawEngine.dorteVel.Shapes.FormControls

Namespace lbDrawEngine
Public Class frmColumnRowStyles
    ''' <summary>
    ''' Panel whose Columns and Rows collections are read and written. It is assigned in the
    ''' constructor before InitializeComponent, so it is set before any handler can run.
    ''' </summary>
    Private m_Parent As RptTblLayoutPanel

    ''' <summary>
    ''' With bTrue set, writes the editor values to the selected columns or rows. Otherwise it
    ''' rebuilds the list and reselects the same positions.
    ''' </summary>
    Private Sub UpdateData(ByVal bTrue As Boolean)
        Dim lvItem As ListViewItem
        Dim lItem As Integer
        Dim lScan As Integer
        Dim oCol As TblLayoutPanelColumn
        Dim oRow As TblLayoutPanelRow
        Dim oArgs As TblRowHeightChangedArgs
        Dim oArgsCols As TblColumnWidthChangedArgs
        Dim iItemCt As Integer
        Dim iScan As Integer
        Dim iItem As Integer
        Dim iItemList As List(Of Integer)

        If bTrue Then
            'Each list item is either a Column or a Row
            Select Case cboShows.SelectedIndex
                Case 0
                    If lv.SelectedItems.Count > 0 Then
                        For lScan = 0 To lv.SelectedItems.Count - 1
                            lvItem = lv.SelectedItems(lScan)
                            lItem = lv.Items.IndexOf(lvItem)
                            oCol = m_Parent.Columns(lItem)
                            If rdoAbsolute.Checked Then
                                ' Normal stores the absolute size from txtAbsolute; Percent stores
                                ' txtPercent. Every selected entry receives the same value.
                                oCol.SetData(Enums.NetRptCalcValOption.Normal, CSng(txtAbsolute.Value))
                            Else
                                oCol.SetData(Enums.NetRptCalcValOption.Percent, CSng(txtPercent.Value))
                            End If

                            If lScan = 0 Then oArgsCols = New TblColumnWidthChangedArgs(m_Parent, lItem, oCol.Width)
                        Next
                        ' Rebalancing runs once, after every selected column has been set, so it
                        ' sees all the new values together.
                        m_Parent.Columns.AdjustColumnsPercent()
                        m_Parent.Columns.AdjustColumnsNormalWidth()
                    End If

                Case 1
                    If lv.SelectedItems.Count > 0 Then
                        For lScan = 0 To lv.SelectedItems.Count - 1
                            lvItem = lv.SelectedItems(lScan)
                            lItem = lv.Items.IndexOf(lvItem)
                            oRow = m_Parent.Rows(lItem)
                            If rdoAbsolute.Checked Then
                                oRow.SetData(Enums.NetRptCalcValOption.Normal, CSng(txtAbsolute.Value))
                            Else
                                oRow.SetData(Enums.NetRptCalcValOption.Percent, CSng(txtPercent.Value))
                            End If

                            If lScan = 0 Then
                                ' The row-height event is raised once, for the first selected row
                                ' only, with that row's new height.
                                oArgs = New TblRowHeightChangedArgs(m_Parent, lItem, oRow.Height)
                                m_Parent.OnTableRowHeightChanged(oArgs)
                            End If
                        Next
                        m_Parent.Rows.AdjustRowsPercent()
                        m_Parent.Rows.AdjustRowsWidth()
                    End If
            End Select

        Else
            'Refill the list and restore the selection
            cboShows.Tag = "1"
            ' Positions are captured before FillLV clears the list, because clearing discards the
            ' selection.
            iItemList = GetSelectedItemList()
            FillLV()
            cboShows.Tag = ""

            iItemCt = lv.Items.Count
            For iScan = 0 To iItemList.Count - 1
                iItem = iItemList(iScan)
                ' Stored positions beyond the rebuilt list are dropped. For example, position 3 is
                ' skipped when only three items (0 to 2) exist.
                If iItem >= 0 AndAlso iItem < iItemCt Then
                    lv.Items(iItem).Selected = True
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Applies the values, then closes with OK. Cancel writes nothing, but changes already made
    ''' through Apply stay in place.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        UpdateData(True)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New(ByVal oParent As RptTblLayoutPanel)

        m_Parent = oParent
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The Tag guard stops the SelectedIndex assignment below from triggering a fill.
        ' UpdateData(False) then fills the list once, with nothing selected.
        cboShows.Tag = "1"
        With cboShows.Items
            .Clear()
            .Add("Columns")
            .Add("Rows")
            cboShows.SelectedIndex = 0
        End With
        UpdateData(False)
        cboShows.Tag = ""
    End Sub

    Private Sub cboShows_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboShows.SelectedIndexChanged
        ' Suppressed while the constructor sets up the combo.
        If cboShows.Tag <> "1" Then
            FillLV()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the list from index 0 to UBound of the chosen collection, so each list position
    ''' equals the collection index. UpdateData and lv_SelectedIndexChanged both rely on this. It
    ''' also caps txtAbsolute: panel width minus 20 for columns, height minus 10 for rows. A
    ''' 500-wide panel gives a column maximum of 480.
    ''' </summary>
    Private Sub FillLV()
        Dim lvItem As ListViewItem
        Dim oCol As TblLayoutPanelColumn
        Dim lScan As Integer
        Dim oRow As TblLayoutPanelRow

        lv.Items.Clear()
        Select Case cboShows.SelectedIndex
            Case 0
                txtAbsolute.Maximum = CDec(m_Parent.Width - 20)
                With m_Parent.Columns
                    For lScan = 0 To .UBound
                        oCol = .Item(lScan)
                        ' Labels are 1-based: index 0 appears as "Column1".
                        lvItem = lv.Items.Add("Column" & CStr(lScan + 1))
                        lvItem.SubItems.Add(IIf(oCol.CalcValOption = Enums.NetRptCalcValOption.Normal, "Normal", "Percent"))
                        ' Percent entries show two decimals, so 33.333 appears as "33.33%". Normal
                        ' entries show the raw width.
                        lvItem.SubItems.Add(IIf(oCol.CalcValOption = Enums.NetRptCalcValOption.Normal, CStr(oCol.Width), Format(oCol.Percent, "0.00") & "%"))
                    Next
                End With
            Case 1
                txtAbsolute.Maximum = CDec(m_Parent.Height - 10)

                With m_Parent.Rows
                    For lScan = 0 To .UBound
                        oRow = .Item(lScan)
                        lvItem = lv.Items.Add("Row" & CStr(lScan + 1))
                        lvItem.SubItems.Add(IIf(oRow.CalcValOption = Enums.NetRptCalcValOption.Normal, "Normal", "Percent"))
                        lvItem.SubItems.Add(IIf(oRow.CalcValOption = Enums.NetRptCalcValOption.Normal, CStr(oRow.Height), Format(oRow.Percent, "0.00") & "%"))
                    Next
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Returns the list positions of the selected items, in SelectedItems order. The list is empty
    ''' when nothing is selected.
    ''' </summary>
    Private Function GetSelectedItemList() As List(Of Integer)
        Dim lvItem As ListViewItem
        Dim lItem As Integer
        Dim lScan As Integer
        Dim oList As New Generic.List(Of Integer)

        If lv.SelectedItems.Count > 0 Then
            For lScan = 0 To lv.SelectedItems.Count - 1
                lvItem = lv.SelectedItems(lScan)
                lItem = lv.Items.IndexOf(lvItem)
                oList.Add(lItem)
            Next
        End If
        Return oList
    End Function
    ''' <summary>
    ''' Loads the first selected entry's mode and value into the editors. Other selected entries are
    ''' ignored here, but UpdateData later writes to all of them.
    ''' </summary>
    Private Sub lv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv.SelectedIndexChanged
        Dim lvItem As ListViewItem
        Dim lItem As Integer
        Dim bAbsolute As Boolean
        Dim bPercent As Boolean
        Dim oCol As TblLayoutPanelColumn
        Dim oRow As TblLayoutPanelRow

        ' A Tag of "1" on the list view skips the reload entirely.
        If lv.Tag = "1" Then Exit Sub

        If cboShows.SelectedIndex = 0 Then 'If not then nothing needs to happen
            If lv.SelectedItems.Count > 0 Then
                lvItem = lv.SelectedItems(0)
                lItem = lv.Items.IndexOf(lvItem)
                oCol = m_Parent.Columns(lItem)
                bAbsolute = (oCol.CalcValOption = Enums.NetRptCalcValOption.Normal)
                rdoAbsolute.Checked = bAbsolute
                txtAbsolute.Enabled = bAbsolute
                ' The size is clamped to txtAbsolute.Maximum because a NumericUpDown rejects
                ' values above its maximum. A 600-wide column in a 500-wide panel shows 480. The
                ' box for the inactive mode is set to 0.
                txtAbsolute.Value = CDec(IIf(bAbsolute, Math.Min(CDec(oCol.Width), txtAbsolute.Maximum), 0))

                rdoPercent.Checked = Not (bAbsolute)
                txtPercent.Enabled = Not (bAbsolute)
                txtPercent.Value = CDec(IIf(bAbsolute = False, oCol.Percent, 0))
                oCol = Nothing
            End If

        ElseIf cboShows.SelectedIndex = 1 Then 'If not then nothing needs to happen
            If lv.SelectedItems.Count > 0 Then
                lvItem = lv.SelectedItems(0)
                lItem = lv.Items.IndexOf(lvItem)
                oRow = m_Parent.Rows(lItem)
                bAbsolute = (oRow.CalcValOption = Enums.NetRptCalcValOption.Normal)
                rdoAbsolute.Checked = bAbsolute
                txtAbsolute.Enabled = bAbsolute
                ' Same clamp as for columns, against the height-based maximum set in FillLV.
                txtAbsolute.Value = CDec(IIf(bAbsolute, Math.Min(CDec(oRow.Height), txtAbsolute.Maximum), 0))

                rdoPercent.Checked = Not (bAbsolute)
                txtPercent.Enabled = Not (bAbsolute)
                txtPercent.Value = CDec(IIf(bAbsolute = False, oRow.Percent, 0))
                oRow = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each radio button enables only its own numeric box, so only the value of the chosen mode can
    ''' be edited.
    ''' </summary>
    Private Sub rdoAbsolute_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAbsolute.CheckedChanged
        txtAbsolute.Enabled = rdoAbsolute.Checked

    End Sub

    Private Sub rdoPercent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPercent.CheckedChanged
        txtPercent.Enabled = rdoPercent.Checked
    End Sub

    ''' <summary>
    ''' Writes the values, lets the panel recalculate, then rebuilds the list. The list then shows
    ''' sizes after the panel's percent and width adjustments, with the selection kept.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        UpdateData(True)
        m_Parent.RefreshMe()
        UpdateData(False)
    End Sub
End Class
End Namespace
