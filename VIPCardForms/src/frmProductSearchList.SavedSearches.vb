' Lets the user build product search conditions, save them under a name, and later edit, run or
' delete them from a grid of saved searches. The constructor prepares the product table (adding a
' hidden recent-date field), the search-header table and empty product records, and Load binds
' fields to editors, fills the grid and starts a new search. A Modify click loads a saved search
' back into the editors, Search builds a WHERE text and hands it to the caller form's SearchBy,
' and Delete removes it inside a transaction. pSave writes the header and the detail rows from
' pUpdateCurSearchFromForm in one transaction, then stores raw editor text in a second one, which
' pLoadCtlValues reads back. The shared m_EditStatus and m_SearchHeaderRecord decide whether a
' save creates a search or overwrites the one being edited.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sys

Partial Public Class frmProductSearchList
    Inherits System.Windows.Forms.Form

    '搜索条件基本表

    '搜索条件头表

    Private m_EditStatus As lbeEditStatus = lbeEditStatus.esNew
    ''' <summary>
    ''' pSaveCtlValues stores, and pLoadCtlValues restores, the value of each editor in this list,
    ''' matched by control name.
    ''' </summary>
    Private m_ControlList As New List(Of CtlTextEditor)

    ''' <summary>
    ''' Everything the Load handler binds must exist before InitializeComponent runs, so the tables
    ''' and records are built first.
    ''' </summary>
    Public Sub New(ByVal oProductListForm As ISearch_SortForm)
        MyBase.New()

        m_ProductTbl = New CProductTbl(g_App, lbeProductType.lbProductType_All, False)  '销售商品列表
        Dim oInsertField As TField
        ' The ContainsKey check keeps the extra field from being added twice. It is numeric,
        ' offers the TRecentDateRange choices as a combo list and stays out of the grid.
        If Not m_ProductTbl.Fields.ContainsKey("Insert_DateRecent") Then
            oInsertField = m_ProductTbl.Fields.AddUnUsableField("Insert_DateRecent", "最近登记时间", MyDataCategory.Numeric)
            oInsertField.ComboBoxFillItems.AddFrom(TRecentDateRange.gComboBoxFillItems, True)
            oInsertField.ShowInGrid = False
            oInsertField = Nothing
        End If

        m_CallerForm = oProductListForm
        m_SearchHeaderTbl = New CSearchHeaderTbl(g_App, m_ProductTbl.TableName)
        ' Records in rsUnknown state act only as holders for editor values and are not meant to be
        ' saved.
        m_ProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsUnknown)
        If m_ProductTbl.HasExpandTable Then
            m_ProductExpandRecord = m_ProductTbl.ExpandTable.NewRecord(lbeRecordState.rsUnknown)
        Else
            m_ProductExpandRecord = Nothing
        End If
        m_EditStatus = lbeEditStatus.esNew
        '
        'This call is required by the Windows Form Designer.
        '
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Unless Tag is "1", closing only hides the form, so the instance and its current search
    ''' survive for the next time it is shown. When the owner closes, the close goes ahead.
    ''' </summary>
    Private Sub frmProductSearchList_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.FormOwnerClosing Then
            Exit Sub
        ElseIf Not (Me.Tag = "1") Then
            e.Cancel = True
            Me.Hide()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Fields must be attached to their editors before AdjustTabIndex and before the expand editors
    ''' and grid are built. The "请选择..." entry with key 0 gives each combo an empty choice, which
    ''' pUpdateCurSearchFromForm treats as no condition.
    ''' </summary>
    Private Sub frmProductSearchList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CGridFormat.InitNetGrid(grd)
        With m_ProductTbl.Fields
            .Item("ProductCode").AttachControl(txtProductCode)
            .Item("ProductName").AttachControl(txtProductName)
            .Item("CategoryID").ComboBoxFillItems.Add(0, "请选择...", "")
            .Item("CategoryID").AttachControl(txtCategoryID)
            .Item("ShortCut").AttachControl(txtShortCut)
            .Item("ABC").ComboBoxFillItems.Add(0, "请选择...", "")
            .Item("ABC").AttachControl(txtABC)
            .Item("State").ComboBoxFillItems.Add(0, "请选择...", "")
            .Item("State").AttachControl(txtState)
            .Item("UnitID").ComboBoxFillItems.Add(0, "请选择...", "")
            .Item("UnitID").AttachControl(txtUnitID)
            .Item("PurchasePrice").AttachControl(txtPurchasePrice)
            .Item("SP_IsSpecialProduct").AttachControl(txtSP_IsSpecialProduct)
            .Item("SalePrice").AttachControl(txtSalePrice)
            .Item("ProductNote").AttachControl(txtProductNote)
            .Item("SafetyStockLevel").AttachControl(Me.txtSafetyStockLevel)
            .Item("Insert_DateRecent").AttachControl(txtInsert_DateRecent)
        End With
        m_ProductTbl.AdjustTabIndex(0)
        ' Set after AdjustTabIndex so the recent-date editor keeps its own tab position instead of
        ' the one assigned from the field order.
        txtInsert_DateRecent.TabIndex = 30
        pLoadProductExpandTableCtls()
        LoadGrid_Searchs()
        CreateNewSearch()
        pAddCtlToList()

    End Sub

    ''' <summary>
    ''' Editors for the expand table are created on tabPageExpand only when the product table has
    ''' one. Otherwise that tab stays as designed.
    ''' </summary>
    Private Sub pLoadProductExpandTableCtls()
        Dim oProductExpandTbl As CProductExpandTbl
        If m_ProductTbl.HasExpandTable Then
            oProductExpandTbl = m_ProductTbl.ExpandTable
            oProductExpandTbl.CreateEditorControls(Me.tabPageExpand, True, 16)
        End If
    End Sub

    ''' <summary>
    ''' Starts an unsaved search. The header is in rsAdded state and the status is esNew, so the
    ''' next pSave creates a record unless the typed name already exists.
    ''' </summary>
    Public Sub CreateNewSearch()
        m_EditStatus = lbeEditStatus.esNew
        m_SearchHeaderRecord = m_SearchHeaderTbl.NewRecord(lbeRecordState.rsAdded)
        m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
        pResetCurSearch()
        UpdateMeText()

    End Sub

    ''' <summary>
    ''' The three button columns are appended after FillGrid, and all three use the same icon image
    ''' list.
    ''' </summary>
    Private Sub LoadGrid_Searchs()
        Dim oColumn As beldeLio.lbnCommon.ExportedColumn
        m_SearchHeaderTbl.FillGrid(grd, False)

        With grd
            .BeginUpdate()
            .ExpandLastColumnWidth = False

            Dim imgs As System.Windows.Forms.ImageList

            oColumn = .Columns.Add("btnModify", "修改", 50)
            oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            imgs = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oColumn.ButtonImage = imgs.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.AddNew))

            oColumn = .Columns.Add("btnSearch", "搜索", 50)
            oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            imgs = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oColumn.ButtonImage = imgs.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Enquiry))

            oColumn = .Columns.Add("btnDelete", "删除", 50)
            oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            imgs = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
            oColumn.ButtonImage = imgs.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))


            ' The 150 covers the three 50-pixel button columns and the other 50 is extra margin.
            ' For example, a grid 600 wide leaves SearchName 400.
            .Columns("SearchName").Width = (.Width - 150 - 50)
            .EndUpdate(True)

        End With

    End Sub

    ''' <summary>
    ''' Each click builds a fresh header record from the clicked row. The previous one is kept so
    ''' that Search can put back the search being edited once the saved one has run.
    ''' </summary>
    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellButtonClick
        Dim sCtlName As String
        Dim sWhere As String

        If grd.RowIsValid(e.RowIndex) Then
            Dim oPrevHeaderRecord As CSearchHeaderTbl.CSearchHeaderRecord = m_SearchHeaderRecord
            m_SearchHeaderRecord = m_SearchHeaderTbl.NewRecord(lbeRecordState.rsUnknown)
            m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
            m_SearchHeaderRecord.GetValuesFromGridRow(grd.Rows(e.RowIndex), False)
            Dim oPorductSearchDetailTbl As CSearchDetailTbl
            Dim oSearchDetailRecord As CSearchDetailTbl.CSearchDetailRecord

            oPorductSearchDetailTbl = m_SearchHeaderRecord.SearchDetailTbl
            sCtlName = grd.Columns(e.ColumnIndex).Name
            ' Modify: the search's saved conditions are copied into new product and expand
            ' records. Each condition's ValueA goes into the field of the same name, looked up
            ' first in the product table and then in the expand table.
            If sCtlName = "btnModify" Then
                pResetCurSearch()
                m_SearchHeaderRecord.SearchDetailTbl.LoadFromTable()
                ' Marking the header modified makes pSave overwrite this search and clear its old
                ' detail rows instead of inserting a new one.
                m_SearchHeaderRecord.SetModified()
                m_ProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsUnknown)
                m_ProductTbl.CurRecord = m_ProductRecord
                If m_ProductTbl.HasExpandTable Then
                    m_ProductExpandRecord = m_ProductTbl.ExpandTable.NewRecord(lbeRecordState.rsUnknown)
                Else
                    m_ProductExpandRecord = Nothing
                End If
                Dim nRecord As Integer

                For nRecord = 0 To oPorductSearchDetailTbl.Rows.UBound
                    oSearchDetailRecord = oPorductSearchDetailTbl.Rows(nRecord)
                    If m_ProductTbl.Fields.ContainsKey(oSearchDetailRecord.FieldName) Then
                        m_ProductRecord.FieldValue(oSearchDetailRecord.FieldName) = oSearchDetailRecord.ValueA
                    ElseIf m_ProductTbl.ExpandTable.Fields.ContainsKey(oSearchDetailRecord.FieldName) Then
                        m_ProductExpandRecord.FieldValue(oSearchDetailRecord.FieldName) = oSearchDetailRecord.ValueA
                    End If
                Next
                m_ProductRecord.GetValuesFromFields()
                m_ProductRecord.SetValuesToControls()
                If Not m_ProductExpandRecord Is Nothing Then
                    m_ProductExpandRecord.GetValuesFromFields()
                    m_ProductExpandRecord.SetValuesToControls()
                End If
                ' This runs last so the stored editor text, including the "To" range boxes that
                ' fields do not carry, replaces what the field copy just showed.
                pLoadCtlValues(m_SearchHeaderRecord)
                m_EditStatus = lbeEditStatus.esModify
                UpdateMeText()
                TabControl1.SelectedTab = TabPage1
            ElseIf sCtlName = "btnSearch" Then
                m_SearchHeaderRecord.SearchDetailTbl.LoadFromTable()
                sWhere = m_SearchHeaderRecord.GenUserFilterWhere(m_ProductTbl)
                m_CallerForm.SearchBy(m_SearchHeaderRecord.GetSearchButtonText, sWhere)
                m_SearchHeaderRecord = oPrevHeaderRecord
                m_SearchHeaderTbl.CurRecord = oPrevHeaderRecord
            ElseIf sCtlName = "btnDelete" Then
                m_SearchHeaderRecord.DB.BeginTransaction()
                m_SearchHeaderRecord.Delete()
                If m_SearchHeaderRecord.DB.Errors.Count > 0 Then
                    m_SearchHeaderRecord.DB.RollbackTransaction()
                    m_SearchHeaderRecord.DB.DisplayErrorMsgIfExist()
                    Exit Sub
                Else
                    grd.Rows.Remove(e.RowIndex)
                    m_SearchHeaderRecord.DB.CommitTransaction()
                    m_CallerForm.SyncWithSearchComboBoxDel(m_SearchHeaderRecord.GetSearchButtonText)
                    m_SearchHeaderRecord = Nothing
                    CreateNewSearch()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns True only after the header and detail rows commit. With bForceSearch it also runs
    ''' the saved search through the caller. An edit status other than esNew or esModify saves
    ''' nothing.
    ''' </summary>
    Private Function pSave(ByVal sSearchName As String, ByVal bForceSearch As Boolean) As Boolean
        Dim sWhere As String
        If m_EditStatus = lbeEditStatus.esNew Then
            m_SearchHeaderRecord = m_SearchHeaderTbl.NewRecord(lbeRecordState.rsAdded)
            m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
            m_SearchHeaderRecord.SearchName = sSearchName
            m_SearchHeaderRecord.SearchType = lbeUserSearchType.lb_usrSearch
            ' Going by the prompt, a True result means a search with this name exists. Answering
            ' No cancels the save, and Yes turns this into an overwrite of that search.
            If m_SearchHeaderRecord.GetDetailExtend(sSearchName) Then
                If MsgBox("搜引名称：" & sSearchName & " 已经存在了！ 覆盖它吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Return False
                End If
                m_SearchHeaderRecord.SetModified()
                ' Name and type are set again after SetModified so the record holds the typed name
                ' and user-search type.
                m_SearchHeaderRecord.SearchName = sSearchName
                m_SearchHeaderRecord.SearchType = lbeUserSearchType.lb_usrSearch
            End If
        ElseIf m_EditStatus = lbeEditStatus.esModify Then
            m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
        Else
            Return False
        End If
        pUpdateCurSearchFromForm()
        m_SearchHeaderTbl.DB.BeginTransaction()
        ' An overwritten search's old detail rows are removed inside the same transaction before
        ' the new ones are saved, so no stale condition remains.
        If m_SearchHeaderRecord.RecordState = lbeRecordState.rsModified Then
            m_SearchHeaderRecord.SearchDetailTbl.EmptyByOwner()
        End If
        m_SearchHeaderRecord.SubmitExtend(False)
        m_SearchHeaderTbl.SearchDetailTbl.SaveAllRecords()
        If m_SearchHeaderTbl.DB.Errors.Count > 0 Then
            m_SearchHeaderTbl.DB.RollbackTransaction()
            m_SearchHeaderTbl.DB.DisplayErrorMsgIfExist()
            Return False
        Else
            m_SearchHeaderTbl.DB.CommitTransaction()
            ' The editor values are saved in their own transaction after the first commit.
            pSaveCtlValues()
            If bForceSearch Then
                sWhere = m_SearchHeaderRecord.GenUserFilterWhere(m_ProductTbl)
                m_CallerForm.SearchBy(m_SearchHeaderRecord.GetSearchButtonText, sWhere)
            End If
            ' After a successful save the record stays modified and the status becomes esModify,
            ' so a further save overwrites this search without the name prompt.
            m_SearchHeaderRecord.SetModified()
            m_EditStatus = lbeEditStatus.esModify
            UpdateMeText()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns False when there is no current header or the save fails. Only editors that are not
    ''' empty get a row, holding the control name and its text.
    ''' </summary>
    Private Function pSaveCtlValues() As Boolean
        Dim oSearchCtlValuesRecord As CSearchCtlValuesTbl.CSearchCtlValuesRecord
        Dim oSearchCtlValuesTbl As CSearchCtlValuesTbl
        Dim oControl As CtlTextEditor

        If Not m_SearchHeaderRecord Is Nothing Then
            oSearchCtlValuesTbl = m_SearchHeaderRecord.SearchCtlValuesTbl
            oSearchCtlValuesRecord = Nothing
            oSearchCtlValuesTbl.Rows.Clear()
            '记录控件值，读取时通过
            For Each oControl In m_ControlList
                If Not oControl.ValueIsEmpty Then
                    oSearchCtlValuesRecord = oSearchCtlValuesTbl.NewRecord(lbeRecordState.rsAdded)
                    oSearchCtlValuesRecord.CtlName = oControl.Name
                    oSearchCtlValuesRecord.CtlValue = oControl.EditorValue
                    oSearchCtlValuesTbl.Rows.AddObject(oSearchCtlValuesRecord, -1)
                End If
            Next
            oSearchCtlValuesTbl.DB.BeginTransaction()
            ' Stored rows for this search are deleted before the new set is saved, so editors that
            ' are now empty lose their old values.
            oSearchCtlValuesTbl.EmptyByOwner()
            oSearchCtlValuesTbl.SaveAllRecords()
            If oSearchCtlValuesTbl.DB.Errors.Count > 0 Then
                oSearchCtlValuesTbl.DB.RollbackTransaction()
                oSearchCtlValuesTbl.DB.DisplayErrorMsgIfExist()
                Return False
            Else
                oSearchCtlValuesTbl.DB.CommitTransaction()
                Return True
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' An editor with no stored row is emptied, so nothing from the previous search stays on
    ''' screen.
    ''' </summary>
    Private Sub pLoadCtlValues(ByVal oSearchHeaderRecord As CSearchHeaderTbl.CSearchHeaderRecord)
        Dim oSearchCtlValuesTbl As CSearchCtlValuesTbl
        Dim oSearchCtlValuesRecord As CSearchCtlValuesTbl.CSearchCtlValuesRecord
        Dim oControl As CtlTextEditor

        If Not oSearchHeaderRecord Is Nothing Then
            oSearchCtlValuesTbl = oSearchHeaderRecord.SearchCtlValuesTbl
            oSearchCtlValuesRecord = Nothing
            oSearchCtlValuesTbl.LoadFromTable()

            ' From here on, a failing assignment moves on to the next statement, so one bad stored
            ' value does not stop the rest from loading.
            On Error Resume Next

            For Each oControl In m_ControlList
                oSearchCtlValuesRecord = oSearchCtlValuesTbl.Find(oControl.Name)
                If Not oSearchCtlValuesRecord Is Nothing Then
                    oControl.EditorValue = oSearchCtlValuesRecord.CtlValue
                Else
                    oControl.EmptyValue()
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Sets the title to "搜索条件:新增" for a new search, or "搜索条件:修改-&gt;" followed by the search name.
    ''' With no current header the title is left as it is.
    ''' </summary>
    Private Sub UpdateMeText()
        If Not m_SearchHeaderRecord Is Nothing Then
            Me.Text = "搜索条件:" & IIf(m_EditStatus = lbeEditStatus.esNew, "新增", "修改->" & m_SearchHeaderRecord.SearchName)
        End If
    End Sub

    ''' <summary>
    ''' Two-value form, used for ranges: ConditionType lb1 with ValueA as the lower and ValueB as
    ''' the upper bound. SearchLineID records which form slot produced the row.
    ''' </summary>
    Private Function pAddSearchDetailRecord(ByVal oSearchDetailTbl As CSearchDetailTbl, ByVal sTableAlias As String, ByVal nSearchLineID As Integer, ByVal oField As TField, ByVal sValueA As String, ByVal sValueB As String) As CSearchDetailTbl.CSearchDetailRecord
        Dim oSearchDetailRecord As CSearchDetailTbl.CSearchDetailRecord

        oSearchDetailRecord = oSearchDetailTbl.NewRecord(lbeRecordState.rsAdded)
        oSearchDetailRecord.ConditionType = lbeSearchLineType.lb1
        oSearchDetailRecord.TableAlias = sTableAlias
        oSearchDetailRecord.FieldName = oField.Name
        oSearchDetailRecord.ValueA = sValueA
        oSearchDetailRecord.ValueB = sValueB
        oSearchDetailRecord.SearchLineID = nSearchLineID
        m_SearchHeaderTbl.SearchDetailTbl.Rows.AddObject(oSearchDetailRecord, -1)
        Return oSearchDetailRecord

    End Function
    ''' <summary>
    ''' Single-value form: it builds the row through the two-value overload with an empty ValueB,
    ''' then changes ConditionType to lb0.
    ''' </summary>
    Private Function pAddSearchDetailRecord(ByVal oSearchDetailTbl As CSearchDetailTbl, ByVal sTableAlias As String, ByVal nSearchLineID As Integer, ByVal oField As TField, ByVal sValueA As String) As CSearchDetailTbl.CSearchDetailRecord
        Dim oSearchDetailRecord As CSearchDetailTbl.CSearchDetailRecord

        oSearchDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, sTableAlias, nSearchLineID, oField, sValueA, "")
        oSearchDetailRecord.ConditionType = lbeSearchLineType.lb0
        Return oSearchDetailRecord

    End Function

    ''' <summary>
    ''' Writes the conditions on the form into the current search's detail rows (as frmMemberSearchList
    ''' does): each bound product field whose value differs from a blank product's, the price and stock
    ''' ranges (editor and its "To" partner), and the recent entry-date range.
    ''' </summary>
    Private Sub pUpdateCurSearchFromForm()
        Dim oField As TField
        Dim oSearchDetailTbl As CSearchDetailTbl = m_SearchHeaderTbl.SearchDetailTbl
        Dim sAlias As String = m_ProductTbl.TableAlias
        Dim aRangeFields() As String = {"SalePrice", "PurchasePrice", "SafetyStockLevel"}
        Dim aRangeTo() As CtlTextEditor = {txtSalePriceTo, txtPurchasePriceTo, txtSafetyStockLevelTo}

        ' Editor contents are copied into the product record's fields first, so oField.Value below
        ' reflects what is on screen.
        m_ProductRecord.GetValuesFromControls()
        ' A blank product's field values are the baseline pFieldValueIsSet compares against.
        Dim oBlankTbl As New CProductTbl(g_App, lbeProductType.lbProductType_All, False)
        Dim oBlankRecord As TRecordBase = oBlankTbl.NewRecord(lbeRecordState.rsAdded)
        oBlankRecord.SetValuesToFields()

        ' The detail rows are rebuilt from scratch on every call.
        oSearchDetailTbl.Rows.Clear()
        ' nSerial grows once for every field and every range slot, even when no row is added, so
        ' each slot keeps a fixed line ID. For example, with 20 product fields the three ranges
        ' get 21 to 23 and the date range 24.
        Dim nSerial As Integer = 1
        ' The recent-date field and the three range fields are skipped here because the loops
        ' below handle them. Only bound fields that allow filtering and differ from the blank
        ' product count.
        For i As Integer = 0 To m_ProductTbl.Fields.UBound
            oField = m_ProductTbl.Fields(i)
            ' A list showing 请选择... (key 0) is no criterion.
            If oField.HasBindedControl AndAlso oField.CanWhere AndAlso oField.Name <> "Insert_DateRecent" _
               AndAlso Array.IndexOf(aRangeFields, oField.Name) < 0 AndAlso pFieldValueIsSet(oField, oBlankTbl) _
               AndAlso Not (oField.HasComboBoxFillItems AndAlso CStr(oField.Value) = "0") Then
                pAddSearchDetailRecord(oSearchDetailTbl, sAlias, nSerial, oField, oField.Value)
            End If
            nSerial += 1
        Next

        For i As Integer = 0 To aRangeFields.Length - 1
            Dim oFrom As CtlTextEditor = CType(m_ProductTbl.Fields(aRangeFields(i)).BindedControl.FormControl, CtlTextEditor)
            ' A from-box showing its field's empty 0 with an empty "To" is no criterion.
            If TxtToNum(oFrom.EditorValue) <> 0 OrElse Len(aRangeTo(i).EditorValue) > 0 Then
                pAddSearchDetailRecord(oSearchDetailTbl, sAlias, nSerial, m_ProductTbl.Fields(aRangeFields(i)), TxtToNum(oFrom.EditorValue), TxtToNum(aRangeTo(i).EditorValue))
            End If
            nSerial += 1
        Next

        If Not txtInsert_DateRecent.ValueIsEmpty Then
            oField = m_ProductTbl.Fields("Insert_DateRecent")
            ' Both values are set to the current date. The chosen period is stored as the combo
            ' key of the editor's text, converted to Byte, in RecentDateRangeVal.
            Dim oDetailRecord As CSearchDetailTbl.CSearchDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, sAlias, nSerial, oField, CFormat.CurrentDate(), CFormat.CurrentDate())
            oDetailRecord.RecentDateRangeVal = CType(oField.ComboBoxFillItems.GetKey(txtInsert_DateRecent.EditorValue), Byte)
        End If
    End Sub

End Class
