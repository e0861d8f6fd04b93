' A list form for program tasks that shows a paged grid of one CProgramTaskTbl, filtered by the
' task-state node picked in the left tree and by a task type picked on the toolbar. Load builds
' the toolbar and tree, swaps in a new table and menu manager between removing and re-adding event
' handlers, sets the filter and attaches the table to the navigator, whose page events refill the
' grid through OnFillGrid. Toolbar clicks and popup-menu clicks both end in
' CtlToolBar1_ExecuteFunc, which adds, modifies, deletes, sets the type filter or reloads.
' m_bAddHandler pairs each handler attach with one detach.
Option Explicit On
Public Class frmProgramTaskList
    Implements INetGridEnquiry
    Implements IEnquiryForm

    Public Const C_FuncKey As String = "InnerProgramTaskList"
    ''' <summary>
    ''' Used twice: as the function key whose combo items are filled at load, and as a substring
    ''' tested in CtlToolBar1_ExecuteFunc.
    ''' </summary>
    Private Const C_TaskTypeKey As String = "IPTTaskType"

    Private m_ProgramTaskTbl As VIPCardLibrary.Sys.CProgramTaskTbl
    Private m_MenuManager As lbDataAccessHelper.lbnMenu.CMenuManager
    ''' <summary>
    ''' True while the grid and menu handlers are attached; it stops OnSafeAddHandlers from
    ''' attaching them twice.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private m_BeginUpdating As Boolean = False
    Private m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    ''' <summary>
    ''' A value of 0 or less means no task-type clause in the filter; it is set from e.ParamID of
    ''' the task-type function.
    ''' </summary>
    Private m_ProgramTaskTypeID As Integer = 0

#Region " INetGridEnquiry Members "
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        '返回 NetGrid
        Return Me.grd
    End Function
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If grd.CurrentCell.IsValid Then
            ' Opens the editor in modify mode on the current row, owned by the main form.
            Dim frm As New frmProgramTask(m_ProgramTaskTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
            frm.ShowDialog(g_App.MainForm)
        End If
    End Sub
    ''' <summary>
    ''' System-wide fill items for the column name take precedence over the table's own field combo
    ''' items; a column with neither keeps its raw value.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim ColName As String, FieldFillItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        ColName = e.Cell.Column.Name
        FieldFillItems = g_App.GetSysFillItems(ColName)
        If FieldFillItems IsNot Nothing Then
            e.Value = FieldFillItems.GetValue(e.Value)
        Else
            Dim FieldInfo As lbDataAccessHelper.lbnDataAccess.TField
            FieldInfo = Nothing
            If m_ProgramTaskTbl.Fields.TryGetValue(e.Cell.Column.Name, FieldInfo) Then
                If FieldInfo.HasComboBoxFillItems() Then
                    e.Value = FieldInfo.ComboBoxFillItems.GetValue(e.Value)
                End If
            End If
        End If
    End Sub
    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_ProgramTaskTbl
    End Function
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        '列控制按钮
        Dim frm As New frmGrid_Control(Me, m_ProgramTaskTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub
    ''' <summary>
    ''' Both row numbers are ignored; the navigator re-runs the enquiry itself.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        '刷新网格	
        Me.CtlDataNavigate1.RefreshEnquiry()
    End Sub
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        '填充网格
        Dim curRowIdx As Integer
        With Me.grd
            ' The current row is saved before Clear so the selection can survive the refill: if
            ' row 5 was selected and the new page has at least 6 rows, cell (5,0) is selected
            ' again, otherwise no selection is set.
            curRowIdx = grd.CurrentRowIndex
            ' A negative index means no selection, and then the position stored under the form
            ' name plus ".NetGrid" is used.
            If curRowIdx < 0 Then
                curRowIdx = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
            End If
            ' BeginUpdate and EndUpdate bracket the clear and fill so the grid is not redrawn row
            ' by row.
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grd)
            m_ProgramTaskTbl.FillGrid(Me.grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            If .RowIsValid(curRowIdx) Then .CurrentCell = .Cells(curRowIdx, 0)
            .EndUpdate(True)
        End With
    End Sub
    ''' <summary>
    ''' Each object gets handlers only if it exists, but the flag is set either way, so a later call
    ''' adds nothing until the handlers are removed.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        '安全地添加事件处理程序。
        If Not m_bAddHandler Then
            If m_ProgramTaskTbl IsNot Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            End If
            If m_MenuManager IsNot Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub
    ''' <summary>
    ''' Besides detaching, this drops the table and disposes the menu manager, so until OnMyFormLoad
    ''' creates new ones pExecEnquiry exits at once.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        '安全地移除事件处理程序。
        If (m_ProgramTaskTbl IsNot Nothing) AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            m_ProgramTaskTbl = Nothing
        End If
        If (m_MenuManager IsNot Nothing) AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        ' Cleared last because both blocks above test it.
        m_bAddHandler = False
    End Sub
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        TCommonOperation.gCreatePopupMenu(C_FuncKey, m_MenuManager, grd)
    End Sub
    ''' <summary>
    ''' Menu item names hold function IDs; a non-numeric name or an ID missing from the user's
    ''' rights is ignored, and a match goes through the toolbar handler marked ByMenuClick.
    ''' </summary>
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
        '响应菜单单击事件
        Dim FuncID As Integer
        If IsNumeric(e.MenuItem.Name) Then
            FuncID = CInt(e.MenuItem.Name)
            If g_App.UR.Funcs.ContainsKey(FuncID) Then
                Dim fe As lbDataAccessHelper.lbnUserRight.CFuncExecArgs
                Dim f As lbDataAccessHelper.lbnUserRight.CFunc
                f = g_App.UR.Funcs.Item(FuncID)
                fe = New lbDataAccessHelper.lbnUserRight.CFuncExecArgs(f, lbDataAccessHelper.lbnUserRight.lbeExecMethod.ByMenuClick)
                Me.CtlToolBar1_ExecuteFunc(sender, fe)
            End If
        End If
    End Sub
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        Dim F As lbDataAccessHelper.lbnUserRight.CFunc
        ' The task-type function's combo items are loaded from the task type table before the
        ' toolbar is built.
        F = g_App.UR.Funcs.FindQuick(C_TaskTypeKey)
        If F IsNot Nothing Then
            Dim PTT As New VIPCardLibrary.Sys.CProgramTaskTypeTbl(g_App)
            F.ComboBoxFillItems.AddFrom(PTT.TaskTypeComboBoxFillItems(True), True)
        End If

        '创建工具条
        TCommonOperation.gFillCtlToolBar(C_FuncKey, Me.CtlToolBar1, True)
        ' On first load the table is still Nothing, so the node selected here does not start a
        ' query through tvLeft_AfterSelect.
        LoadTreeViews()
        Me.grd.GridID = "InnerProgramTaskListList"
        Me.grd.RowHeaders.Visible = False
        ' Removing first matters on a reload: the old table is released and the old menu manager
        ' disposed before new ones replace them.
        OnSafeRemoveHandlers()
        m_ProgramTaskTbl = New VIPCardLibrary.Sys.CProgramTaskTbl(g_App, True)
        m_MenuManager = New VIPCardLibrary.TVIPMenuManager(g_App)

        OnSafeAddHandlers()
        CGridFormat.InitNetGrid(Me.grd)
        OnCreateMenus()
        ' False only sets UserFilterWhere before the table is attached; no query is forced here.
        pExecEnquiry(False)
        Me.CtlDataNavigate1.AttachEnquiry(m_ProgramTaskTbl, -1)
    End Sub
    ''' <summary>
    ''' Builds UserFilterWhere from the tree node and the task type. With state node 2 and type 7
    ''' the result is "TaskState=2" merged with "TaskTypeID=7" through MergeWhere_And; a node name
    ''' that converts to 0 or less gives an empty state clause, so only the type clause remains.
    ''' </summary>
    Private Sub pExecEnquiry(ByVal bForceRefresh As Boolean)
        '执行数据查询
        If m_ProgramTaskTbl Is Nothing Then Exit Sub
        Dim nState As Integer = 0
        Dim strWhere As String
        If Me.tvLeft.SelectedNode IsNot Nothing Then
            nState = CInt(mdlFuncs.TxtToNum(Me.tvLeft.SelectedNode.Name))
        End If
        strWhere = "TaskState=" & nState
        If nState <= 0 Then
            strWhere = ""
        End If
        If m_ProgramTaskTypeID > 0 Then
            strWhere = m_ProgramTaskTbl.MergeWhere_And(strWhere, "TaskTypeID=" & m_ProgramTaskTypeID)
        End If
        m_ProgramTaskTbl.UserFilterWhere = strWhere
        ' A forced refresh restarts the enquiry and then refreshes the navigator so the grid shows
        ' the new filter.
        If bForceRefresh Then
            Me.m_ProgramTaskTbl.NewEnquiry()
            Me.CtlDataNavigate1.RefreshEnquiry()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Loading runs inside a DB task; EndTask in Finally runs even when loading fails, and a
    ''' failure disables the form's controls and shows the message. The refresh function calls this
    ''' again to rebuild everything.
    ''' </summary>
    Private Sub frmProgramTaskList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
    Private Sub frmProgramTaskList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OnMyFormClosed(sender, e)
    End Sub
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmProgramTask = Nothing, strKey As String, PTK As VIPCardLibrary.Sys.CProgramTaskTbl.CProgramTaskRecord
        strKey = e.Func.KeyValue
        ' Functions are chosen by case-insensitive substring match on the key, tested in this
        ' order, so a key holding several of these words takes the first matching branch.
        If InStr(strKey, "AddNew", CompareMethod.Text) > 0 Then   '增加
            ' DataChanged is cleared before the dialog so only saves made in it trigger the
            ' refresh below; the table is also told which grid it relates to.
            m_ProgramTaskTbl.DataChanged = False
            m_ProgramTaskTbl.RelatedNetGrid = grd
            frm = New frmProgramTask(m_ProgramTaskTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            If m_ProgramTaskTbl.DataChanged Then
                Me.CtlDataNavigate1.RefreshEnquiry()
                m_ProgramTaskTbl.DataChanged = False
            End If
        ElseIf InStr(strKey, "Modify", CompareMethod.Text) > 0 Then '修改
            ' Unlike adding, modifying does not refresh the list after the dialog closes.
            If grd.CurrentCell.IsValid Then
                frm = New frmProgramTask(m_ProgramTaskTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
                frm.ShowDialog()
            End If
        ElseIf InStr(strKey, "Delete", CompareMethod.Text) > 0 Then   '删除
            If grd.RowIsValid(grd.CurrentRowIndex) Then
                If MsgBox("你确定要删除此任务吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' Builds a record in deleted state from the current grid row's values; the row
                    ' leaves the grid only when PutToRecycle returns True.
                    PTK = CType(m_ProgramTaskTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsDeleted), VIPCardLibrary.Sys.CProgramTaskTbl.CProgramTaskRecord)
                    PTK.GetValuesFromGridRow(grd.Rows(grd.CurrentRowIndex), False)
                    If PTK.PutToRecycle Then grd.Rows.Remove(grd.CurrentRowIndex)
                End If
            End If
        ElseIf InStr(strKey, "ListSetup", CompareMethod.Text) > 0 Then  '列设置	
            OnGridControlBtn_Click(sender, Nothing)
        ElseIf InStr(strKey, C_TaskTypeKey, CompareMethod.Text) > 0 Then
            ' The chosen task type becomes part of the filter and the list is re-queried at once.
            m_ProgramTaskTypeID = e.ParamID
            pExecEnquiry(True)
        ElseIf InStr(strKey, "IPTRefresh", CompareMethod.Text) > 0 Then
            ' Refreshing calls the Load handler again, which rebuilds the toolbar, tree, table and
            ' menus.
            g_App.OnBeforeRefresh(Me.m_ProgramTaskTbl)
            frmProgramTaskList_Load(Me, Nothing)
        End If
    End Sub
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator's page size is the number of rows the grid can show per page.
        e.GridRowsPerPage = Me.grd.RowsCountPerPage
    End Sub
    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

#Region " 技术选项目录 "
    ''' <summary>
    ''' Rebuilds the state tree with an all-tasks node followed by nodes given SC values 1, 2 and 3,
    ''' then selects the first node. pExecEnquiry reads the selected node's Name as the state
    ''' number.
    ''' </summary>
    Private Sub LoadTreeViews()
        Dim OC As lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode
        Dim SC As Byte
        Me.tvLeft.Nodes.Clear()
        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvLeft)
        m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.NormalTreeView)
        OC = New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("全部")
        m_CategTreeViewMgr.AddNode(OC)
        SC = 1
        OC = New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("新建", SC, "0")
        m_CategTreeViewMgr.AddNode(OC)
        SC = 2
        OC = New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("进行中", SC, "0")
        m_CategTreeViewMgr.AddNode(OC)
        SC = 3
        OC = New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("完成", SC, "0")
        m_CategTreeViewMgr.AddNode(OC)
        m_CategTreeViewMgr.LoadTree(False, True)
        If Me.tvLeft.Nodes.Count > 0 Then
            Me.tvLeft.SelectedNode = Me.tvLeft.Nodes(0)
        End If
    End Sub
    Private Sub grd_ColumnHeaderClick(ByVal sender As System.Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        Dim Bl As Boolean
        With Me.grd
            ' Only checkbox columns react: if the first row is checked the whole column is set to
            ' unchecked, otherwise to checked; a grid with no rows is left alone.
            If .Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
                If .Rows.Count > 0 Then
                    Bl = CBool(.Rows(0)(e.ColumnIndex).Value)
                    CGridFormat.CheckColumn(Me.grd, e.ColumnIndex <> 0, Not Bl)
                End If
            End If
        End With
    End Sub
    Private Sub tvLeft_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        ' The tree can raise this before the table exists during load, so a query runs only once
        ' the table is set.
        If (e.Node IsNot Nothing) AndAlso (m_ProgramTaskTbl IsNot Nothing) Then
            Call pExecEnquiry(True)
        End If
    End Sub
#End Region
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Me.m_ProgramTaskTbl
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Each call creates a new table with False, separate from the active table that was
        ' created with True.
        Return New VIPCardLibrary.Sys.CProgramTaskTbl(g_App, False)
    End Function

End Class
