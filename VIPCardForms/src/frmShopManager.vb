' Shows the shops in a docked grid and runs the shop commands from the toolbar and the context
' menu: add, modify, delete, enable or disable, list setup, summary report, detail views and
' refresh. Loading builds the shop table and the data view, connects the event handlers, formats
' the grid, builds menus from the user's rights under C_FuncKey and fills the grid through the
' shop data manager. A context-menu click is turned into function arguments and sent to the
' toolbar handler, so both paths use one dispatcher. Edits go through m_ShopTbl, while reading and
' formatting the grid use m_ShopDataView.
Imports VIPCardLibrary
Imports lbDataAccessHelper
Imports beldeLio.lbnDrawEngine
Imports beldeLio.lbnCommon
Imports WeifenLuo.WinFormsUI.Docking

Public Class frmShopManager : Inherits DockContent : Implements INetGridEnquiry, IEnquiryForm
    ''' <summary>
    ''' Rights key for this form; it fills the toolbar and is looked up in the user's functions to
    ''' build the context menu.
    ''' </summary>
    Public Const C_FuncKey As String = "sysShopSetup"
    Dim m_ShopDataView As Sales.CShopDataView
    Dim m_MenuManager As lbDataAccessHelper.lbnMenu.CMenuManager
    ''' <summary>
    ''' Guards against attaching the grid and menu handlers twice; it is cleared when they are
    ''' detached.
    ''' </summary>
    Dim m_bAddHandler As Boolean = False
    Dim m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    ''' <summary>
    ''' Created only on the first load and reused by later loads, including Refresh, because
    ''' OnMyFormLoad builds it only when it is Nothing.
    ''' </summary>
    Dim m_ShopDataManager As fensaDex.lbnSales.CShopDataManager
    Dim m_ShopTbl As Sales.CShopTbl

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function

    ''' <summary>
    ''' Opens frmShop in modify mode for the current row, except when the click is on a tree-node
    ''' column. The dialog result is not acted on, so nothing is refilled here.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If grd.Columns(e.ColumnIndex).ColumnType <> beldeLio.Enums.NetGridColumnType.TreeNode Then
            If grd.CurrentCell.IsValid Then
                Dim frmMO As System.Windows.Forms.Form
                frmMO = New frmShop(m_ShopTbl, lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
                If frmMO.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Replaces stored codes with display text. A cut-off date earlier than CFormat.MinUsedDate
    ''' shows a "not set" placeholder, and a numeric owner ID becomes a user name. Any other column
    ''' found in the view's field dictionary with combo fill items has its integer code, such as 3,
    ''' replaced by GetValue(3).
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim fld As lbDataAccessHelper.lbnDataAccess.TField
        Select Case e.Cell.Column.Name
            Case "CUT_OFF_DATE"
                ' CDate requires the cell value to convert to a date; this case assumes the column
                ' always holds one.
                If CDate(e.Value) < CFormat.MinUsedDate Then
                    e.Value = " 未设置"
                End If
            Case "ShopOwnerUserID"
                If IsNumeric(e.Value) Then
                    e.Value = g_App.AllUserComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            Case Else
                fld = Nothing
                ' TryGetValue leaves fld as Nothing for columns the view doesn't define, so those
                ' cells keep their raw value.
                If m_ShopDataView.Fields.TryGetValue(e.Cell.Column.Name, fld) Then
                    If fld.HasComboBoxFillItems Then
                        e.Value = fld.ComboBoxFillItems.GetValue(CInt(e.Value))
                    End If
                End If
        End Select
    End Sub


    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_ShopDataView
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As frmGrid_Control
        frm = New frmGrid_Control(Me, m_ShopDataView)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        OnFillGrid(nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' The requested row range is ignored; the manager fills the whole tree grid with Now passed as
    ''' both date arguments, so paging and ReFillGrid produce the same full fill.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        m_ShopDataManager.FillGridTreeView(Now, Now)
    End Sub

    ''' <summary>
    ''' Grid handlers attach only when the data view exists, and the menu handler only when the menu
    ''' manager exists. The flag is still set when neither exists, so a later call attaches nothing
    ''' until OnSafeRemoveHandlers clears it.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            If Not m_ShopDataView Is Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            End If
            If Not m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub

    ''' <summary>
    ''' Besides detaching, this drops the data view and disposes the menu manager. The form then
    ''' needs OnMyFormLoad again before it can format, fill or show menus.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If Not m_ShopDataView Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            m_ShopDataView = Nothing
        End If
        If Not m_MenuManager Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub

    ''' <summary>
    ''' Builds the context menu from the subfunctions of C_FuncKey that the user holds: shortcut
    ''' items, with toolstrip/shortcut and separator types expanded. If the key isn't found, an
    ''' empty strip is still created. m_MenuManager must already exist, which OnMyFormLoad ensures.
    ''' </summary>
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        Dim func As lbDataAccessHelper.lbnUserRight.CFunc
        Dim funcs As lbDataAccessHelper.lbnUserRight.CFuncCollection
        Dim agrs As lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs
        If True Then
            func = g_App.UR.Funcs.Find(C_FuncKey)
            If Not func Is Nothing Then
                agrs = New lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs(func.FuncID, True, CFuncTypeList.ShortCutMenuItem)
                agrs.SetExpandFuncTypes(CFuncTypeList.ToolStripAndShortCutItem, CInt(CFuncTypeList.Seperator))
                funcs = func.GetSubFuncs(agrs)
                m_MenuManager.AddFromFuncs(funcs)
            End If
            grd.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
            grd.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
        End If
    End Sub

    ''' <summary>
    ''' Menu item names carry numeric function IDs. Non-numeric names and IDs the user doesn't hold
    ''' are ignored; the rest go to the toolbar dispatcher marked as a menu click.
    ''' </summary>
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
        Dim funcID As Integer
        Dim func As lbDataAccessHelper.lbnUserRight.CFunc
        Dim agrs As lbDataAccessHelper.lbnUserRight.CFuncExecArgs
        If IsNumeric(e.MenuItem.Name) Then
            funcID = CInt(e.MenuItem.Name)
            If g_App.UR.Funcs.ContainsKey(funcID) Then
                func = g_App.UR.Funcs.Item(funcID)
                agrs = New lbDataAccessHelper.lbnUserRight.CFuncExecArgs(func, lbDataAccessHelper.lbnUserRight.lbeExecMethod.ByMenuClick)
                CtlToolBar1_ExecuteFunc(sender, agrs)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds a new view record in the requested state and copies the current grid row into it. It
    ''' returns Nothing when the grid is empty or the current row index is invalid.
    ''' </summary>
    Public Function GetCurrentRecord(ByVal eRecordState As lbDataAccessHelper.lbnDataAccess.lbeRecordState) As Sales.CShopDataView.CShopDataViewRecord
        If grd.Rows.Count > 0 AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
            Dim rec As Sales.CShopDataView.CShopDataViewRecord
            rec = DirectCast(m_ShopDataView.NewRecord(eRecordState), Sales.CShopDataView.CShopDataViewRecord)
            rec.GetValuesFromGridRow(grd.Rows.Item(grd.CurrentRowIndex), True)
            Return rec
        Else
            Return Nothing
        End If
    End Function
    Public Function GetSelectedMemberRecords() As List(Of Sales.CShopDataView.CShopDataViewRecord)
        Dim List As New List(Of Sales.CShopDataView.CShopDataViewRecord)

        Return List
    End Function

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' The order matters. The selected row is captured before anything is rebuilt, old handlers are
    ''' detached before the view is replaced, and handlers are attached only after the view and menu
    ''' manager exist. Menus are created before the grid is filled.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        Dim nCurrentRowIndex As Integer
        Dim lst As System.Windows.Forms.ImageList
        ' Given to the data manager as OldSelectedRowIndex so the fill can return to the row
        ' selected before a refresh.
        nCurrentRowIndex = grd.CurrentRowIndex
        If Not m_ShopDataView Is Nothing Then OnSafeRemoveHandlers()
        Call TCommonOperation.gFillCtlToolBar(C_FuncKey, CtlToolBar1, True)
        grd.GridID = "sysShopSetupList"
        grd.RowHeaders.Visible = False
        m_ShopTbl = New Sales.CShopTbl(g_App, True)
        m_ShopDataView = New Sales.CShopDataView(g_App)
        ' Synchronizes the view's underlying table before the grid is filled from it.
        g_App.AutoSynchronizeTable(New String() {m_ShopDataView.TableName})

        If m_ShopDataManager Is Nothing Then
            lst = g_App.AppService.GetImageList(VIPCardLibrary.Enums.lbeMenuImgList.CatgTreeImgList)
            m_ShopDataManager = New fensaDex.lbnSales.CShopDataManager(m_ShopDataView, grd, lst)
        End If
        m_ShopDataManager.OldSelectedRowIndex = nCurrentRowIndex
        ' A new menu manager on every load; the previous one was disposed by OnSafeRemoveHandlers
        ' when its handler had been attached.
        m_MenuManager = New TVIPMenuManager(g_App)
        OnSafeAddHandlers()
        CGridFormat.InitNetGrid(grd)
        grd.ImageList = g_App.AppService.GetImageList(VIPCardLibrary.Enums.lbeMenuImgList.MenuImgList_16)
        OnCreateMenus()
        OnFillGrid(0, 0)
    End Sub

    ''' <summary>
    ''' Runs the load inside a DB task that the Finally block always ends. On failure all form
    ''' controls are disabled and the message is shown. Refresh calls this again.
    ''' </summary>
    Private Sub frmShopManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            Call OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    Private Sub frmShopManager_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OnMyFormClosed(sender, e)
    End Sub


    ''' <summary>
    ''' Dispatches on case-insensitive substrings of the function key, and the first branch that
    ''' matches wins. For example, "shopAddNew" goes to the add branch before any later test is
    ''' tried.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmShop = Nothing
        Dim record As lbDataAccessHelper.lbnDataAccess.TRecordBase
        Dim reportFrm As frmSummaryReport
        Dim fBase As frmShopDataChangedDetail
        Dim viewRec As Sales.CShopDataView.CShopDataViewRecord
        ' Reset before each command so that the add branch sees only changes made by its own
        ' dialog.
        m_ShopTbl.DataChanged = False
        Dim sFuncKey As String = e.Func.KeyValue
        ' Creating a shop is refused in single-user mode and for users who don't own a shop.
        If InStr(sFuncKey, "AddNew", CompareMethod.Text) > 0 Then
            If TVersionInfo.gSupportMode = lbeSupportMode.SingleUser Then
                MsgBox("当前软件版本为单机版，不能创建分店！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Exit Sub
            End If
            If g_App.CurrentUser.IsShopOwner = False Then
                MsgBox("您不是店铺拥有者，不能创建新店铺！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Exit Sub
            End If

            frm = New frmShop(m_ShopTbl, lbnDataAccess.lbeEditStatus.esNew, Nothing)
            Call frm.ShowDialog()
            If m_ShopTbl.DataChanged Then
                m_ShopTbl.DataChanged = False
            End If
        ElseIf InStr(sFuncKey, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                frm = New frmShop(m_ShopTbl, lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                End If
            End If
        ElseIf InStr(sFuncKey, "Delete", CompareMethod.Text) > 0 Then
            ' Deletes only after confirmation. The record is built in deleted state from the
            ' current row and deleted inside a transaction. On success the transaction commits,
            ' the grid row is removed and gShopChanged is set. On failure it rolls back and shows
            ' any pending DB error.
            If grd.CurrentCell.IsValid Then
                If MsgBox("你确定要删除此店铺吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                    record = m_ShopTbl.NewRecord(lbnDataAccess.lbeRecordState.rsDeleted)
                    record.GetValuesFromGridRow(grd.CurrentCell.Row, False)
                    record.DB.BeginTransaction()
                    If record.Delete Then
                        record.DB.CommitTransaction()
                        grd.Rows.Remove(grd.CurrentCell.RowIndex)
                        g_App.gShopChanged = True
                    Else
                        record.DB.RollbackTransaction()
                        record.DB.DisplayErrorMsgIfExist()
                    End If
                End If
            End If
        ElseIf InStr(sFuncKey, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)
        ElseIf InStr(sFuncKey, "msgTotalReport", CompareMethod.Text) > 0 Then
            reportFrm = New frmSummaryReport
            g_App.MainForm.CallFormShowDialog(reportFrm)
        ElseIf InStr(sFuncKey, "Enabled", CompareMethod.Text) > 0 Then
            Call pSetRecordState(Enums.lbeState.Enabled)
        ElseIf InStr(sFuncKey, "Disabled", CompareMethod.Text) > 0 Then
            Call pSetRecordState(Enums.lbeState.Disabled)
        ElseIf InStr(sFuncKey, "shopDataDetail", CompareMethod.Text) > 0 Then
            ' The suffix chooses the view: 1 shows in-range data, 2 exception data, 3 unmodified
            ' data. A key with any other suffix matches the outer test but opens nothing.
            If grd.RowIsValid(grd.CurrentRowIndex) Then
                viewRec = Me.GetShopViewRecord
                If InStr(sFuncKey, "shopDataDetail1", CompareMethod.Text) > 0 Then
                    fBase = New frmShopDataChangedDetail(viewRec, Enums.lbeShopDataType.stInRangeData)
                    fBase.ShowDialog()
                ElseIf InStr(sFuncKey, "shopDataDetail2", CompareMethod.Text) > 0 Then
                    fBase = New frmShopDataChangedDetail(viewRec, Enums.lbeShopDataType.stExceptionData)
                    fBase.ShowDialog()
                ElseIf InStr(sFuncKey, "shopDataDetail3", CompareMethod.Text) > 0 Then
                    fBase = New frmShopDataChangedDetail(viewRec, Enums.lbeShopDataType.stUnModifyData)
                    fBase.ShowDialog()
                End If
            End If
        ElseIf InStr(sFuncKey, "Refresh") <> 0 Then
            ' Refresh reruns the full load, which rebuilds the tables, menus and handlers and
            ' refills the grid.
            frmShopManager_Load(Me, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Differs from GetCurrentRecord: the record state is fixed to added, the source row is
    ''' CurrentCell.Row rather than the row at CurrentRowIndex, and False is passed to
    ''' GetValuesFromGridRow.
    ''' </summary>
    Private Function GetShopViewRecord() As Sales.CShopDataView.CShopDataViewRecord
        Dim rec As Sales.CShopDataView.CShopDataViewRecord
        If grd.RowIsValid(grd.CurrentRowIndex) Then
            rec = DirectCast(m_ShopDataView.NewRecord(lbnDataAccess.lbeRecordState.rsAdded), Sales.CShopDataView.CShopDataViewRecord)
            rec.GetValuesFromGridRow(grd.CurrentCell.Row, False)
            Return rec
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Tells the navigator how many grid rows fit on one page.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs)
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Clicking a checkbox column header sets every row to the opposite of the first row's value.
    ''' If row 0 is checked, all rows become unchecked. An empty grid is left alone.
    ''' </summary>
    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick

        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim bCheck As Boolean = CBool(grd.Rows(0).Item(e.ColumnIndex).Value)
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not bCheck)
            End If
        End If


    End Sub

    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_ShopDataView
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Unlike GetActiveEnquiry, this returns a new, unfilled view on every call.
        Return New Sales.CShopDataView(g_App)
    End Function

    Private Sub grd_AfterRowEnter(ByVal sender As Object, ByVal e As RowAfterArgs) Handles grd.AfterRowEnter
        pUpdateButtonAndMenuState(e.RowIndex)
    End Sub

    ''' <summary>
    ''' The "Enabled" button and menu item are available only when the row isn't already enabled,
    ''' and "Disabled" only when it isn't already disabled. The state text is read through TxtToNum.
    ''' Nothing changes when the row is invalid or the grid has no State column.
    ''' </summary>
    Private Sub pUpdateButtonAndMenuState(ByVal nRowIndex As Integer)
        Dim nState As Integer
        If grd.RowIsValid(nRowIndex) AndAlso grd.Columns.Contains("State") Then
            nState = CInt(TxtToNum(CStr(grd.Rows(nRowIndex).Item("State").Value)))
            CtlToolBar1.UpdateButtonState("Enabled", nState <> Enums.lbeState.Enabled)
            CtlToolBar1.UpdateButtonState("Disabled", nState <> Enums.lbeState.Disabled)
            If Not m_MenuManager Is Nothing Then
                m_MenuManager.UpdateMenuItemState("Enabled", nState <> Enums.lbeState.Enabled)
                m_MenuManager.UpdateMenuItemState("Disabled", nState <> Enums.lbeState.Disabled)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes the state of the current row only, so the count reaches at most 1. The record is
    ''' built in modified state from the row and changes only if CanChangeState allows it. The grid
    ''' row is updated first, then only the State field is submitted and a system log entry is
    ''' written.
    ''' </summary>
    Private Sub pSetRecordState(ByVal bState As VIPCardLibrary.Enums.lbeState)
        Dim nChangeRecordsCount As Integer
        Dim row As beldeLio.lbnCommon.ExportedRow
        Dim rec As Sales.CShopTbl.CShopRecord
        If Not grd.RowIsValid(grd.CurrentRowIndex) Then
            Exit Sub
        End If
        g_App.DB.BeginTask()
        Try
            grd.BeginUpdate()
            nChangeRecordsCount = 0
            If grd.RowIsValid(grd.CurrentRowIndex) Then
                row = grd.Rows.Item(grd.CurrentRowIndex)
                rec = DirectCast(m_ShopTbl.NewRecord(lbnDataAccess.lbeRecordState.rsModified), Sales.CShopTbl.CShopRecord)
                rec.GetValuesFromGridRow(row, False)
                If rec.CanChangeState Then
                    rec.State = bState
                    rec.SetValuesToGridRow(row)
                    rec.SubmitFields("State")
                    nChangeRecordsCount += 1
                    g_App.AddSysLog(Enums.lbeLogOpType.ConfigLists, CStr(IIf(bState = Enums.lbeState.Enabled, "启用店面：", "冻结店面:") & rec.ShopName))
                End If
            End If
            grd.EndUpdate(True)
            pUpdateButtonAndMenuState(grd.CurrentRowIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            grd.EndUpdate(True)
            g_App.DB.EndTask()
        End Try
        ' Runs after the DB task has ended, so it reports any error the submit left, including one
        ' raised without an exception.
        g_App.DB.DisplayErrorMsgIfExist()

    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub


End Class
