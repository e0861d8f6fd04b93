' A dialog for building an ordered list of sort fields, saving it under a name and applying it to
' the calling form through ISearch_SortForm. The user moves rows from grdMain or grdExpand (the
' available fields) into grdSelected. pUpdateCurSortFromForm turns grdSelected into detail records
' of m_SortHeaderTbl, and GenUserOrderBySegment turns the current header record into the segment
' handed to SortBy. m_SortHeaderRecord and m_EditStatus are shared by every handler; they decide
' whether pSave creates a record or overwrites one, and m_SortHeaderTbl.CurRecord is reassigned
' whenever the record changes. The grd grid on the second tab lists saved sorts with modify, sort
' and delete buttons.
Imports System.ComponentModel
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sys
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports beldeLio
Imports beldeLio.lbnCommon
Imports beldeLio.Enums
Imports VIPCardIcons
Imports VIPCardHardwareLib
Imports System.Data.SqlClient

Public Class frmSortList

    ''' <summary>
    ''' Required source of sortable fields; the constructor gives it alias "a", and pMoveToLeft
    ''' relies on that alias to send rows back to grdMain.
    ''' </summary>
    Private m_MainTbl As lbDataAccessHelper.lbnDataAccess.TTableBase
    ''' <summary>
    ''' Optional second field source, given alias "c" when present; pLoadGrdFields leaves grdExpand
    ''' with columns only when it is Nothing.
    ''' </summary>
    Private m_ExpandTbl As lbDataAccessHelper.lbnDataAccess.TTableBase

    ''' <summary>
    ''' Saved sorts for the main table's name; its SortDetailTbl is where the selected fields are
    ''' written before saving or sorting.
    ''' </summary>
    Private m_SortHeaderTbl As CSortHeaderTbl

    ''' <summary>
    ''' The sort being edited, kept equal to m_SortHeaderTbl.CurRecord.
    ''' </summary>
    Private m_SortHeaderRecord As CSortHeaderTbl.CSortHeaderRecord

    ''' <summary>
    ''' esNew makes pSave create a record and ask for a name; esModify makes it overwrite the
    ''' current record.
    ''' </summary>
    Private m_EditStatus As lbeEditStatus

    ''' <summary>
    ''' Receives SortBy when a sort is applied and SyncWithSortComboBoxDel when one is deleted.
    ''' </summary>
    Private m_CallerForm As ISearch_SortForm

    ''' <summary>
    ''' On TabPage2 OK acts like pressing the btnSort button of grd's current row; on the other tab
    ''' it applies grdSelected as it stands without saving anything.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oPara As lbnCommon.PositionEventArgs
        If Me.TabControl1.SelectedTab Is TabPage2 Then
            If Me.grd.RowIsValid(Me.grd.CurrentRowIndex) Then
                oPara = New lbnCommon.PositionEventArgs(Me.grd.CurrentRowIndex, Me.grd.Columns("btnSort").Index)
                Me.grd_CellButtonClick(Me, oPara)
            End If
        Else
            ' A header record must exist before the details are rebuilt and turned into the
            ' order-by segment.
            If Me.m_SortHeaderRecord Is Nothing Then
                Me.m_SortHeaderRecord = Me.m_SortHeaderTbl.NewRecord
                Me.m_SortHeaderTbl.CurRecord = Me.m_SortHeaderRecord
            End If
            Me.pUpdateCurSortFromForm()
            Dim sSortDetailXML As String = Me.m_SortHeaderRecord.GenUserOrderBySegment(Me.m_MainTbl, Me.m_ExpandTbl)
            ' For an unsaved sort the name is blanked before GetSortButtonText is called, so the
            ' caller gets a sort with no saved name.
            If Me.m_EditStatus = lbeEditStatus.esNew Then
                Me.m_SortHeaderRecord.SortName = ""
            End If
            Me.m_CallerForm.SortBy(Me.m_SortHeaderRecord.GetSortButtonText, sSortDetailXML)
        End If
        ' FormClosing turns this Close into a Hide unless Tag is "1", so the same instance and its
        ' selections can be shown again.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A new sort needs a name from frmGetEnterName; a cancelled or empty name saves nothing. pSave
    ''' is called with bForceSort True, so a successful save also applies the sort to the caller.
    ''' </summary>
    Private Sub btnSaveAndSerch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAndSort.Click

        Dim sSortName As String = ""
        If Me.m_EditStatus = lbeEditStatus.esNew Then
            Dim fForm As New frmGetEnterName("排序名称：")
            If fForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                sSortName = fForm.EnterName
                If Len(sSortName) > 0 Then
                    ' pSave switches m_EditStatus to esModify on success, so the old status is
                    ' captured first; grd is reloaded only when a new row was created.
                    Dim eOldStatus As lbeEditStatus = Me.m_EditStatus
                    If Me.pSave(sSortName, True) Then
                        If eOldStatus = lbeEditStatus.esNew Then
                            Me.LoadGrid_Sorts()
                        End If
                    End If
                End If
            End If
        Else
            ' In modify mode the existing name is reused, so the saved sort is overwritten in
            ' place.
            If Not Me.m_SortHeaderRecord Is Nothing Then
                Me.pSave(Me.m_SortHeaderRecord.SortName, True)
            End If
        End If
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Me.pResetCurSort()
    End Sub

    ''' <summary>
    ''' Only the three field grids are rebuilt; m_SortHeaderRecord and m_EditStatus are left as they
    ''' are.
    ''' </summary>
    Private Sub pResetCurSort()
        Me.ResetAllGrdFields()
    End Sub

    ''' <summary>
    ''' oMainTbl is required and causes an exception when Nothing; oExpandTbl may be Nothing. The
    ''' aliases set here are the values copied into each grid row and into the detail records.
    ''' </summary>
    Public Sub New(ByVal oCallerForm As ISearch_SortForm, ByVal oMainTbl As lbDataAccessHelper.lbnDataAccess.TTableBase, ByVal oExpandTbl As lbDataAccessHelper.lbnDataAccess.TTableBase)
        MyBase.New()

        Me.m_EditStatus = lbeEditStatus.esNew

        If oMainTbl Is Nothing Then
            Throw New Exception("oMainTbl is nothing.")
        Else
            Me.m_MainTbl = oMainTbl
        End If
        Me.m_ExpandTbl = oExpandTbl
        Me.m_MainTbl.TableAlias = "a"
        If Not Me.m_ExpandTbl Is Nothing Then
            Me.m_ExpandTbl.TableAlias = "c"
        End If
        Me.m_CallerForm = oCallerForm
        ' The header table is created per main table name, so saved sorts are listed per table.
        Me.m_SortHeaderTbl = New CSortHeaderTbl(g_App, Me.m_MainTbl.TableName)

        Me.m_EditStatus = lbeEditStatus.esNew
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
    End Sub

    '设置是否可以关闭
    Private Sub frmSortList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When the owner form closes, the close goes ahead normally.
        If e.CloseReason = CloseReason.FormOwnerClosing Then
            Return
        End If
        ' Any other close is cancelled and the form hidden, unless Tag equals "1".
        If Not Me.Tag = "1" Then
            e.Cancel = True
            Me.Hide()

        End If
    End Sub

    ''' <summary>
    ''' Order matters: grids are initialised before being filled, a new empty sort becomes current,
    ''' and then the saved sorts are listed.
    ''' </summary>
    Private Sub frmSortList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CGridFormat.InitNetGrid(Me.grdMain)
        CGridFormat.InitNetGrid(Me.grdExpand)
        CGridFormat.InitNetGrid(Me.grdSelected)

        CGridFormat.InitNetGrid(Me.grd)

        Me.ResetAllGrdFields()
        Me.pCreateNewSort()
        Me.LoadGrid_Sorts()
    End Sub

    ''' <summary>
    ''' Starts an empty sort in esNew mode and refreshes the title.
    ''' </summary>
    Private Sub pCreateNewSort()
        Me.m_EditStatus = lbeEditStatus.esNew
        Me.m_SortHeaderRecord = Me.m_SortHeaderTbl.NewRecord
        Me.m_SortHeaderTbl.CurRecord = Me.m_SortHeaderRecord
        Me.pResetCurSort()
        Me.UpdateMeText()
    End Sub

    ''' <summary>
    ''' grdMain and grdExpand get every available field again; grdSelected gets only its columns,
    ''' including the SortType checkbox.
    ''' </summary>
    Private Sub ResetAllGrdFields()
        Me.pLoadGrdFields(Me.m_MainTbl, Me.grdMain)
        Me.pLoadGrdFields(Me.m_ExpandTbl, Me.grdExpand)
        Me.pLoadGrdFields(Nothing, Me.grdSelected)

    End Sub

    ''' <summary>
    ''' All three grids share the TableAlias, FieldName and FieldText columns, so pCopyRowToRow can
    ''' copy rows between them by column name. Passing Nothing builds the selected-fields layout
    ''' with an extra editable SortType checkbox column instead of field rows.
    ''' </summary>
    Private Sub pLoadGrdFields(ByVal oTbl As TTableBase, ByVal oGrid As NetGrid)
        oGrid.BeginUpdate()
        oGrid.Clear()
        Dim pColumn As ExportedColumn = oGrid.Columns.Add("TableAlias", "别名", 50)
        With pColumn
            .Visible = False
            .ReadOnly = True
        End With
        pColumn = Nothing
        pColumn = oGrid.Columns.Add("FieldName", "字段名", 50)
        With pColumn
            .Visible = False
            .ReadOnly = True
        End With
        pColumn = Nothing
        pColumn = oGrid.Columns.Add("FieldText", "字段名称", 100)
        With pColumn
            .Visible = True
            .ReadOnly = True
            oGrid.ColumnHeaders(.Index).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Center
        End With
        pColumn = Nothing
        If Not oTbl Is Nothing Then
            Dim sTableAlias As String = oTbl.TableAlias
            Dim oFld As TField
            Dim oRow As ExportedRow
            Dim lIndex As Integer
            For lIndex = 0 To oTbl.Fields.UBound
                oFld = oTbl.Fields(lIndex)
                ' Only fields with both IsTableField and ShowInGrid are offered.
                If oFld.IsTableField AndAlso oFld.ShowInGrid Then
                    ' Rows are keyed by field name; pMoveToRight looks them up by this key when
                    ' reloading a saved sort.
                    oRow = oGrid.Rows.Add(oFld.Name)
                    oRow("TableAlias").Value = sTableAlias
                    oRow("FieldName").Value = oFld.Name
                    oRow("FieldText").Value = oFld.Text
                End If
            Next
            oGrid.ExpandLastColumnWidth = True
        Else
            pColumn = oGrid.Columns.Add("SortType", "降序", 100)
            With pColumn
                .ColumnType = NetGridColumnType.CheckBox
                .ReadOnly = False
            End With
            pColumn = Nothing
            oGrid.ExpandLastSecondColumnWidth = True
        End If
        oGrid.ReadOnly = False
        oGrid.EndUpdate()
    End Sub

    ''' <summary>
    ''' FillGrid fills grd from the saved sorts, and three 50-wide button columns are then appended.
    ''' SortName gets the grid width minus 150 for the buttons and 50 more, e.g. 400 wide gives 200.
    ''' </summary>
    Private Sub LoadGrid_Sorts()
        Me.m_SortHeaderTbl.FillGrid(Me.grd, False)

        With Me.grd
            .BeginUpdate()
            .ExpandLastColumnWidth = False
            Dim pColumn As ExportedColumn = .Columns.Add("btnModify", "修改", 50)
            pColumn.ColumnType = NetGridColumnType.ButtonAndText
            pColumn.ButtonImage = gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons).Images(gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Modify))
            pColumn = Nothing
            pColumn = .Columns.Add("btnSort", "搜索", 50)
            pColumn.ColumnType = NetGridColumnType.ButtonAndText
            pColumn.ButtonImage = gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons).Images(gGetImageKey(VIPCardIcons.lbeMenuItemIcon.SortAsc))
            pColumn = Nothing
            pColumn = .Columns.Add("btnDelete", "删除", 50)
            pColumn.ColumnType = NetGridColumnType.ButtonAndText
            pColumn.ButtonImage = gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons).Images(gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            pColumn = Nothing
            .Columns("SortName").Width = .Width - 150 - 50
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the field grids, then moves each saved detail's field into grdSelected in
    ''' detail-row order, so the selection follows the saved order. A name is looked up in the main
    ''' table first, so a field in both tables comes from grdMain. Fields not shown in either grid
    ''' are skipped.
    ''' </summary>
    Private Sub pStartModifySort(ByVal oSortHeaderRecord As CSortHeaderTbl.CSortHeaderRecord)
        Me.ResetAllGrdFields()
        Dim oRecord As CSortDetailTbl.CSortDetailRecord
        With oSortHeaderRecord.SortDetailTbl
            Dim lIndex As Integer
            For lIndex = 0 To .Rows.UBound
                oRecord = .Rows(lIndex)
                ' A rise in the row count proves the move happened, and the new row then sits at
                ' index nSelected; e.g. with 2 rows already selected it is row 2.
                Dim nSelected As Integer = Me.grdSelected.Rows.Count
                If Me.m_MainTbl.Fields.ContainsKey(oRecord.FieldName) Then
                    Me.pMoveToRight(Me.grdMain, oRecord.FieldName)
                ElseIf Me.m_ExpandTbl.Fields.ContainsKey(oRecord.FieldName) Then
                    Me.pMoveToRight(Me.grdExpand, oRecord.FieldName)
                End If
                ' The moved field takes its saved direction in the "降序" column.
                If Me.grdSelected.Rows.Count > nSelected Then
                    Me.grdSelected.Rows(nSelected)("SortType").Value = (oRecord.SortType = lbeSortType.Desc)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Each button click loads the clicked saved sort into a fresh header record (state rsUnknown),
    ''' which becomes current before the column decides the action.
    ''' </summary>
    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Handles grd.CellButtonClick
        If Me.grd.RowIsValid(e.RowIndex) Then

            ' Kept so the btnSort case can put back the sort being edited.
            Dim oEditedRecord As CSortHeaderTbl.CSortHeaderRecord = Me.m_SortHeaderRecord
            Me.m_SortHeaderRecord = Me.m_SortHeaderTbl.NewRecord(lbeRecordState.rsUnknown)
            Me.m_SortHeaderTbl.CurRecord = Me.m_SortHeaderRecord
            Me.m_SortHeaderRecord.GetValuesFromGridRow(Me.grd.Rows(e.RowIndex))
            With Me.m_SortHeaderRecord.SortDetailTbl
                Select Case Me.grd.Columns(e.ColumnIndex).Name
                    Case "btnModify"
                        ' LoadFromTable reads the saved details, and SetModified marks the record
                        ' so pSave clears its old details before writing. The form then switches
                        ' to esModify and to the editing tab.
                        Me.pResetCurSort()
                        Me.m_SortHeaderRecord.SortDetailTbl.LoadFromTable()
                        Me.m_SortHeaderRecord.SetModified()
                        Me.pStartModifySort(Me.m_SortHeaderRecord)
                        Me.m_EditStatus = lbeEditStatus.esModify
                        Me.UpdateMeText()
                        Me.TabControl1.SelectedTab = Me.TabPage1
                    Case "btnSort"
                        ' Applies the saved sort straight to the caller, without touching the
                        ' field grids.
                        Me.m_SortHeaderRecord.SortDetailTbl.LoadFromTable()

                        Dim sSortDetailXML As String = Me.m_SortHeaderRecord.GenUserOrderBySegment(Me.m_MainTbl, Me.m_ExpandTbl)
                        Me.m_CallerForm.SortBy(Me.m_SortHeaderRecord.GetSortButtonText, sSortDetailXML)
                        ' Sorting by a saved row does not change the sort being edited, which a
                        ' later save still writes.
                        Me.m_SortHeaderRecord = oEditedRecord
                        Me.m_SortHeaderTbl.CurRecord = oEditedRecord

                    Case "btnDelete"
                        ' The delete runs in a transaction; on errors it is rolled back and the
                        ' messages shown, and grd is left unchanged.
                        Me.m_SortHeaderRecord.DB.BeginTransaction()
                        Me.m_SortHeaderRecord.Delete()
                        If Me.m_SortHeaderRecord.DB.Errors.Count > 0 Then
                            Me.m_SortHeaderRecord.DB.RollbackTransaction()
                            Me.m_SortHeaderRecord.DB.DisplayErrorMsgIfExist()

                        Else
                            ' On success the row leaves grd, the caller drops the sort from its
                            ' list, and a fresh new sort replaces whatever was being edited.
                            Me.grd.Rows.Remove(e.RowIndex)
                            Me.m_SortHeaderRecord.DB.CommitTransaction()


                            Me.m_CallerForm.SyncWithSortComboBoxDel(Me.m_SortHeaderRecord.GetSortButtonText)
                            Me.m_SortHeaderRecord = Nothing
                            Me.pCreateNewSort()
                        End If
                End Select

            End With
        End If
    End Sub

    ''' <summary>
    ''' 保存选取的字段和排序信息
    ''' </summary>
    Private Function pSave(ByVal sSortName As String, ByVal bForceSort As Boolean) As Boolean
        ' In esNew a header is created with the given name and type VIPMemberUser. When
        ' GetDetailExtend reports a sort with that name, the user may cancel or overwrite;
        ' overwriting marks the record modified and reassigns name and type after the lookup. Any
        ' status other than esNew or esModify returns False without saving.
        Dim sSortDetailXML As String
        If m_EditStatus = lbeEditStatus.esNew Then
            Me.m_SortHeaderRecord = Me.m_SortHeaderTbl.NewRecord
            Me.m_SortHeaderTbl.CurRecord = Me.m_SortHeaderRecord
            Me.m_SortHeaderRecord.SortName = sSortName
            Me.m_SortHeaderRecord.SortType = lbeUserSearchType.VIPMemberUser
            If Me.m_SortHeaderRecord.GetDetailExtend(sSortName) Then
                If MsgBox("排序名称：" & sSortName & " 已经存在了！ 覆盖它吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Return False
                Else
                    Me.m_SortHeaderRecord.SetModified()
                    Me.m_SortHeaderRecord.SortName = sSortName
                    Me.m_SortHeaderRecord.SortType = lbeUserSearchType.VIPMemberUser
                End If
            End If
        ElseIf m_EditStatus = lbeEditStatus.esModify Then
            Me.m_SortHeaderTbl.CurRecord = Me.m_SortHeaderRecord
        Else
            Return False
        End If
        ' Details are rebuilt from grdSelected before the transaction starts.
        Me.pUpdateCurSortFromForm()
        Me.m_SortHeaderTbl.DB.BeginTransaction()
        ' A modified record first loses its old detail rows, so the new ones replace rather than
        ' add to them.
        If Me.m_SortHeaderRecord.RecordState = lbeRecordState.rsModified Then
            Me.m_SortHeaderRecord.SortDetailTbl.EmptyByOwner()
        End If
        Me.m_SortHeaderRecord.SubmitExtend(False)
        Me.m_SortHeaderTbl.SortDetailTbl.SaveAllRecords()

        ' Errors are checked once after header and details are written, so both commit or roll
        ' back together.
        If Me.m_SortHeaderTbl.DB.Errors.Count > 0 Then
            Me.m_SortHeaderTbl.DB.RollbackTransaction()
            Me.m_SortHeaderTbl.DB.DisplayErrorMsgIfExist()

            Return False
        Else
            Me.m_SortHeaderTbl.DB.CommitTransaction()
            If bForceSort Then
                sSortDetailXML = Me.m_SortHeaderRecord.GenUserOrderBySegment(Me.m_MainTbl, Me.m_ExpandTbl)
                Me.m_CallerForm.SortBy(Me.m_SortHeaderRecord.GetSortButtonText, sSortDetailXML)
            End If

            ' After a successful save the record stays modified and the form enters esModify, so
            ' the next save overwrites this same sort.
            Me.m_SortHeaderRecord.SetModified()
            Me.m_EditStatus = lbeEditStatus.esModify

            Me.UpdateMeText()
            Return True
        End If
    End Function

    ''' <summary>
    ''' In esNew the title shows one fixed label; otherwise it shows the other label followed by
    ''' SortName.
    ''' </summary>
    Private Sub UpdateMeText()
        If Not Me.m_SortHeaderRecord Is Nothing Then
            Me.Text = "搜索条件:" & IIf(m_EditStatus = lbeEditStatus.esNew, "新增", "修改->" & Me.m_SortHeaderRecord.SortName)
        End If
    End Sub

    ''' <summary>
    ''' The record is created from oSortDetailTbl.NewRecord but appended to the rows of
    ''' m_SortHeaderTbl.SortDetailTbl.
    ''' </summary>
    Private Function pAddSortDetailRecord(ByVal oSortDetailTbl As CSortDetailTbl, ByVal sTableAlias As String, ByVal nSortLineID As Integer, ByVal oField As TField, ByVal eSortType As lbeSortType) As CSortDetailTbl.CSortDetailRecord
        Dim oDetailRecord As CSortDetailTbl.CSortDetailRecord = oSortDetailTbl.NewRecord
        oDetailRecord.TableAlias = sTableAlias
        oDetailRecord.FieldName = oField.Name
        oDetailRecord.SortLineID = nSortLineID
        oDetailRecord.SortType = eSortType
        Me.m_SortHeaderTbl.SortDetailTbl.Rows.AddObject(oDetailRecord)
        Return oDetailRecord
    End Function

    ''' <summary>
    ''' Rebuilds the detail rows of the current sort from grdSelected, top to bottom. SortLineID is
    ''' 1-based, so the third row gets 3. A checked SortType box gives Desc, otherwise Asc. An empty
    ''' grdSelected leaves no details.
    ''' </summary>
    Private Sub pUpdateCurSortFromForm()
        With Me.m_SortHeaderTbl.SortDetailTbl
            .Rows.Clear()
            Dim lIndex As Integer
            Dim oRow As ExportedRow
            Dim oDetailRecord As CSortDetailTbl.CSortDetailRecord
            For lIndex = 0 To Me.grdSelected.Rows.UBound
                oRow = Me.grdSelected.Rows(lIndex)
                oDetailRecord = .NewRecord
                With oDetailRecord
                    .TableAlias = oRow("TableAlias").Value
                    .FieldName = oRow("FieldName").Value
                    .SortType = CType(IIf(oRow("SortType").Value = True, lbeSortType.Desc, lbeSortType.Asc), lbeSortType)
                    .SortLineID = lIndex + 1
                End With
                .Rows.AddObject(oDetailRecord)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Tells whether oField's value differs from the same-named field in oTable; a name missing
    ''' from oTable gives False. Dates differ when both are dates; when only oField holds a date, it
    ''' must be later than the cutoff in the code. In the expand table a Flag value of 0 counts as
    ''' unset, and a bound CtlTextEditor with empty text counts as unset. Otherwise the values are
    ''' compared as strings.
    ''' </summary>
    Private Function pFieldValueIsSet(ByVal oField As TField, ByVal oTable As TTableBase, Optional ByVal bExpandTbl As Boolean = False) As Boolean
        If oTable.Fields.ContainsKey(oField.Name) Then
            If oField.MyDataCategory = MyDataCategory.DateTime Then
                If IsDate(oField.Value) AndAlso IsDate(oTable.Fields(oField.Name).Value) Then
                    Return oField.Value <> oTable.Fields(oField.Name).Value
                Else
                    If IsDate(oField.Value) Then
                        Return oField.Value > CDate("01/01/1910")
                    Else
                        Return False
                    End If
                End If
            Else
                If bExpandTbl AndAlso oField.MyDataCategory = MyDataCategory.Flag Then
                    If oField.Value = 0 Then
                        Return False
                    Else
                        Return CStr(oField.Value) <> oTable.Fields(oField.Name).Value
                    End If

                ElseIf oField.HasBindedControl AndAlso TypeOf oField.BindedControl.FormControl Is CtlTextEditor Then
                    Dim TmpCtl As CtlTextEditor = CType(oField.BindedControl.FormControl, CtlTextEditor)
                    If Len(TmpCtl.EditorValue) < 1 Then
                        Return False
                    Else
                        Return CStr(oField.Value) <> oTable.Fields(oField.Name).Value
                    End If
                Else
                    Return CStr(oField.Value) <> oTable.Fields(oField.Name).Value

                End If
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Does nothing when the source grid has no row with this field-name key.
    ''' </summary>
    Private Sub pMoveToRight(ByVal oSourGrid As NetGrid, ByVal sRowKey As String)
        If oSourGrid.Rows.Contains(sRowKey) Then
            Me.pMoveToRight(oSourGrid, oSourGrid.Rows(sRowKey))
        End If
    End Sub

    ''' <summary>
    ''' Appends a row with an empty key to grdSelected, copies the three shared columns and removes
    ''' the source row. SortType is not copied, so the direction is set afterwards by
    ''' pStartModifySort or by the user.
    ''' </summary>
    Private Sub pMoveToRight(ByVal oSourGrid As NetGrid, ByVal oSourRow As ExportedRow)
        Dim oDestRow As ExportedRow = Me.grdSelected.Rows.Add("")
        Me.pCopyRowToRow(oSourRow, oDestRow)
        oSourGrid.Rows.Remove(oSourRow.RowIndex)
    End Sub

    Private Sub pMoveToRight(ByVal oSourGrid As NetGrid, ByVal lRow As Integer)
        If oSourGrid.RowIsValid(lRow) = False Then
            Return
        End If
        Me.pMoveToRight(oSourGrid, oSourGrid.Rows(lRow))
    End Sub

    Private Sub pCopyRowToRow(ByVal oSourRow As ExportedRow, ByVal oDestRow As ExportedRow)
        With oSourRow
            oDestRow("TableAlias").Value = .Item("TableAlias").Value
            oDestRow("FieldName").Value = .Item("FieldName").Value
            oDestRow("FieldText").Value = .Item("FieldText").Value
        End With

    End Sub

    ''' <summary>
    ''' Alias "a" sends the row back to grdMain, and any other alias to grdExpand. The row is
    ''' re-keyed by field name so later key lookups find it, but it is appended at the end rather
    ''' than at its old position.
    ''' </summary>
    Private Sub pMoveToLeft(ByVal oSourGrid As NetGrid, ByVal oSourRow As ExportedRow)
        Dim oDestGrid As NetGrid
        If oSourRow("TableAlias").Value = "a" Then
            oDestGrid = Me.grdMain
        Else
            oDestGrid = grdExpand
        End If
        Dim oDestRow As ExportedRow = oDestGrid.Rows.Add(oSourRow("FieldName").Value)
        Me.pCopyRowToRow(oSourRow, oDestRow)

        oSourGrid.Rows.Remove(oSourRow.RowIndex)
    End Sub

    Private Sub pMoveToLeft(ByVal oSourGrid As NetGrid, ByVal lRow As Integer)
        If oSourGrid.RowIsValid(lRow) = False Then
            Return
        End If
        Me.pMoveToLeft(oSourGrid, oSourGrid.Rows(lRow))
    End Sub

    Private Sub btnToLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToLeft.Click
        If Me.grdSelected.RowIsValid(Me.grdSelected.CurrentRowIndex) Then
            Me.pMoveToLeft(Me.grdSelected, Me.grdSelected.Rows(Me.grdSelected.CurrentRowIndex))
        End If
    End Sub

    Private Sub btnToRight1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToRight1.Click
        If Me.grdMain.RowIsValid(Me.grdMain.CurrentRowIndex) Then
            Me.pMoveToRight(Me.grdMain, Me.grdMain.CurrentRowIndex)
        End If
    End Sub

    Private Sub btnToRight2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToRight2.Click
        If Me.grdExpand.RowIsValid(Me.grdExpand.CurrentRowIndex) Then
            Me.pMoveToRight(Me.grdExpand, Me.grdExpand.CurrentRowIndex)
        End If
    End Sub

    Private Sub btnToUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToUp.Click
        ' The first row cannot move up; the current row swaps with the one above it.
        If Me.grdSelected.CurrentRowIndex > 0 AndAlso Me.grdSelected.RowIsValid(Me.grdSelected.CurrentRowIndex) Then
            Me.pExchangeRows(Me.grdSelected.Rows(Me.grdSelected.CurrentRowIndex), Me.grdSelected.Rows(Me.grdSelected.CurrentRowIndex - 1))
        End If
    End Sub

    Private Sub btnToDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToDown.Click
        ' The last row (index UBound) cannot move down.
        If Me.grdSelected.CurrentRowIndex < Me.grdSelected.Rows.UBound AndAlso Me.grdSelected.RowIsValid(Me.grdSelected.CurrentRowIndex) Then
            Me.pExchangeRows(Me.grdSelected.Rows(Me.grdSelected.CurrentRowIndex), Me.grdSelected.Rows(Me.grdSelected.CurrentRowIndex + 1))
        End If
    End Sub

    ''' <summary>
    ''' Swaps every column value, SortType included, through a temporary array, then makes the moved
    ''' row current; e.g. moving row 2 up swaps rows 2 and 1 and leaves row 1 current.
    ''' </summary>
    Private Sub pExchangeRows(ByVal oSourRow As ExportedRow, ByVal oDestRow As ExportedRow)
        oSourRow.Grid.BeginUpdate()
        Dim aTemp(oSourRow.Grid.Columns.UBound) As Object
        Dim lIndex As Integer
        For lIndex = 0 To oSourRow.Grid.Columns.UBound
            aTemp(lIndex) = oDestRow(lIndex).Value
        Next
        For lIndex = 0 To oSourRow.Grid.Columns.UBound
            oDestRow(lIndex).Value = oSourRow(lIndex).Value
            oSourRow(lIndex).Value = aTemp(lIndex)
        Next
        oDestRow.Grid.CurrentRowIndex = oDestRow.RowIndex
        oSourRow.Grid.EndUpdate()
    End Sub

    ''' <summary>
    ''' Double-clicks reuse the button handlers, which ignore their EventArgs, so passing Nothing is
    ''' enough.
    ''' </summary>
    Private Sub grdSelected_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Handles grdSelected.CellDoubleClick
        Me.btnToLeft_Click(sender, Nothing)
    End Sub

    Private Sub grdMain_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Handles grdMain.CellDoubleClick
        Me.btnToRight1_Click(sender, Nothing)
    End Sub

    Private Sub grdExpand_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Handles grdExpand.CellDoubleClick
        Me.btnToRight2_Click(sender, Nothing)
    End Sub

End Class
