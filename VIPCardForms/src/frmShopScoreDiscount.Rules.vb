' Event handlers and helpers for the shop score and discount parameter form. Selecting a shop in
' the tree loads its parameter record, fills the seven weekday time-frame pickers and sets which
' controls are enabled. Edits flow back into rule tables held by m_ShopParamTbl: a weekday change
' updates the weekly rule for that day, and the add and delete buttons change the special-date,
' yearly, monthly and whole-order rule grids. Each such edit sets that table's DataChanged flag.
' The shared m_IsLoading flag makes change handlers ignore values filled in by code. Toggling any
' of the six rule checkboxes regenerates a two-line formula note for the total score and discount
' coefficients.
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary
Imports VIPCardLibrary.VirtualControls
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnUtilities
Imports beldeLio


Partial Public Class frmShopScoreDiscount
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Dispatches on substring matches of the function key, tested in order so the first match
    ''' wins; a key containing both "Delete" and "Save" lands in the Delete branch and does nothing.
    ''' Save hands off to m_ShopParamOp.SaveData. sdTimeFrame opens the time frame list modally and
    ''' refreshes this form only when that dialog reports DataChanged.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frmWorker As frmWorker = Nothing
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
        ElseIf InStr(e.Func.KeyValue, "Save", CompareMethod.Text) > 0 Then
            m_ShopParamOp.SaveData()
        ElseIf InStr(e.Func.KeyValue, "sdTimeFrame", CompareMethod.Text) > 0 Then
            Dim oFrmWorker As New frmTimeFrameList()
            oFrmWorker.ShowDialog()
            If oFrmWorker.DataChanged Then
                Me.RefreshMe()
                oFrmWorker.DataChanged = False
            End If
            ' Disposed explicitly because ShowDialog does not dispose a modal form when it closes.
            oFrmWorker.Dispose()
        End If
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs)
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
    End Sub

    ''' <summary>
    ''' Creates the shop tree controller once, with the shop tree icons and HasAllNode off. It then
    ''' reloads the tree on every call, so later calls refresh the nodes without building a new
    ''' controller.
    ''' </summary>
    Private Sub LoadTreeViews()
        If m_ShopTreeViewControler Is Nothing Then
            m_ShopTreeViewControler = New CShopTreeViewControler(g_App, tvShop)
            m_ShopTreeViewControler.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ShopTree)
            m_ShopTreeViewControler.HasAllNode = False
        End If
        m_ShopTreeViewControler.LoadTreeView()

    End Sub

    ''' <summary>
    ''' Loads a shop's parameter record through StartModify and pushes its weekly time-frame rules
    ''' into the seven weekday pickers. It then refreshes the rule note and the enabled state of
    ''' dependent controls.
    ''' </summary>
    Private Sub pLoadShopParameter(ByVal nShopID As Integer)
        Dim oCliTsRuleTbl As CShopParamTimeRuleTbl
        Dim oTFRecord As CShopParamTimeRuleTbl.CShopParamTimeRuleRecord
        Dim nDayOfWeek As Integer
        Dim oStr As String
        Dim nTimeFrameID As Integer

        ' m_IsLoading is raised only around StartModify, and the Finally clears it on both paths.
        ' By the time pGenRuleNote runs below, the flag is off and the note is regenerated.
        m_IsLoading = True
        Try
            m_CurShopParamRecord = m_ShopParamOp.StartModify(nShopID)
        Catch ex As Exception
            ' On failure the current record is cleared and the method returns before touching any
            ' controls. The form keeps showing the previous shop's values, and pSave then does
            ' nothing.
            m_CurShopParamRecord = Nothing
            MsgBox(ex.Message)
            Exit Sub
        Finally
            m_IsLoading = False
        End Try

        oCliTsRuleTbl = m_CurShopParamRecord.EveryWeekTimeRuleTbl
        oStr = ""
        ' Resets every weekday picker first, so a day with no weekly rule shows the first item
        ' instead of the previous shop's choice.
        ClearWeekDays()

        For i As Integer = 0 To oCliTsRuleTbl.Rows.UBound
            oTFRecord = oCliTsRuleTbl.Rows(i)
            nTimeFrameID = oTFRecord.TimeFrameID
            ' ComboBoxFillItems maps a stored TimeFrameID key to its display text;
            ' WeekDaySelectedIndexChanged uses GetKey for the reverse direction.
            oStr = oCliTsRuleTbl.Fields("TimeFrameID").ComboBoxFillItems.GetValue(nTimeFrameID)
            nDayOfWeek = oTFRecord.DayOfWeek
            ' DayOfWeek runs 1 to 7 to match txtWeekDay1 through txtWeekDay7. A row with any other
            ' value is skipped, and if two rows share a day the later row wins.
            Select Case nDayOfWeek
                Case 1
                    txtWeekDay1.EditorValue = oStr
                Case 2
                    txtWeekDay2.EditorValue = oStr
                Case 3
                    txtWeekDay3.EditorValue = oStr
                Case 4
                    txtWeekDay4.EditorValue = oStr
                Case 5
                    txtWeekDay5.EditorValue = oStr
                Case 6
                    txtWeekDay6.EditorValue = oStr
                Case 7
                    txtWeekDay7.EditorValue = oStr
            End Select
        Next
        oCliTsRuleTbl = Nothing


        pGenRuleNote()
        ' The inheritance checkbox is enabled exactly when the record is not the top shop, so a
        ' top shop cannot switch inheritance on here.
        If m_CurShopParamRecord.IsTopShop Then
            txtInheritsFromHomeShop.Enabled = False
        Else
            txtInheritsFromHomeShop.Enabled = True
        End If

        ' EditorValue above zero means the box is ticked. The time-section tabs are usable only
        ' then, using the same test as txtAllowTimeSectionRule_EditorCheckedChanged.
        Me.TabControlTimeSection.Enabled = IIf(txtAllowTimeSectionRule.EditorValue > 0, True, False)
        pManagerWholeOrderCtls()
    End Sub

    ''' <summary>
    ''' Copies control values into the current record and submits it. Does nothing when no record is
    ''' loaded, for instance after StartModify failed.
    ''' </summary>
    Private Sub pSave()
        If m_CurShopParamRecord Is Nothing Then Exit Sub
        m_CurShopParamRecord.GetValuesFromControls()
        m_CurShopParamRecord.SubmitExtend(True)
    End Sub

    Private Sub tvGroup_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvShop.AfterSelect
        Dim nShopID As Integer
        ' Ignores selection events raised while the form is filling in values.
        If m_IsLoading Then Exit Sub
        ' Each tree node's Name carries the shop ID as text, converted with TxtToNum.
        nShopID = TxtToNum(e.Node.Name)
        pInitShopParamTbl(nShopID)
        pLoadShopParameter(nShopID)


        TabPage1.Text = e.Node.Text
        ' A shop whose parent ID is above zero labels the inheritance checkbox as matching its
        ' parent shop; otherwise the label says it matches the head shop.
        If g_App.CacheContainer.GetShopParentID(nShopID) > 0 Then
            txtInheritsFromHomeShop.EditorText = "与上级店面相同"
        Else
            txtInheritsFromHomeShop.EditorText = "与总店相同"
        End If

    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    ''' <summary>
    ''' Ticking inheritance disables the children of all four group boxes so the shop's own values
    ''' cannot be edited; unticking enables them again.
    ''' </summary>
    Private Sub txtInheritsFromHomeShop_EditorCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInheritsFromHomeShop.EditorCheckedChanged
        Dim bEnabled As Boolean
        bEnabled = False
        If txtInheritsFromHomeShop.EditorValue > 0 Then
            bEnabled = False
        Else
            bEnabled = True
        End If

        pEnableGroupBox(GroupBox1, bEnabled)
        pEnableGroupBox(GroupBox2, bEnabled)
        pEnableGroupBox(GroupBox3, bEnabled)
        pEnableGroupBox(GroupBox4, bEnabled)
    End Sub

    ''' <summary>
    ''' Toggles only the direct children in the box's Controls collection; the group box itself
    ''' keeps its own Enabled state.
    ''' </summary>
    Private Sub pEnableGroupBox(ByVal oGroupBox As GroupBox, ByVal bEnabled As Boolean)
        Dim oControl As Control
        For Each oControl In oGroupBox.Controls
            oControl.Enabled = bEnabled
        Next
    End Sub
    Private Sub txtInheritsFromHomeShop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInheritsFromHomeShop.Load

    End Sub

    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlTimeSection.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Adds a special-date time rule. A new record reads its values from the editor controls and is
    ''' written into a fresh row of grdTF1, and then SpecialDateTimeRuleTbl is flagged as changed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim oRecord As CShopParamTimeRuleTbl.CShopParamTimeRuleRecord
        Dim oGrid As NetGrid
        oRecord = m_ShopParamTbl.SpecialDateTimeRuleTbl.NewRecord
        oRecord.GetValuesFromControls()

        oGrid = Me.grdTF1
        oGrid.BeginUpdate()
        Dim oRow As beldeLio.lbnCommon.ExportedRow = oGrid.Rows.Add("")
        oRecord.SetValuesToGridRow(oRow)
        oGrid.EndUpdate(True)

        m_ShopParamTbl.SpecialDateTimeRuleTbl.DataChanged = True
    End Sub

    ''' <summary>
    ''' Same steps as Button1_Click, applied to EverYearTimeRuleTbl and grdTF2.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim oRecord As CShopParamTimeRuleTbl.CShopParamTimeRuleRecord
        Dim oGrid As NetGrid
        oRecord = m_ShopParamTbl.EverYearTimeRuleTbl.NewRecord
        oRecord.GetValuesFromControls()

        oGrid = Me.grdTF2
        oGrid.BeginUpdate()
        Dim oRow As beldeLio.lbnCommon.ExportedRow = oGrid.Rows.Add("")
        oRecord.SetValuesToGridRow(oRow)
        oGrid.EndUpdate(True)
        m_ShopParamTbl.EverYearTimeRuleTbl.DataChanged = True

    End Sub

    ''' <summary>
    ''' Same steps as Button1_Click, applied to EveryMonthTimeRuleTbl and grdTF3.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim oRecord As CShopParamTimeRuleTbl.CShopParamTimeRuleRecord
        Dim oGrid As NetGrid
        oRecord = m_ShopParamTbl.EveryMonthTimeRuleTbl.NewRecord
        oRecord.GetValuesFromControls()

        oGrid = Me.grdTF3
        oGrid.BeginUpdate()
        Dim oRow As beldeLio.lbnCommon.ExportedRow = oGrid.Rows.Add("")
        oRecord.SetValuesToGridRow(oRow)
        oGrid.EndUpdate(True)
        m_ShopParamTbl.EveryMonthTimeRuleTbl.DataChanged = True
    End Sub

    ''' <summary>
    ''' Selects index 0 in all seven weekday pickers with m_IsLoading raised, so
    ''' WeekDaySelectedIndexChanged ignores these changes and writes no rules back. An exception is
    ''' swallowed and leaves the remaining pickers unchanged; the flag is cleared afterwards in
    ''' either case.
    ''' </summary>
    Private Sub ClearWeekDays()
        m_IsLoading = True
        Try
            txtWeekDay1.SetEditorSelectedIndex(0)
            txtWeekDay2.SetEditorSelectedIndex(0)
            txtWeekDay3.SetEditorSelectedIndex(0)
            txtWeekDay4.SetEditorSelectedIndex(0)
            txtWeekDay5.SetEditorSelectedIndex(0)
            txtWeekDay6.SetEditorSelectedIndex(0)
            txtWeekDay7.SetEditorSelectedIndex(0)
        Catch ex As Exception
        End Try
        m_IsLoading = False
    End Sub

    ''' <summary>
    ''' Writes the time frame chosen in one weekday picker back into the weekly rule table. It
    ''' reuses the row when FindByWeekDay returns an index of zero or more, and otherwise appends a
    ''' new record. Repeated edits to one day therefore keep updating the same row.
    ''' </summary>
    Private Sub WeekDaySelectedIndexChanged(ByVal nWeekDay As Integer)
        Dim oCtl As CtlTextEditor
        Dim oCliTfRuleTbl As CShopParamTimeRuleTbl
        Dim nRowIndex As Integer
        Dim oRecord As CShopParamTimeRuleTbl.CShopParamTimeRuleRecord
        If m_IsLoading Then Exit Sub

        ' Fallback for a weekday outside 1 to 7; the handlers below only pass 1 to 7.
        oCtl = txtWeekDay1
        Select Case nWeekDay
            Case 1
                oCtl = txtWeekDay1
            Case 2
                oCtl = txtWeekDay2
            Case 3
                oCtl = txtWeekDay3
            Case 4
                oCtl = txtWeekDay4
            Case 5
                oCtl = txtWeekDay5
            Case 6
                oCtl = txtWeekDay6
            Case 7
                oCtl = txtWeekDay7
        End Select

        oCliTfRuleTbl = m_ShopParamTbl.EveryWeekTimeRuleTbl
        nRowIndex = oCliTfRuleTbl.FindByWeekDay(nWeekDay)
        If nRowIndex >= 0 Then
            oRecord = oCliTfRuleTbl.Rows.Item(nRowIndex)
        Else
            oRecord = oCliTfRuleTbl.NewRecord
            oCliTfRuleTbl.Rows.AddObject(oRecord, -1)
        End If
        oRecord.DayOfWeek = nWeekDay
        ' The picker's display text is turned back into a TimeFrameID with GetKey, the inverse of
        ' the GetValue lookup used when loading.
        oRecord.TimeFrameID = oCliTfRuleTbl.Fields("TimeFrameID").ComboBoxFillItems.GetKey(oCtl.EditorValue)
        oCliTfRuleTbl.DataChanged = True
        oCliTfRuleTbl = Nothing
    End Sub

    ''' <summary>
    ''' Each weekday picker forwards its fixed day number, from 1 for txtWeekDay1 up to 7 for
    ''' txtWeekDay7.
    ''' </summary>
    Private Sub txtWeekDay1_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeekDay1.EditorSelectedIndexChanged
        WeekDaySelectedIndexChanged(1)
    End Sub

    Private Sub txtWeekDay2_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeekDay2.EditorSelectedIndexChanged
        WeekDaySelectedIndexChanged(2)
    End Sub

    Private Sub txtWeekDay3_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeekDay3.EditorSelectedIndexChanged
        WeekDaySelectedIndexChanged(3)
    End Sub

    Private Sub txtWeekDay4_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeekDay4.EditorSelectedIndexChanged
        WeekDaySelectedIndexChanged(4)
    End Sub

    Private Sub txtWeekDay5_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeekDay5.EditorSelectedIndexChanged
        WeekDaySelectedIndexChanged(5)
    End Sub

    Private Sub txtWeekDay6_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeekDay6.EditorSelectedIndexChanged
        WeekDaySelectedIndexChanged(6)
    End Sub

    Private Sub txtWeekDay7_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeekDay7.EditorSelectedIndexChanged
        WeekDaySelectedIndexChanged(7)
    End Sub
    ''' <summary>
    ''' Adds a whole-order rule from the editor controls into grdOrder. It follows the same steps as
    ''' the time rule buttons and flags WholeOrderRuleTbl.
    ''' </summary>
    Private Sub btnWholeOrderAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWholeOrderAdd.Click
        Dim oRecord As CShopParamOrderRuleTbl.CShopParamOrderRuleRecord
        Dim oGrid As NetGrid
        oGrid = Me.grdOrder
        oRecord = m_ShopParamTbl.WholeOrderRuleTbl.NewRecord
        oRecord.GetValuesFromControls()

        oGrid.BeginUpdate()
        Dim oRow As beldeLio.lbnCommon.ExportedRow = oGrid.Rows.Add("")
        oRecord.SetValuesToGridRow(oRow)
        oGrid.EndUpdate(True)
        m_ShopParamTbl.WholeOrderRuleTbl.DataChanged = True
    End Sub
    Private Sub txtWeekDay1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeekDay1.Load

    End Sub

    ''' <summary>
    ''' Only the DeleteBtn column acts: the clicked row is removed once RowIsValid accepts the
    ''' index, and the matching table is flagged as changed. The other three CellButtonClick
    ''' handlers do the same for their own grid and table.
    ''' </summary>
    Private Sub grdTF1_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdTF1.CellButtonClick
        Dim oGrid As NetGrid
        oGrid = Me.grdTF1
        Select Case oGrid.Columns(e.ColumnIndex).Name
            Case "DeleteBtn"
                If oGrid.RowIsValid(e.RowIndex) Then
                    oGrid.Rows.Remove(e.RowIndex)
                    m_ShopParamTbl.SpecialDateTimeRuleTbl.DataChanged = True
                End If
            Case Else
        End Select
    End Sub

    Private Sub grdTF2_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdTF2.CellButtonClick
        Dim oGrid As NetGrid
        oGrid = Me.grdTF2
        Select Case oGrid.Columns(e.ColumnIndex).Name
            Case "DeleteBtn"
                If oGrid.RowIsValid(e.RowIndex) Then
                    oGrid.Rows.Remove(e.RowIndex)
                    m_ShopParamTbl.EverYearTimeRuleTbl.DataChanged = True
                End If
            Case Else
        End Select
    End Sub

    Private Sub grdTF3_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdTF3.CellButtonClick
        Dim oGrid As NetGrid
        oGrid = Me.grdTF3
        Select Case oGrid.Columns(e.ColumnIndex).Name
            Case "DeleteBtn"
                If oGrid.RowIsValid(e.RowIndex) Then
                    oGrid.Rows.Remove(e.RowIndex)
                    m_ShopParamTbl.EveryMonthTimeRuleTbl.DataChanged = True
                End If
            Case Else
        End Select
    End Sub


    Private Sub grdOrder_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdOrder.CellButtonClick
        Dim oGrid As NetGrid
        oGrid = Me.grdOrder
        Select Case oGrid.Columns(e.ColumnIndex).Name
            Case "DeleteBtn"
                If oGrid.RowIsValid(e.RowIndex) Then
                    oGrid.Rows.Remove(e.RowIndex)
                    m_ShopParamTbl.WholeOrderRuleTbl.DataChanged = True
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Shows the TimeFrameID column as display text by looking the stored key up in the table's
    ''' ComboBoxFillItems; other columns pass through unchanged. grdTF2 and grdTF3 do the same with
    ''' their own tables.
    ''' </summary>
    Private Sub grdTF1_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdTF1.CellFormatting
        Dim oGrid As NetGrid
        oGrid = Me.grdTF1
        If oGrid.Columns(e.ColumnIndex).Name = "TimeFrameID" Then
            e.Value = m_ShopParamTbl.SpecialDateTimeRuleTbl.Fields("TimeFrameID").ComboBoxFillItems.GetValue(e.Value)
        End If

    End Sub

    Private Sub grdTF2_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdTF2.CellFormatting
        Dim oGrid As NetGrid
        oGrid = Me.grdTF2
        If oGrid.Columns(e.ColumnIndex).Name = "TimeFrameID" Then
            e.Value = m_ShopParamTbl.EverYearTimeRuleTbl.Fields("TimeFrameID").ComboBoxFillItems.GetValue(e.Value)
        End If

    End Sub

    Private Sub grdTF3_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdTF3.CellFormatting
        Dim oGrid As NetGrid
        oGrid = Me.grdTF3
        If oGrid.Columns(e.ColumnIndex).Name = "TimeFrameID" Then
            e.Value = m_ShopParamTbl.EveryMonthTimeRuleTbl.Fields("TimeFrameID").ComboBoxFillItems.GetValue(e.Value)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the note and enables the time-section tabs only while the box is ticked.
    ''' </summary>
    Private Sub txtAllowTimeSectionRule_EditorCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowTimeSectionRule.EditorCheckedChanged
        pGenRuleNote()
        Me.TabControlTimeSection.Enabled = IIf(txtAllowTimeSectionRule.EditorValue > 0, True, False)
    End Sub

    Private Sub txtAllowWholeOrderRule_EditorCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowWholeOrderRule.EditorCheckedChanged
        pGenRuleNote()
        pManagerWholeOrderCtls()
    End Sub

    ''' <summary>
    ''' Enables the whole-order amount range, both favour editors, the add button and the grid
    ''' together when txtAllowWholeOrderRule is ticked, and disables all six otherwise.
    ''' </summary>
    Private Sub pManagerWholeOrderCtls()
        Dim bEnabled As Boolean
        bEnabled = IIf(txtAllowWholeOrderRule.EditorValue > 0, True, False)
        txtOrderAmountFrom.Enabled = bEnabled
        txtOrderAmountTo.Enabled = bEnabled
        txtDiscountSpecialFavour.Enabled = bEnabled
        txtScoreSpecialFavour.Enabled = bEnabled
        btnWholeOrderAdd.Enabled = bEnabled
        grdOrder.Enabled = bEnabled
    End Sub

    Private Sub txtAllowMemberGradeDiscount_EditorCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowMemberGradeDiscount.EditorCheckedChanged
        pGenRuleNote()

    End Sub

    Private Sub txtAllowProductDiscount_EditorCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowProductDiscount.EditorCheckedChanged
        pGenRuleNote()
    End Sub

    Private Sub txtAllowMemberGradeScore_EditorCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowMemberGradeScore.EditorCheckedChanged
        pGenRuleNote()
    End Sub

    Private Sub txtAllowProductScore_EditorCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowProductScore.EditorCheckedChanged
        pGenRuleNote()
    End Sub

    ''' <summary>
    ''' Joins two formula terms with " x " only when both are non-empty, so the first term gets no
    ''' leading separator: ("", "A") gives "A" and ("A", "B") gives "A x B".
    ''' </summary>
    Private Function pMergeTexts(ByVal sA As String, ByVal sB As String) As String
        If Len(sA) > 0 AndAlso Len(sB) > 0 Then
            Return sA & " x " & sB
        Else
            Return sA & sB
        End If
    End Function
    ''' <summary>
    ''' Rebuilds txtNote as two formula lines: sParentsNote collects the score factors and sSelfNote
    ''' the discount factors. Ticked grade and product boxes contribute their label text plus the
    ''' coefficient suffix. The birthday and shop factors are always present, and the time-section
    ''' and whole-order factors appear only when those boxes are ticked.
    ''' </summary>
    Private Sub pGenRuleNote()
        Dim sParentsNote As String
        Dim sSelfNote As String
        Dim sNote As String
        ' Skipped while m_IsLoading is set; pLoadShopParameter calls this again after the flag is
        ' cleared.
        If m_IsLoading Then Exit Sub
        sParentsNote = ""
        sSelfNote = ""
        sNote = ""

        If txtAllowMemberGradeScore.EditorValue > 0 Then
            sNote = txtAllowMemberGradeScore.EditorText & "系数"
            sParentsNote = pMergeTexts(sParentsNote, sNote)

        End If
        If txtAllowProductScore.EditorValue > 0 Then
            sNote = txtAllowProductScore.EditorText & "系数"
            sParentsNote = pMergeTexts(sParentsNote, sNote)
        End If

        If txtAllowMemberGradeDiscount.EditorValue > 0 Then
            sNote = txtAllowMemberGradeDiscount.EditorText & "系数"
            sSelfNote = pMergeTexts(sSelfNote, sNote)

        End If
        If txtAllowProductDiscount.EditorValue > 0 Then
            sNote = txtAllowProductDiscount.EditorText & "系数"
            sSelfNote = pMergeTexts(sSelfNote, sNote)
        End If


        ' Worked example: with no box ticked, the score line reads birthday score coefficient x
        ' shop score coefficient, and the discount line reads birthday discount coefficient x shop
        ' discount coefficient.
        sNote = "生日积分系数"
        sParentsNote = pMergeTexts(sParentsNote, sNote)

        sNote = "店面积分系数"
        sParentsNote = pMergeTexts(sParentsNote, sNote)

        sNote = "生日折扣系数"
        sSelfNote = pMergeTexts(sSelfNote, sNote)

        sNote = "店面折扣系数"
        sSelfNote = pMergeTexts(sSelfNote, sNote)
        If txtAllowTimeSectionRule.EditorValue > 0 Then
            sNote = "时段积分系数"
            sParentsNote = pMergeTexts(sParentsNote, sNote)

            sNote = "时段折扣系数"
            sSelfNote = pMergeTexts(sSelfNote, sNote)

        End If


        ' When ticked, the score line gains a (1 + whole-order reward) factor and the discount
        ' line gains a (1 - whole-order discount) factor.
        If txtAllowWholeOrderRule.EditorValue > 0 Then
            sNote = "(1+整单积分奖励系数)"
            sParentsNote = pMergeTexts(sParentsNote, sNote)

            sNote = "(1-整单折扣优惠系数)"
            sSelfNote = pMergeTexts(sSelfNote, sNote)

        End If


        sParentsNote = "总积分系数=" & sParentsNote
        sSelfNote = "总折扣系数=" & sSelfNote
        ' The score line comes first and the discount line second, separated by CRLF.
        txtNote.Text = sParentsNote & vbCrLf & sSelfNote

    End Sub

End Class
