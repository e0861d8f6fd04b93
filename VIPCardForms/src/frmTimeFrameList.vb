' Shows time-frame headers in grdHeader and, for the selected header, its detail rows in grdDetail
' one page at a time. Moving to a header row rebuilds m_TimeFrameHRecord and calls LoadTimeFrameD.
' That method takes the header table's detail table and attaches it to CtlDataNavigate1, whose
' page events call OnFillGrid to fill grdDetail for a row range. The two toolbars add, modify and
' delete headers and details through modal editor forms. Deletes run in a database transaction.
' Grid and menu handlers are attached and detached in pairs, guarded by m_bAddHandler.
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnMenu
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Public Class frmTimeFrameList
    Implements INetGridEnquiry, IEnquiryForm
    ''' <summary>
    ''' Key looked up in the current user's rights to find the function whose sub-functions become
    ''' the toolbar buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "sdTimeFrame"

    ''' <summary>
    ''' Created only once, on the first LoadTimeFrameH call. The detail table is always taken from
    ''' this table after setting its CurRecord.
    ''' </summary>
    Dim m_TimeFrameHTbl As CTimeFrameHTbl = Nothing
    Dim m_TimeFrameDTbl As CTimeFrameDTbl = Nothing
    ''' <summary>
    ''' Header record for the selected header row. It is rebuilt from the grid row on every row
    ''' change and passed to LoadTimeFrameD.
    ''' </summary>
    Dim m_TimeFrameHRecord As CTimeFrameHTbl.CTimeFrameHTblRecord = Nothing

    Dim m_MenuManager As lbDataAccessHelper.lbnMenu.CMenuManager
    ''' <summary>
    ''' True while the grid and menu handlers are attached, so repeated add calls don't subscribe
    ''' twice.
    ''' </summary>
    Dim m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    ''' <summary>
    ''' Set to True when a header add or modify dialog reports a change. Nothing on this form resets
    ''' it.
    ''' </summary>
    Public DataChanged As Boolean = False

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grdDetail
    End Function

    ''' <summary>
    ''' Opens the detail editor in modify mode on the clicked row, modal to the main form. Clicks on
    ''' an invalid cell do nothing.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If grdDetail.CurrentCell.IsValid() Then
            Dim frm As New frmTimeFrameD(m_TimeFrameDTbl, lbeEditStatus.esModify, grdDetail.CurrentCell.Row)
            frm.ShowDialog(g_App.MainForm)
        End If
    End Sub

    ''' <summary>
    ''' Swaps stored codes for display text. OpUserID goes through the all-users lookup. Any other
    ''' column is translated only if it matches a detail field with combo fill items; otherwise the
    ''' value shows unchanged.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Select Case e.Cell.Column.Name
            Case "OpUserID"
                e.Value = g_App.AllUserComboBoxFillItems.GetValue(e.Value)
            Case Else
                Dim oField As lbDataAccessHelper.lbnDataAccess.TField = Nothing
                If m_TimeFrameDTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                    If oField.HasComboBoxFillItems Then
                        e.Value = oField.ComboBoxFillItems.GetValue(e.Value)
                    End If
                End If
        End Select
    End Sub

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_TimeFrameDTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New frmGrid_Control(Me, m_TimeFrameDTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    ''' <summary>
    ''' Refills only the given row range into grdDetail, without clearing, reformatting or restoring
    ''' the selection as OnFillGrid does.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        m_TimeFrameDTbl.FillGrid(grdDetail, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Called by the navigator's page event with the start and end row numbers of the page to show.
    ''' It rebuilds the detail grid inside BeginUpdate/EndUpdate so the clear and refill redraw
    ''' once.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim nRowIndex = grdDetail.CurrentRowIndex
        ' Row 0 counts as "no selection" here. So a grid on its first row, or empty, falls back to
        ' the row index stored under the form name plus ".NetGrid".
        If nRowIndex <= 0 Then
            nRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
        End If
        With grdDetail
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grdDetail)
            m_TimeFrameDTbl.FillGrid(grdDetail, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            TGridOP.gFormatColumnsFormat(m_TimeFrameDTbl, grdDetail)
            .ExpandLastColumnWidth = True
            ' The restored index may point past the new page's rows. RowIsValid keeps it from
            ' selecting a row that doesn't exist.
            If .RowIsValid(nRowIndex) Then
                .CurrentCell = .Cells(nRowIndex, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Grid handlers need a detail table and the menu handler needs a menu manager. OnMyFormLoad
    ''' therefore calls this only after LoadTimeFrameD and after creating m_MenuManager.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            If Not (m_TimeFrameDTbl Is Nothing) Then
                AddHandler grdDetail.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler grdDetail.CellFormatting, AddressOf OnGrd_CellFormatting
            End If

            If Not (m_MenuManager Is Nothing) Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If

            m_bAddHandler = True
        End If
    End Sub

    ''' <summary>
    ''' Detaches handlers, then drops the detail table and disposes the menu manager. After this,
    ''' calls that read m_TimeFrameDTbl or m_MenuManager find Nothing.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If Not (m_TimeFrameDTbl Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler grdDetail.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grdDetail.CellFormatting, AddressOf OnGrd_CellFormatting
            m_TimeFrameDTbl = Nothing
        End If
        If Not (m_MenuManager Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub

    ''' <summary>
    ''' Uses m_MenuManager without a null check, so it must run after the manager is created in
    ''' OnMyFormLoad.
    ''' </summary>
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        With m_MenuManager.Items()
            .AddMenuItem("prRightsSetup", "行业菜单功能设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Config))
            .AddSeperator()
            .AddMenuItem("prParamSetup", "行业参数设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Properties))
        End With

        ' The context menu is built only after all items are added, so items added later would not
        ' appear in it.
        grdDetail.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
        grdDetail.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub

    ''' <summary>
    ''' Returns Nothing when the detail grid is empty or has no valid current row. Otherwise it
    ''' returns a fresh record in the requested state, filled from the current grid row.
    ''' </summary>
    Public Function GetCurrentRecord(ByVal eRecordState As lbDataAccessHelper.lbnDataAccess.lbeRecordState) As CTimeFrameDTbl.CTimeFrameDRecord
        If (grdDetail.Rows.Count > 0) AndAlso (grdDetail.RowIsValid(grdDetail.CurrentRowIndex)) Then
            Dim oRecord As CTimeFrameDTbl.CTimeFrameDRecord = DirectCast(m_TimeFrameDTbl.NewRecord(eRecordState), CTimeFrameDTbl.CTimeFrameDRecord)
            oRecord.GetValuesFromGridRow(grdDetail.Rows.Item(grdDetail.CurrentRowIndex), True)
            Return oRecord
        End If
        Return Nothing
    End Function

    Public Function GetSelectedMemberRecords() As List(Of CTimeFrameDTbl.CTimeFrameDRecord)
        Dim oRecordList As New List(Of CTimeFrameDTbl.CTimeFrameDRecord)

        Return oRecordList
    End Function

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' Order matters: toolbars, then header load, then grid setup, then menu manager, then detail
    ''' load, then handlers and menus. Each later step reads state set by an earlier one.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        ' Toolbar buttons come from the sub-functions of the right found by C_FuncKey. If the user
        ' lacks that right, the toolbar gets no buttons.
        With CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)
            Dim oRightFunc As CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not (oRightFunc Is Nothing) Then
                Dim oGetFuncsArgs As CGetSubFuncsArgs = _
                    New CGetSubFuncsArgs(oRightFunc.FuncID, _
                        True, _
CFuncTypeList.ToolStripMenuItem)
                Dim oFuncs As CFuncCollection = oRightFunc.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(oGetFuncsArgs), New CAddButtonArgs)
            End If
        End With
        ' The detail toolbar is built from the same right but starts disabled. LoadTimeFrameD
        ' enables it once a header record is given.
        With CtlToolBar2
            .AttachUserRecord(g_App.CurrentUser)
            Dim oRightFunc As CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not (oRightFunc Is Nothing) Then
                Dim oGetFuncsArgs As CGetSubFuncsArgs = _
                    New CGetSubFuncsArgs(oRightFunc.FuncID, _
                        True, _
CFuncTypeList.ToolStripMenuItem)
                Dim oFuncs As CFuncCollection = oRightFunc.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(oGetFuncsArgs), New CAddButtonArgs)
            End If
            .Enabled = False
        End With

        ' Fills the header grid and sets m_TimeFrameHRecord to the current header row, or to an
        ' empty record if there is none.
        LoadTimeFrameH()

        If m_TimeFrameHRecord Is Nothing Then
            m_TimeFrameHRecord = DirectCast(m_TimeFrameHTbl.NewRecord(lbeRecordState.rsUnknown), CTimeFrameHTbl.CTimeFrameHTblRecord)
        End If

        grdDetail.GridID = "sdTimeFrameList"
        grdDetail.RowHeaders.Visible = False
        ' Must exist before OnSafeAddHandlers and OnCreateMenus, which both read it.
        m_MenuManager = New TVIPMenuManager(g_App)
        CGridFormat.InitNetGrid(grdDetail)
        ' Attaches the detail table of the selected header to the navigator, which drives
        ' OnFillGrid for the first page.
        LoadTimeFrameD(m_TimeFrameHRecord)
        OnSafeAddHandlers()
        OnCreateMenus()
    End Sub

#Region "Windows Event Handlers"
    ''' <summary>
    ''' Wraps the whole load in a database task. EndTask runs in Finally, so it is reached on
    ''' failure too.
    ''' </summary>
    Private Sub frmTimeFrameList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            ' On any load error the form's controls are disabled and the message is shown, leaving
            ' the form open but inert.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub frmTimeFrameList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

#End Region

    ''' <summary>
    ''' Chooses the action by a case-insensitive substring test on the function key, checked in the
    ''' order AddNew, Modify, Delete. A key containing more than one of these takes the first match.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmTimeFrameH = Nothing
        Dim oRecord As TRecordBase
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then '新增
            ' Cleared before the dialog so the check afterwards reflects only changes made in this
            ' dialog.
            m_TimeFrameHTbl.DataChanged = False
            m_TimeFrameHTbl.RelatedNetGrid = grdHeader
            frm = New frmTimeFrameH(m_TimeFrameHTbl, lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            ' Only an add reloads the header grid. A modify sets the form's DataChanged but leaves
            ' the grid as the editor left it.
            If m_TimeFrameHTbl.DataChanged Then
                DataChanged = True
                LoadTimeFrameH()
                m_TimeFrameHTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then '修改
            ' Modify and delete act on grdHeader's current cell. Without a valid cell the command
            ' is ignored.
            If grdHeader.CurrentCell.IsValid() Then
                m_TimeFrameHTbl.RelatedNetGrid = grdHeader
                frm = New frmTimeFrameH(m_TimeFrameHTbl, lbeEditStatus.esModify, grdHeader.CurrentCell.Row)
                frm.ShowDialog()
                If m_TimeFrameHTbl.DataChanged Then
                    DataChanged = True
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then '删除
            If grdHeader.CurrentCell.IsValid Then
                If MsgBox("你确定要删除此时段吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' The delete record gets its key values from the current header row and is
                    ' marked deleted before Delete runs.
                    oRecord = m_TimeFrameHTbl.NewRecord(lbeRecordState.rsDeleted)
                    oRecord.GetValuesFromGridRow(grdHeader.CurrentCell.Row, False)
                    ' The grid row is removed only after commit. On a failed delete the
                    ' transaction rolls back and the row stays visible.
                    oRecord.DB.BeginTransaction()
                    If oRecord.Delete Then
                        oRecord.DB.CommitTransaction()
                        grdHeader.Rows.Remove(grdHeader.CurrentCell.RowIndex)
                    Else
                        oRecord.DB.RollbackTransaction()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same dispatch as the header toolbar, applied to the detail table and grdDetail.
    ''' </summary>
    Private Sub CtlToolBar2_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBar2.ExecuteFunc
        Dim frm As frmTimeFrameD = Nothing
        Dim oRecord As TRecordBase
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then '新增
            m_TimeFrameDTbl.DataChanged = False
            m_TimeFrameDTbl.RelatedNetGrid = grdDetail
            frm = New frmTimeFrameD(m_TimeFrameDTbl, lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            ' After an add, the navigator re-runs the enquiry instead of inserting the row
            ' locally, so paging stays consistent with the table.
            If m_TimeFrameDTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_TimeFrameDTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then '修改
            If grdDetail.CurrentCell.IsValid() Then
                m_TimeFrameDTbl.RelatedNetGrid = grdDetail
                frm = New frmTimeFrameD(m_TimeFrameDTbl, lbeEditStatus.esModify, grdDetail.CurrentCell.Row)
                frm.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then '删除
            If grdDetail.CurrentCell.IsValid Then
                If MsgBox("你确定要删除此用户吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' Builds a deleted-state record from the current detail row. It is committed
                    ' and removed from the grid only if Delete succeeds.
                    oRecord = m_TimeFrameDTbl.NewRecord(lbeRecordState.rsDeleted)
                    oRecord.GetValuesFromGridRow(grdDetail.CurrentCell.Row, False)
                    oRecord.DB.BeginTransaction()
                    If oRecord.Delete Then
                        oRecord.DB.CommitTransaction()
                        grdDetail.Rows.Remove(grdDetail.CurrentCell.RowIndex)
                    Else
                        oRecord.DB.RollbackTransaction()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' Tells the navigator how many rows fit on one visible page of grdDetail. This sets the
        ' start and end numbers it later passes to OnFillGrid.
        e.GridRowsPerPage = grdDetail.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Reloads the header grid, keeping the selected row where possible, then rebuilds
    ''' m_TimeFrameHRecord from whichever row ends up current.
    ''' </summary>
    Private Sub LoadTimeFrameH()
        ' The table is created and registered for automatic synchronisation only once. Later calls
        ' reuse it.
        If m_TimeFrameHTbl Is Nothing Then
            m_TimeFrameHTbl = New CTimeFrameHTbl(g_App)
            m_TimeFrameHTbl.StopUsingCache = True
            g_App.AutoSynchronizeTable(m_TimeFrameHTbl.TableName)
        End If

        With grdHeader
            Dim nRowIndex = .CurrentRowIndex
            ' As in OnFillGrid, index 0 or below falls back to the value stored under the form
            ' name plus ".NetGridH".
            If nRowIndex <= 0 Then
                nRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGridH")
            End If

            .BeginUpdate()
            .Clear()
            CGridFormat.InitNetGrid(grdHeader)
            CGridFormat.SetGridReadOnly(grdHeader)
            .RowHeaders.Visible = False
            m_TimeFrameHTbl.FillGrid(grdHeader, True)
            If .RowIsValid(nRowIndex) Then
                .CurrentCell = .Cells(nRowIndex, 0)
            End If
            .EndUpdate(True)
            ' A fresh record is made first, so with no valid current row the form keeps an empty
            ' header record rather than the previous one.
            m_TimeFrameHRecord = DirectCast(m_TimeFrameHTbl.NewRecord(lbeRecordState.rsUnknown), CTimeFrameHTbl.CTimeFrameHTblRecord)
            If .RowIsValid(.CurrentRowIndex) AndAlso .Rows.Count > 0 Then
                m_TimeFrameHRecord.GetValuesFromGridRow(.Rows.Item(.CurrentRowIndex), False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Clicking a checkbox column header toggles every row to the opposite of row 0's value. For
    ''' example, if row 0 is checked, all rows become unchecked.
    ''' </summary>
    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As ColumnAfterArgs) Handles grdDetail.ColumnHeaderClick
        If grdDetail.Columns(e.ColumnIndex).ColumnType = NetGridColumnType.CheckBox Then
            If grdDetail.Rows.Count > 0 Then
                ' Only row 0's value decides the toggle. Mixed values in other rows are
                ' overwritten.
                Dim boSelected As Boolean = CType(grdDetail.Rows.Item(0).Cells(e.ColumnIndex).Value, Boolean)
                CGridFormat.CheckColumn(grdDetail, e.ColumnIndex <> 0, Not (boSelected))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each header row change rebuilds the header record from the entered row and reloads the
    ''' details for it.
    ''' </summary>
    Private Sub grdH_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grdHeader.AfterRowEnter
        If (grdHeader.Rows.Count > 0) AndAlso (grdHeader.RowIsValid(e.RowIndex)) Then
            m_TimeFrameHRecord = DirectCast(m_TimeFrameHTbl.NewRecord(lbeRecordState.rsUnknown), CTimeFrameHTbl.CTimeFrameHTblRecord)
            m_TimeFrameHRecord.GetValuesFromGridRow(grdHeader.Rows.Item(e.RowIndex), False)
            m_TimeFrameHTbl.CurRecord = m_TimeFrameHRecord
            LoadTimeFrameD(m_TimeFrameHRecord)
        End If
    End Sub

    ''' <summary>
    ''' Setting CurRecord before reading TimeFrameDTbl makes the detail table belong to the given
    ''' header. The navigator is then re-attached to that table.
    ''' </summary>
    Private Sub LoadTimeFrameD(ByVal oTimeFrameHRecord As CTimeFrameHTbl.CTimeFrameHTblRecord)
        m_TimeFrameHTbl.CurRecord = oTimeFrameHRecord
        m_TimeFrameDTbl = m_TimeFrameHTbl.TimeFrameDTbl
        m_TimeFrameDTbl.StopUsingCache = True
        CtlDataNavigate1.AttachEnquiry(m_TimeFrameDTbl, -1)
        lblCurTimeFrameH.Text = "当前时段类型：" & oTimeFrameHRecord.TFName
        ' The detail toolbar is usable only while a header record is given.
        If oTimeFrameHRecord IsNot Nothing Then
            CtlToolBar2.Enabled = True
        Else
            CtlToolBar2.Enabled = False
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub CtlToolBar2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub grdHeader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdHeader.Load

    End Sub

    Private Sub CtlToolBar1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    ''' <summary>
    ''' The navigator's active enquiry is the detail table for the current header.
    ''' </summary>
    Public Function GetActiveEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_TimeFrameDTbl
    End Function

    Public Function GetSourceEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Returns a new table from the detail table rather than the attached instance itself.
        Return m_TimeFrameDTbl.NewTable
    End Function
End Class
