' Handles the member-grade form's rule grids and the editors around them. New management-fee rows
' are built from the editor controls into grd5, and the delete button column removes rows from
' grd2 to grd5. A description column for grd3 to grd5 is rendered by loading each row into a
' reusable record. The deduction time picker is reshaped by deduction type, validity-period
' editors are toggled, and products are resolved either by search dialog or by typed code. Edits
' only raise DataChanged flags; the actual save happens through m_MemberGradeOp when the user
' confirms while leaving a header row.
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.Sales
Partial Public Class frmMemberGrade
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region "btnAdd_E"
    Private Sub btnAdd_E_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd_E.Click
        Dim Record As CMemberManagementFeeTbl.CMemberManagementFeeRecord

        ' The new record is created in the rsAdded state, filled from the fee editor controls, and
        ' then written into a freshly added grd5 row. BeginUpdate/EndUpdate keep the grid from
        ' repainting in between.
        Record = m_MemberGradeTbl.MemberManagementFeeTbl.NewRecord(LbeRecordState.rsAdded)
        Record.GetValuesFromControls()
        With grd5
            .BeginUpdate()
            Record.SetValuesToGridRow(.Rows.Add)
            .EndUpdate()
        End With
        ' Entry 3 of m_MemberGradeOp is flagged here, while deleting from grd5 flags
        ' MemberManagementFeeTbl instead.
        m_MemberGradeOp(3).DataChanged = True
    End Sub

#End Region
#Region "grid's"
    Private Sub grd2_CellButtonClick(ByVal sender As Object, ByVal e As PositionEventArgs) Handles grd2.CellButtonClick
        Dim grd As NetGrid
        grd = Me.grd2
        ' Only a click in the column named "DeleteBtn" acts; button clicks in any other column
        ' fall through and do nothing.
        Select Case grd.Columns(e.ColumnIndex).Name
            Case "DeleteBtn"
                ' The RowIsValid guard makes clicks that are not on a valid data row do nothing,
                ' so no remove is attempted and no change flag is raised.
                If grd.RowIsValid(e.RowIndex) Then
                    grd.Rows.Remove(e.RowIndex)
                    m_MemberGradeTbl.MemberGradeInitTbl.DataChanged = True
                End If
        End Select
    End Sub
    Private Sub grd3_CellButtonClick(ByVal sender As Object, ByVal e As PositionEventArgs) Handles grd3.CellButtonClick
        Dim grd As NetGrid
        grd = Me.grd3
        Select Case grd.Columns(e.ColumnIndex).Name
            Case "DeleteBtn"
                If grd.RowIsValid(e.RowIndex) Then
                    grd.Rows.Remove(e.RowIndex)

                    m_MemberGradeTbl.MemberGradeStoreValueRuleTbl.DataChanged = True
                End If
        End Select
    End Sub
    Private Sub grd4_CellButtonClick(ByVal sender As Object, ByVal e As PositionEventArgs) Handles grd4.CellButtonClick
        Dim grd As NetGrid
        grd = Me.grd4
        Select Case grd.Columns(e.ColumnIndex).Name
            Case "DeleteBtn"
                If grd.RowIsValid(e.RowIndex) Then
                    grd.Rows.Remove(e.RowIndex)
                    m_MemberGradeTbl.MemberGradeQuickStoreValueTbl.DataChanged = True
                End If
        End Select
    End Sub
    Private Sub grd5_CellButtonClick(ByVal sender As Object, ByVal e As PositionEventArgs) Handles grd5.CellButtonClick
        Dim grd As NetGrid
        grd = Me.grd5
        Select Case grd.Columns(e.ColumnIndex).Name
            Case "DeleteBtn"
                If grd.RowIsValid(e.RowIndex) Then
                    grd.Rows.Remove(e.RowIndex)
                    m_MemberGradeTbl.MemberManagementFeeTbl.DataChanged = True
                End If
        End Select
    End Sub
#End Region
#Region "txtDeductType"

    Private Sub txtDeductType_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeductType.EditorSelectedIndexChanged
        Dim index As Integer
        Dim enType As lbeMgFeeDeductType
        Dim val As String = CStr(txtDeductType.EditorValue)
        ' Maps the displayed combo text back to its key through the field's fill items, and that
        ' key is cast to lbeMgFeeDeductType. Text not found gives a negative index, which falls
        ' back to year, the widest format.
        index = m_MemberGradeTbl.MemberManagementFeeTbl.Fields("DeductType").ComboBoxFillItems.GetKey(val)
        If index >= 0 Then
            enType = CType(index, lbeMgFeeDeductType)
        Else
            enType = lbeMgFeeDeductType.year
        End If
        ' CustomFormat only takes effect on a DateTimePicker whose Format is Custom, so this must
        ' be set before the format strings below.
        txtDeductDateTime.Format = DateTimePickerFormat.Custom
        Select Case enType
            Case lbeMgFeeDeductType.day
                txtDeductDateTime.CustomFormat = "HH:mm"
            Case lbeMgFeeDeductType.monthAndDay
                txtDeductDateTime.CustomFormat = "MM-dd HH:mm"
            ' Week-and-day shows only the time, because the weekday comes from txtDayOfWeek, which
            ' is made visible below for this type only.
            Case lbeMgFeeDeductType.weekAndDay
                txtDeductDateTime.CustomFormat = "HH:mm"
            Case lbeMgFeeDeductType.month
                ' For example, the month type shows a value such as "15 08:30", meaning day 15 of
                ' each month at 08:30.
                txtDeductDateTime.CustomFormat = "dd HH:mm"
            Case lbeMgFeeDeductType.year
                txtDeductDateTime.CustomFormat = "yyyy-MM-dd HH:mm"
        End Select
        pEnableWeekDayCtl(enType = lbeMgFeeDeductType.weekAndDay)
    End Sub
    ''' <summary>
    ''' Moves the picker rather than resizing it. When shown, it sits 5 px right of txtDayOfWeek;
    ''' when hidden, it takes that control's place, 9 px in from its left edge, on the same top
    ''' line.
    ''' </summary>
    Private Sub pEnableWeekDayCtl(ByVal bEnable As Boolean)
        If bEnable Then
            txtDayOfWeek.Visible = True
            txtDeductDateTime.Location = New Point(txtDayOfWeek.Right + 5, txtDayOfWeek.Top)
        Else
            txtDayOfWeek.Visible = False
            txtDeductDateTime.Location = New Point(txtDayOfWeek.Left + 9, txtDayOfWeek.Top)

        End If
    End Sub
    Private Sub txtDeductType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeductType.Load

    End Sub

#End Region
#Region "格式化显示"
    Private Sub grd2_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grd2.CellFormatting
        Dim f As TField = Nothing

        ' Only columns whose name matches a field with combo fill items are translated from stored
        ' integer key to display text. CInt throws if such a cell holds a non-numeric value.
        If m_MemberGradeTbl.MemberGradeInitTbl.Fields.TryGetValue(e.Cell.Column.Name, f) Then
            If f.HasComboBoxFillItems Then
                e.Value = f.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub
    Private Sub grd3_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grd3.CellFormatting
        Dim row As ExportedRow
        With grd3
            ' Only the column at index Columns.UBound - 1 is rewritten. For example, with UBound 7
            ' only column 6 gets the description, and every other cell keeps its own value.
            If e.ColumnIndex = .Columns.UBound - 1 Then
                row = .Rows.Item(e.RowIndex)
                ' A single record is created lazily and then reused for every formatted cell.
                ' GetValuesFromGridRow overwrites it with the current row before GetDescription
                ' builds the text, so nothing from a previous row carries over.
                If m_Record3 Is Nothing Then
                    m_Record3 = m_MemberGradeTbl.MemberGradeStoreValueRuleTbl.NewRecord(LbeRecordState.rsDeleted)
                End If
                m_Record3.GetValuesFromGridRow(row, False)
                e.Value = m_Record3.GetDescription()

            End If
        End With
    End Sub

    Private Sub grd4_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grd4.CellFormatting
        Dim row As ExportedRow
        With grd4
            If e.ColumnIndex = .Columns.UBound - 1 Then
                row = .Rows.Item(e.RowIndex)
                ' Same lazy, reused record pattern as grd3, but backed by the quick store-value
                ' table.
                If m_Record4 Is Nothing Then
                    m_Record4 = m_MemberGradeTbl.MemberGradeQuickStoreValueTbl.NewRecord(LbeRecordState.rsDeleted)
                End If
                m_Record4.GetValuesFromGridRow(row, False)
                e.Value = m_Record4.GetDescription()
            End If
        End With
    End Sub
    Private Sub grd5_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grd5.CellFormatting
        Dim row As ExportedRow
        With grd5
            If e.ColumnIndex = .Columns.UBound - 1 Then
                row = .Rows.Item(e.RowIndex)
                ' Same pattern again, backed by the management-fee table, so grd5 rows added by
                ' btnAdd_E also get a description.
                If m_mgRecord Is Nothing Then
                    m_mgRecord = m_MemberGradeTbl.MemberManagementFeeTbl.NewRecord(LbeRecordState.rsDeleted)
                End If
                m_mgRecord.GetValuesFromGridRow(row, False)
                e.Value = m_mgRecord.GetDescription()
            End If
        End With
    End Sub
#End Region

    Private Sub txtValidityType_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValidityType.EditorSelectedIndexChanged
        ' The period editor stays enabled for any validity type other than the literal "永久".
        txtPeriodOfValidity.Enabled = txtValidityType.EditorValue <> "永久"
    End Sub

    Private Sub txtValidityTypeB_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValidityTypeB.EditorSelectedIndexChanged
        txtPeriodOfValidity_B.Enabled = txtValidityTypeB.EditorValue <> "永久"
    End Sub
    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        ' The search dialog passes the chosen product ID as e. The record is loaded by that ID,
        ' and the code box then receives the ID as Key, the code as Text and the name as Tag.
        Dim id As Integer = CType(e, Integer)
        Dim r As VIPCardLibrary.Products.CProductTbl.CProductRecord

        r = m_ProductTbl.NewRecord(LbeRecordState.rsDeleted)
        r.ProductID = id
        r.GetDetail()
        txtProductCode.Key = r.ProductID
        txtProductCode.Text = r.ProductCode
        txtProductCode.Tag = r.ProductName
    End Sub
    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        ' The search dialog is built on first use and kept, so later searches reuse the same
        ' instance.
        If m_ProductSearch Is Nothing Then
            m_ProductSearch = New frmProductSearch(Me, VIPCardLibrary.Enums.lbeProductViewMode.multList)
        End If
        txtProductCode.ShowInsightWindow(m_ProductSearch)
    End Sub

    Private Sub txtProductCode_TextBoxValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProductCode.TextBoxValidating
        Dim code As String = txtProductCode.Text
        Dim r As VIPCardLibrary.Products.CProductTbl.CProductRecord

        r = m_ProductTbl.NewRecord(LbeRecordState.rsDeleted)
        ' Looks up the typed code through GetDetailExtend, then overwrites Key, Text and Tag with
        ' whatever the record holds after the lookup.
        r.GetDetailExtend(code)
        txtProductCode.Key = r.ProductID
        txtProductCode.Text = r.ProductCode
        txtProductCode.Tag = r.ProductName
    End Sub
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.BackColor = Value
            Dim i As Integer

            ' Setting the colour also pushes it to every tab page and to the toolbar, so the whole
            ' form changes together.
            For i = 0 To Me.TabControl1.TabPages.Count - 1
                TabControl1.TabPages(i).BackColor = Value
            Next
            CtlToolBar1.BackColor = Value
        End Set
    End Property
#Region "Header"
    Private Sub grdHeader_BeforeRowLeave(ByVal sender As Object, ByVal e As lbnCommon.RowBeforeLeaveArgs) Handles grdHeader.BeforeRowLeave
        ' Nothing is checked until m_MemberGradeOp exists.
        If m_MemberGradeOp IsNot Nothing Then
            Dim res As MsgBoxResult
            If m_MemberGradeOp.DataChanged Then
                res = MsgBox("数据已改变，要保存吗？", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                ' On Yes, pConvertScoreFactor runs before SaveData, and the flags are reset so the
                ' prompt does not repeat. On Cancel, e.Cancel keeps the current header row. On No,
                ' the row is left without saving.
                If res = MsgBoxResult.Yes Then
                    pConvertScoreFactor()
                    m_MemberGradeOp.SaveData()
                    m_MemberGradeOp.ResetDataChanged()
                ElseIf res = MsgBoxResult.Cancel Then
                    e.Cancel = True
                Else

                End If
            End If
        End If
    End Sub

#End Region
#Region "ToolBar"
    Private Sub CtlToolBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
#End Region

    Private Sub grdHeader_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHeader.Load

    End Sub
End Class
