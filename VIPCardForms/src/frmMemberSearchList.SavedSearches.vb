' Lets a user build member search conditions in editor controls, save them as named searches, and
' then edit, run or delete saved searches from a grid. The constructor adds helper fields and
' combo lists to the member table and creates the working records. Load binds the fields to
' controls, fills the grid and starts a blank search. m_EditStatus decides whether pSave inserts a
' new header record or rewrites the current one. A search runs by passing the button text and a
' generated WHERE clause to the caller form's SearchBy.
Imports VipCardIcons
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary

Partial Public Class frmMemberSearchList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' esNew makes the next pSave build a fresh header record; esModify makes it rewrite
    ''' m_SearchHeaderRecord. It becomes esModify after a successful save or after the Modify grid
    ''' button loads a saved search.
    ''' </summary>
    Private m_EditStatus As lbeEditStatus = lbeEditStatus.esNew
    ''' <summary>
    ''' When True, FormClosing hides the form instead of closing it, unless the owner form is
    ''' closing or Tag is "1".
    ''' </summary>
    Private m_HideWhenCloseMe As Boolean = False

    Private m_ControlList As New List(Of CtlTextEditor)

    ''' <summary>
    ''' Clears the member record and pushes the empty values into its bound controls. Blanks the
    ''' editors in both layout panels, then empties the expand record, or creates one if it is
    ''' missing.
    ''' </summary>
    Private Sub pResetCurSearch()
        m_MemberRecord.EmptyValues()
        m_MemberRecord.SetValuesToControls()
        pResetGroupControls(TableLayoutPanelMid)
        pResetGroupControls(TableLayoutPanelMid2)
        ' The expand record is created only when the member table has an expand table, so it can
        ' stay Nothing.
        If (m_MemberExpandRecord Is Nothing) Then
            If (m_MemberTbl.HasExpandTable) Then
                m_MemberExpandRecord = m_MemberTbl.ExpandTbl.NewRecord(lbeRecordState.rsAdded)
            End If
        Else
            m_MemberExpandRecord.EmptyValues()
        End If

        If (m_MemberExpandRecord IsNot Nothing) Then
            m_MemberExpandRecord.SetValuesToControls()
        End If

        ' These two controls are cleared directly, in addition to the record reset above.
        txtBirthdayCalc.EmptyValue()
        txtRegisterDateRecent.EmptyValue()

    End Sub

    ''' <summary>
    ''' Blanks each direct child that is a CtlTextEditor or a CtlSearch; other controls and nested
    ''' children are left as they are.
    ''' </summary>
    Private Sub pResetGroupControls(ByVal oGroup As GroupBox)

        For Each nhan As Control In oGroup.Controls
            If (TypeOf (nhan) Is CtlTextEditor) Then
                CType(nhan, CtlTextEditor).EditorValue = ""
            ElseIf (TypeOf (nhan) Is CtlSearch) Then
                CType(nhan, CtlSearch).Text = ""
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same as the GroupBox overload, for controls placed in a TableLayoutPanel.
    ''' </summary>
    Private Sub pResetGroupControls(ByVal oGroup As TableLayoutPanel)

        For Each nhan As Control In oGroup.Controls
            If (TypeOf (nhan) Is CtlTextEditor) Then
                CType(nhan, CtlTextEditor).EditorValue = ""
            ElseIf (TypeOf (nhan) Is CtlSearch) Then
                CType(nhan, CtlSearch).Text = ""
            End If
        Next

    End Sub


    Public Sub New(ByVal oMemberListForm As ISearch_SortForm, ByVal nHideWhenCloseMe As Boolean)

        m_HideWhenCloseMe = nHideWhenCloseMe
        ' Only Cut_Off_DateDays is checked, so both helper fields are added together or not at
        ' all, and are never added twice.
        m_MemberTbl = New CMemberTbl(g_App, True, False)
        ' 在表达式中需要使用字段名称组成不同的运算表达式
        If Not m_MemberTbl.Fields.ContainsKey("Cut_Off_DateDays") Then
            ' A numeric helper field that is not a real column and is hidden from the grid.
            Dim oFldCutOffDays As TField = m_MemberTbl.Fields.AddUnUsableField("Cut_Off_DateDays", "到", MyDataCategory.Numeric)
            oFldCutOffDays.ShowInGrid = False
            oFldCutOffDays = Nothing
            ' 最近登记时间
            Dim oFld As TField = m_MemberTbl.Fields.AddUnUsableField("RegisterDateRecent", "最近登记时间", MyDataCategory.Numeric)
            ' The recent-registration field gets its choices from TRecentDateRange's combo items.
            oFld.ComboBoxFillItems.AddFrom(TRecentDateRange.gComboBoxFillItems(), True)
            oFld.ShowInGrid = False
            oFld = Nothing
        End If

        Dim oTbl As New CMemberGradeTbl(g_App)
        ' The grade combo is filled from the grade table, and the shop combo below from the user's
        ' shops.
        m_MemberTbl.Fields("MemberGradeID").ComboBoxFillItems.AddFrom(oTbl.GradeIDComboBoxFillItems(True, True), True)

        m_MemberTbl.Fields("ShopID").ComboBoxFillItems.AddFrom(g_App.UserShopComboBoxFillItems(False), True)

        m_CallerForm = oMemberListForm

        ' Saved searches are kept per table, keyed by the member table's name.
        m_SearchHeaderTbl = New CSearchHeaderTbl(g_App, m_MemberTbl.TableName)
        ' The working records start as rsUnknown; CreateNewSearch in Load replaces the header
        ' record with an rsAdded one.
        m_MemberRecord = m_MemberTbl.NewRecord(lbeRecordState.rsUnknown)

        If (m_MemberTbl.HasExpandTable) Then
            m_MemberExpandRecord = m_MemberTbl.ExpandTbl.NewRecord(lbeRecordState.rsUnknown)
        Else
            m_MemberExpandRecord = Nothing
        End If

        ' Set before InitializeComponent, so the form always opens in new-search mode.
        m_EditStatus = lbeEditStatus.esNew
        InitializeComponent()

    End Sub

    Private Sub frmMemberSearchList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The checks run in order: not hiding means a normal close, and an owner close always goes
        ' through. Otherwise the close is cancelled and the form hidden, unless Tag is "1".
        If (Not m_HideWhenCloseMe) Then
            ' 默认, 让窗体关闭
        ElseIf (e.CloseReason = CloseReason.FormOwnerClosing) Then
            ' 跟随长辈窗体关闭， 允许系统的内部程序关闭自己。 这样设置有点烦，应该不常用。
        ElseIf (Not (Me.Tag = "1")) Then
            ' TAG 按钮点击时候置为1, 说明是用户自己点击按钮要求关闭窗体，隐藏
            e.Cancel = True
            Me.Hide()
        Else
            ' TAG 按钮点击时候置为1，说明是用户自己点击按钮要求关闭窗体，关闭
            ' 则什么都不做让窗体自己关
        End If

    End Sub

    ''' <summary>
    ''' Order matters: fields are bound to controls, tab order is adjusted, expand editors are
    ''' created, the grid is filled, and only then is a blank search started.
    ''' </summary>
    Private Sub frmMemberSearchList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        CGridFormat.InitNetGrid(grd)

        Dim oFldList As TFieldList = m_MemberTbl.Fields
        oFldList("CardNo").AttachControl(txtCardNo)
        oFldList("MemberName").AttachControl(txtMemberName)
        oFldList("MemberGradeID").AttachControl(txtMemberGradeID)
        oFldList("AddressLine1").AttachControl(txtAddressLine1)
        oFldList("AddressLine2").AttachControl(txtAddressLine2)
        oFldList("AddressLine3").AttachControl(txtAddressLine3)
        oFldList("EmailAddress").AttachControl(txtEmailAddress)
        oFldList("AddressLine4").AttachControl(txtAddressLine4)
        oFldList("BirthdayCalc").AttachControl(txtBirthdayCalc)
        txtBirthdayCalc.LabelText = "生日："
        oFldList("QQ").AttachControl(txtQQ)
        oFldList("ShopID").AttachControl(txtShopID)
        oFldList("IntroducerCardNo").AttachControl(txtIntroducerCardNo)
        oFldList("Sex").AttachControl(txtSex)
        oFldList("State").AttachControl(txtState)
        txtState.LabelText = "卡片状态："
        oFldList("MobilePhoneNo").AttachControl(txtMobilePhoneNo)
        oFldList("PhoneNo").AttachControl(txtPhoneNo)
        oFldList("RegisterDateRecent").AttachControl(txtRegisterDateRecent)
        ' Given an explicit tab index before the table adjusts tab order from 0.
        txtRegisterDateRecent.TabIndex = 30
        oFldList = Nothing

        m_MemberTbl.AdjustTabIndex(0)

        pLoadMemberExpandTblCtls()
        LoadGrid_Searchs()
        CreateNewSearch()
        pAddCtlToList()

    End Sub

    ''' <summary>
    ''' Builds editor controls for the expand table's fields on tabPageExpand; when there is no
    ''' expand table, nothing is created.
    ''' </summary>
    Private Sub pLoadMemberExpandTblCtls()

        If (m_MemberTbl.HasExpandTable()) Then
            Dim oExpandTbl As CMemberExpandTbl = m_MemberTbl.ExpandTbl
            oExpandTbl.CreateEditorControls(tabPageExpand, True, 16)
        End If

    End Sub


    ''' <summary>
    ''' Starts a blank search: a new rsAdded header becomes current, all inputs are cleared and the
    ''' title shows new mode.
    ''' </summary>
    Public Sub CreateNewSearch()

        m_EditStatus = lbeEditStatus.esNew
        m_SearchHeaderRecord = m_SearchHeaderTbl.NewRecord(lbeRecordState.rsAdded)
        m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
        pResetCurSearch()
        UpdateMeText()

    End Sub

    ''' <summary>
    ''' Lists the saved searches, then appends three 50-pixel button columns for modify, run and
    ''' delete.
    ''' </summary>
    Private Sub LoadGrid_Searchs()

        m_SearchHeaderTbl.FillGrid(grd, False)
        Dim oColumn As beldeLio.lbnCommon.ExportedColumn
        With grd
            .BeginUpdate()
            .ExpandLastColumnWidth = False
            oColumn = .Columns.Add("btnModify", "修改", 50)
            oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            Dim oImgListModify As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oColumn.ButtonImage = oImgListModify.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Modify))
            oImgListModify = Nothing

            oColumn = .Columns.Add("btnSearch", "搜索", 50)
            oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            Dim oImgListSearch As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oColumn.ButtonImage = oImgListSearch.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Enquiry))
            oImgListSearch = Nothing

            oColumn = .Columns.Add("btnDelete", "删除", 50)
            oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            Dim oImgListDelete As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oColumn.ButtonImage = oImgListDelete.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            oImgListDelete = Nothing

            ' SearchName takes the remaining width, minus 150 for the buttons and 50 more; for a
            ' 600-pixel grid that is 400.
            .Columns("SearchName").Width = .Width - 150 - 50
            .EndUpdate(True)

        End With

    End Sub

    ''' <summary>
    ''' Each button first loads the clicked row into a new header record that becomes current.
    ''' </summary>
    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellButtonClick

        If (grd.RowIsValid(e.RowIndex)) Then
            ' Kept so that btnSearch can restore the search being edited after running a saved
            ' one.
            Dim oEditedRecord As Sys.CSearchHeaderTbl.CSearchHeaderRecord = m_SearchHeaderRecord
            m_SearchHeaderRecord = m_SearchHeaderTbl.NewRecord(lbeRecordState.rsUnknown)
            m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
            m_SearchHeaderRecord.GetValuesFromGridRow(grd.Rows(e.RowIndex), False)
            Dim oDetailTbl As CSearchDetailTbl = m_SearchHeaderRecord.SearchDetailTbl
            Dim sFldName As String = grd.Columns(e.ColumnIndex).Name

            ' Modify loads the saved detail lines back into the member and expand records and
            ' their controls. SetModified makes the next pSave replace this search's old detail
            ' rows.
            If (sFldName = "btnModify") Then
                pResetCurSearch()
                m_SearchHeaderRecord.SearchDetailTbl.LoadFromTable()
                m_SearchHeaderRecord.SetModified()

                m_MemberRecord = m_MemberTbl.NewRecord(lbeRecordState.rsUnknown)
                m_MemberTbl.CurRecord = m_MemberRecord
                If (m_MemberTbl.HasExpandTable) Then
                    m_MemberExpandRecord = m_MemberTbl.ExpandTbl.NewRecord(lbeRecordState.rsUnknown)
                Else
                    m_MemberExpandRecord = Nothing
                End If

                Dim oDetailRecord As CSearchDetailTbl.CSearchDetailRecord
                ' Each detail line copies ValueA into the member field of the same name, or else
                ' into the expand field. Lines that match neither field list are skipped.
                For i As Integer = 0 To oDetailTbl.Rows.UBound
                    oDetailRecord = oDetailTbl.Rows(i)
                    If (m_MemberTbl.Fields.ContainsKey(oDetailRecord.FieldName)) Then
                        m_MemberRecord.FieldValue(oDetailRecord.FieldName) = oDetailRecord.ValueA
                    ElseIf (m_MemberTbl.ExpandTbl.Fields.ContainsKey(oDetailRecord.FieldName)) Then
                        m_MemberExpandRecord.set_FieldValue(oDetailRecord.FieldName, oDetailRecord.ValueA)
                    End If
                Next

                ' 放入字段值
                m_MemberRecord.GetValuesFromFields()
                m_MemberRecord.SetValuesToControls()

                If (m_MemberExpandRecord IsNot Nothing) Then
                    m_MemberExpandRecord.GetValuesFromFields()
                    m_MemberExpandRecord.SetValuesToControls()
                End If

                pLoadCtlValues(m_SearchHeaderRecord)

                ' From here a save rewrites this saved search instead of creating a new one.
                m_EditStatus = lbeEditStatus.esModify
                UpdateMeText()

                TabControl1.SelectedTab = TabPage1

            ElseIf (sFldName = "btnSearch") Then
                ' Runs the saved search directly from its stored detail lines, without touching
                ' the form's inputs.
                m_SearchHeaderRecord.SearchDetailTbl.LoadFromTable()
                Dim sWhere As String = m_SearchHeaderRecord.GenUserFilterWhere(m_MemberTbl)
                m_CallerForm.SearchBy(m_SearchHeaderRecord.GetSearchButtonText, sWhere)
                ' Searching by a saved row does not change the search being edited, which a later
                ' save still writes.
                m_SearchHeaderRecord = oEditedRecord
                m_SearchHeaderTbl.CurRecord = oEditedRecord

            ElseIf (sFldName = "btnDelete") Then
                ' The delete runs in a transaction. On errors it rolls back and shows the message;
                ' otherwise it removes the grid row, commits, and tells the caller to drop its
                ' matching entry.
                m_SearchHeaderRecord.DB.BeginTransaction()
                m_SearchHeaderRecord.Delete()
                If (m_SearchHeaderRecord.DB.Errors.Count > 0) Then
                    m_SearchHeaderRecord.DB.RollbackTransaction()
                    m_SearchHeaderRecord.DB.DisplayErrorMsgIfExist()
                Else
                    ' 删完了要从GRID中删除
                    grd.Rows.Remove(e.RowIndex)
                    m_SearchHeaderRecord.DB.CommitTransaction()
                    m_CallerForm.SyncWithSearchComboBoxDel(m_SearchHeaderRecord.GetSearchButtonText)
                    ' The deleted record is released and a blank search takes its place, so a
                    ' later save cannot write the deleted record.
                    m_SearchHeaderRecord = Nothing
                    CreateNewSearch()
                End If

            End If

        End If

    End Sub

    ' sSearchName 同时用于新增/修改记录，bForceSearch是否马上查询
    Private Function pSave(ByVal sSearchName As String, ByVal bForceSearch As Boolean) As Boolean

        ' Returns False without writing when the user declines to overwrite, when the status is
        ' neither new nor modify, or when the database reports errors.
        If (m_EditStatus = lbeEditStatus.esNew) Then
            ' 从零开始建立一个新的
            m_SearchHeaderRecord = m_SearchHeaderTbl.NewRecord(lbeRecordState.rsAdded)
            m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
            m_SearchHeaderRecord.SearchName = sSearchName
            m_SearchHeaderRecord.SearchType = lbeUserSearchType.MemberSearch

            ' When a search with this name already exists, the user is asked to overwrite it. Yes
            ' turns the save into a modify by marking the record modified and setting its name and
            ' type again.
            If (m_SearchHeaderRecord.GetDetailExtend(sSearchName)) Then
                If (MsgBox("搜引名称：" & sSearchName & " 已经存在了！ 覆盖它吗？", MsgBoxStyle.Question Or vbYesNo) = MsgBoxResult.No) Then
                    Return False
                End If
                m_SearchHeaderRecord.SetModified()
                m_SearchHeaderRecord.SearchName = sSearchName
                m_SearchHeaderRecord.SearchType = lbeUserSearchType.MemberSearch
            End If

        ElseIf (m_EditStatus = lbeEditStatus.esModify) Then
            m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
        Else
            Return False
        End If

        ' Runs before the transaction opens, so the transaction covers only the writes below.
        pUpdateCurSearchFromForm()

        m_SearchHeaderTbl.DB.BeginTransaction()
        ' For a modified header, the existing detail rows are emptied first, so the saved rows
        ' replace them instead of adding to them.
        If (m_SearchHeaderRecord.RecordState = lbeRecordState.rsModified) Then
            m_SearchHeaderRecord.SearchDetailTbl.EmptyByOwner()
        End If

        ' 保存头
        m_SearchHeaderRecord.SubmitExtend(False)
        ' 保存所有的搜引内容
        m_SearchHeaderTbl.SearchDetailTbl.SaveAllRecords()
        ' Any error from the header or detail writes rolls back both, keeping header and details
        ' consistent.
        If (m_SearchHeaderTbl.DB.Errors.Count > 0) Then
            m_SearchHeaderTbl.DB.RollbackTransaction()
            m_SearchHeaderTbl.DB.DisplayErrorMsgIfExist()
            Return False
        End If

        m_SearchHeaderTbl.DB.CommitTransaction()
        ' Runs only after a successful commit.
        pSaveCtlValues()

        If (bForceSearch) Then
            ' 执行搜索 
            Dim sWhere As String = m_SearchHeaderRecord.GenUserFilterWhere(m_MemberTbl)
            m_CallerForm.SearchBy(m_SearchHeaderRecord.GetSearchButtonText, sWhere)
        End If

        ' After any successful save, later saves from this form rewrite the same search.
        m_SearchHeaderRecord.SetModified()
        m_EditStatus = lbeEditStatus.esModify
        UpdateMeText()

        pSave = True

    End Function

    ''' <summary>
    ''' Leaves the title unchanged when there is no header record; otherwise it shows new mode, or
    ''' modify mode with the search name.
    ''' </summary>
    Private Sub UpdateMeText()

        If (m_SearchHeaderRecord Is Nothing) Then
        Else
            Me.Text = "搜索条件:" & IIf(m_EditStatus = lbeEditStatus.esNew, "新增", "修改->" & m_SearchHeaderRecord.SearchName)
        End If
    End Sub


    ''' <summary>
    ''' Builds an rsAdded condition line from oSearchDetailTbl, but appends it to
    ''' m_SearchHeaderTbl's detail rows, which SaveAllRecords writes in pSave.
    ''' </summary>
    Private Function pAddSearchDetailRecord(ByVal oSearchDetailTbl As CSearchDetailTbl, ByVal sTableAlias As String, ByVal nSearchLineID As Integer, ByVal oField As TField, ByVal sValueA As String, ByVal sValueB As String) As CSearchDetailTbl.CSearchDetailRecord

        Dim oResult As CSearchDetailTbl.CSearchDetailRecord = oSearchDetailTbl.NewRecord(lbeRecordState.rsAdded)

        oResult.ConditionType = lbeSearchLineType.eCondition
        oResult.TableAlias = sTableAlias
        oResult.FieldName = oField.Name
        oResult.ValueA = sValueA
        oResult.ValueB = sValueB
        oResult.SearchLineID = nSearchLineID

        m_SearchHeaderTbl.SearchDetailTbl.Rows.AddObject(oResult, -1)
        pAddSearchDetailRecord = oResult

    End Function

    ''' <summary>
    ''' Single-value form: ValueB is empty and the line is marked eNoCondition instead of
    ''' eCondition.
    ''' </summary>
    Private Function pAddSearchDetailRecord(ByVal oSearchDetailTbl As CSearchDetailTbl, ByVal sTableAlias As String, ByVal nSearchLineID As Integer, ByVal oField As TField, ByVal sValueA As String) As CSearchDetailTbl.CSearchDetailRecord
        Dim oResult As CSearchDetailTbl.CSearchDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, sTableAlias, nSearchLineID, oField, sValueA, "")
        oResult.ConditionType = lbeSearchLineType.eNoCondition
        Return oResult
    End Function

End Class
