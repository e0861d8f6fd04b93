' Shows members in a paged grid and lets the user filter, sort and act on them. On load,
' OnMyFormLoad builds one member table and gives it to the operation object, the main enquiry and
' the saved search and sort header tables. It fills the toolbar, the context menu, two left-hand
' trees (member grade and card state) and the filter and sort combo boxes, then attaches the
' enquiry to CtlDataNavigate1. Each tree click, combo pick or dialog callback writes
' UserFilterWhere or UserOrderBySegment on the shared enquiry, calls NewEnquiry and
' RefreshEnquiry. The navigator then raises a page event that lands in OnFillGrid. m_BeginUpdating
' is raised during load and during code-driven combo changes so that selection events do not start
' extra enquiries.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnDragTree
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Sys.Msg
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary
Imports VIPCardIcons
Imports VIPCardForms.NSales.NMember


''' <summary>
''' A dockable form that implements the grid, enquiry-form and search/sort interfaces, so other
''' forms can read its grid and enquiry and push filters and sorts back into it.
''' </summary>
Public Class frmMemberList
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements INetGridEnquiry, IEnquiryForm, ISearch_SortForm

    ''' <summary>
    ''' Key used to find this form's function record in g_App.UR.Funcs; that record's sub-functions
    ''' become the toolbar buttons and context menu items, and its FuncID is passed to the import
    ''' form.
    ''' </summary>
    Public Const C_FuncKey As String = "memMemberList"
    ''' <summary>
    ''' Key of the toolbar item in front of which the filter combo box and its label are inserted.
    ''' </summary>
    Private Const C_SearchKey As String = "memSearch"
    ''' <summary>
    ''' Member table shared by m_MemberOp, m_MemberMainEnquiry and the header tables, and read by
    ''' cell formatting; OnSafeRemoveHandlers sets it to Nothing, which turns the formatting and
    ''' tree handlers into no-ops.
    ''' </summary>
    Private m_MemberTbl As CMemberTbl   '记录集
    Private m_MemberOp As TMemberOp
    Private m_MemberMainEnquiry As CMemberMainEnquiry = Nothing
    Private m_SearchHeaderTbl As CSearchHeaderTbl = Nothing
    Private m_SortHeaderTbl As CSortHeaderTbl = Nothing
    Private m_MenuManager As CMenuManager   '菜单管理器
    ''' <summary>
    ''' Guards against adding the grid and menu handlers twice; OnSafeAddHandlers sets it and
    ''' OnSafeRemoveHandlers clears it.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

    '以下与过滤器、排序器相关的变量
    Private WithEvents m_SearchComboBox As ToolStripComboBox
    Private WithEvents m_SortComboBox As ToolStripComboBox
    ''' <summary>
    ''' True while the form is loading or the combo boxes are being changed by code; the tree and
    ''' combo selection handlers exit early while it is set, so they do not start an enquiry.
    ''' </summary>
    Private m_BeginUpdating As Boolean = False
    ''' <summary>
    ''' Search and sort dialogs are created on first use and then reused by later toolbar clicks.
    ''' </summary>
    Private m_frmMemberSearchList As frmMemberSearchList = Nothing
    Private m_frmSortList As frmSortList = Nothing

    '-----------------------------------------------------
    '以下为实现接口 INetGridEnquiry , IEnquiryForm
    '-----------------------------------------------------
    '-------实现接口 INetGridEnquiry ----------------
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        ' Returned as Object to satisfy the interface; callers cast it back to NetGrid, as
        ' OnMyFormLoad does when it reads GridID.
        Return grd
    End Function
    ''' <summary>
    ''' A double-click takes the same path as the Modify toolbar function.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        pModifyMemberInfo()
    End Sub
    ''' <summary>
    ''' Turns stored codes into display text, trying in order: system fill items keyed by column
    ''' name, the Cut_Off_Date rule, fill items of the member table's own fields, then the expand
    ''' table's fields. Only the first source that knows the column is used. Nothing happens until
    ''' m_MemberTbl exists.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        If (m_MemberTbl IsNot Nothing) Then
            Dim sFieldKey As String = e.Cell.Column.Name
            Dim oIntKeyValueList As TIntKeyValueList = g_App.GetSysFillItems(sFieldKey)
            If oIntKeyValueList IsNot Nothing Then
                ' The cell holds an integer code, and the list gives its text; for example, code 2
                ' shows whatever text the list stores for 2.
                e.Value = oIntKeyValueList.GetValue(CInt(e.Value))
            ElseIf StrComp(sFieldKey, "Cut_Off_Date", CompareMethod.Text) = 0 Then
                If e.Value <= CFormat.MinUsedDate Then  '截止时间 规定是日期 >2000的，否则不显示，如1900，1970，1980
                    e.Value = "永久有效"
                End If
            Else
                Dim oField As TField = Nothing
                ' The member table's own fields are checked before the expand table, so a column
                ' name present in both uses the main table's fill items.
                If m_MemberTbl.Fields.TryGetValue(sFieldKey, oField) Then
                    If oField.HasComboBoxFillItems Then
                        e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
                    End If
                ElseIf m_MemberTbl.HasExpandTable AndAlso m_MemberTbl.ExpandTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                    If oField.HasComboBoxFillItems Then
                        e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
                    End If
                End If
            End If
        End If
    End Sub
    '-------实现接口 IEnquiryForm ----------------
    Public Function CurrentTable() As TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_MemberTbl
    End Function
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        ' The grid-setup dialog receives this form and the live enquiry, and opens modally over
        ' the main form.
        Dim frm As New frmGrid_Control(Me, m_MemberMainEnquiry)
        frm.AddMustSelectFields(m_MemberTbl.GetMustSelectedFieldList)
        frm.ShowDialog(g_App.MainForm)
    End Sub
    ''' <summary>
    ''' The row range is ignored; RefreshEnquiry re-runs the enquiry, and the navigator's page event
    ''' then calls OnFillGrid with the actual range.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        CtlDataNavigate1.RefreshEnquiry()
    End Sub
    ''' <summary>
    ''' Redraws the current page: it remembers the current row, clears the grid, fills it from the
    ''' enquiry for the given row range, and adds the selection column. It also shows State as an
    ''' image, restores the current row if it still exists, and recomputes the footer totals.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim nCurrentRowIndex As Integer = grd.CurrentRowIndex
        ' Row index 0 or less, including the first row, falls back to a row index kept in the
        ' global value store under the form name plus ".NetGrid".
        If (nCurrentRowIndex <= 0) Then
            nCurrentRowIndex = CInt(g_App.AppService.GlobalValue(Me.Name + ".NetGrid"))
        End If
        Dim g As NetGrid = grd
        ' All changes are batched between BeginUpdate and EndUpdate(True) so the grid repaints
        ' once.
        g.BeginUpdate()
        g.Clear()

        CGridFormat.SetGridReadOnly(grd)
        grd.AllowUserToAddRows = False
        Me.m_MemberMainEnquiry.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
        ' Added after the fill because Clear above empties the grid; the batch handlers below read
        ' each row's "Selected" cell to decide which members to act on.
        CGridFormat.AddSelectedColumn(grd)
        If grd.Columns.Contains("State") Then
            ' Each State value is used as a key into grd.ImageList, which OnMyFormLoad sets to the
            ' card image list.
            grd.Columns("State").ColumnType = NetGridColumnType.Image
            grd.Columns("State").ValueIsImageIdx_Key = True
        End If
        ' Guards against the remembered row lying past the end of a shorter page.
        If g.RowIsValid(nCurrentRowIndex) Then
            g.CurrentCell = g.Cells(nCurrentRowIndex, 0)
        End If
        ' Footer totals are computed from the rows just filled, so they cover the current page
        ' only.
        pCalcSubTotal()
        g.EndUpdate(True)
        g = Nothing
    End Sub
    Public Function GetActiveEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_MemberMainEnquiry
    End Function
    ''' <summary>
    ''' Each call builds a new table and enquiry that is separate from m_MemberMainEnquiry, so
    ''' changes a caller makes to it do not touch the grid's enquiry.
    ''' </summary>
    Public Function GetSourceEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Dim oMemberTbl As New CMemberTbl(g_App, True, False)
        Return New CMemberMainEnquiry(oMemberTbl)
    End Function
    ''' <summary>
    ''' Each handler is attached only if its source object exists, but the flag is set either way.
    ''' OnMyFormLoad therefore creates the table and menu manager before calling this method.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If m_bAddHandler = False Then
            If m_MemberTbl IsNot Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            End If
            If m_MenuManager IsNot Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub
    ''' <summary>
    ''' Besides detaching the handlers, this drops the member table and disposes the menu manager. A
    ''' reload through OnMyFormLoad must therefore recreate both, which it does right after calling
    ''' this method.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If (m_MemberTbl IsNot Nothing) AndAlso (m_bAddHandler = True) Then
            RemoveHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            m_MemberTbl = Nothing
        End If
        If (m_MenuManager IsNot Nothing) AndAlso (m_bAddHandler = True) Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If

        m_bAddHandler = False
    End Sub
    ''' <summary>
    ''' Builds the context menu from the sub-functions of C_FuncKey, including shortcut items and
    ''' separators; the click handler treats a numeric item name as a function ID.
    ''' </summary>
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        If True Then
            Dim oFunc As CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If oFunc IsNot Nothing Then
                Dim oSubFuncArgs As New CGetSubFuncsArgs(oFunc.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                oSubFuncArgs.SetExpandFuncTypes(CFuncTypeList.ShortCutMenuItem, CFuncTypeList.Seperator)
                Dim oSubFuncs As CFuncCollection = oFunc.GetSubFuncs(oSubFuncArgs)
                Me.m_MenuManager.AddFromFuncs(oSubFuncs)
            End If
            ' The menu strip is built even when the function record is missing, so m_MenuManager
            ' must already exist; OnMyFormLoad creates it earlier.
            Me.grd.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
            Me.grd.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
        End If
    End Sub
    ''' <summary>
    ''' Sends menu clicks to the toolbar dispatcher, so both entry points behave the same; items
    ''' with non-numeric names, or IDs not in the user's function list, are ignored.
    ''' </summary>
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
        If IsNumeric(e.MenuItem.Name) Then
            Dim nFuncID As Integer = CInt(e.MenuItem.Name)
            If g_App.UR.Funcs.ContainsKey(nFuncID) Then
                Dim oFunc As CFunc = g_App.UR.Funcs.Item(nFuncID)
                Dim oArgs0 As New CFuncExecArgs(oFunc, lbeExecMethod.ByMenuClick)
                Me.CtlToolBar1_ExecuteFunc(sender, oArgs0)
            End If
        End If
    End Sub
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed

        OnSafeRemoveHandlers()   '先移出事件处理函数
    End Sub
    ''' <summary>
    ''' Order matters here. Handlers are removed first because memRefresh re-runs this method. The
    ''' table is created before the objects built from it. GridID is set before the saved grid
    ''' control is looked up. The combo boxes exist before LoadUserSearchs and LoadUserSorts fill
    ''' them. The enquiry is attached last, so the first fill finds everything ready.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad

        OnSafeRemoveHandlers()

        m_MemberTbl = New CMemberTbl(g_App, True, True)
        m_MenuManager = New TVIPMenuManager(g_App)
        m_MemberOp = New TMemberOp(m_MemberTbl)
        m_MemberMainEnquiry = New CMemberMainEnquiry(m_MemberTbl)
        m_SearchHeaderTbl = New CSearchHeaderTbl(g_App, m_MemberTbl.TableName)
        m_SortHeaderTbl = New CSortHeaderTbl(g_App, m_MemberTbl.TableName)

        ' GridID is the key used on the next step to find this grid's saved control settings.
        grd.GridID = "memMemberListList"
        grd.RowHeaders.Visible = False

        ' Applies the saved grid control settings to the enquiry before its first fill.
        TAppService.gGetGridControl(CType(GetNetGrid(), NetGrid).GridID).ApplyToEnquiry(m_MemberMainEnquiry)

        With CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)

            Dim oFunc As CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If oFunc IsNot Nothing Then
                Dim oSubFuncArgs As New CGetSubFuncsArgs(oFunc.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                Dim oSubFuncs As CFuncCollection = oFunc.GetSubFuncs(True)
                ' Only sub-functions of ToolStripMenuItem type, as requested through oSubFuncArgs,
                ' become toolbar buttons.
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(oSubFuncArgs), New CAddButtonArgs())
            End If
            '在此加入 "过滤器"
            Dim oFilterButton As ToolStripItem = .FindToolStripItem(C_SearchKey)
            If oFilterButton IsNot Nothing Then
                ' The combo box is reused on reload, and the Contains check stops a second combo
                ' and label from being inserted when memRefresh runs this method again.
                If m_SearchComboBox Is Nothing Then m_SearchComboBox = New ToolStripComboBox
                m_SearchComboBox.DropDownStyle = ComboBoxStyle.DropDownList
                Dim nSearchButtonIdx As Integer = .ToolStripCtl.Items.IndexOf(oFilterButton)
                Dim lbl As ToolStripLabel = Nothing
                If Not .ToolStripCtl.Items.Contains(m_SearchComboBox) Then
                    ' The combo and then the label are inserted at the same index, so the toolbar
                    ' reads label, combo box, filter button.
                    .ToolStripCtl.Items.Insert(nSearchButtonIdx, m_SearchComboBox)
                    lbl = New ToolStripLabel("过滤器：")
                    lbl.AutoSize = True
                    .ToolStripCtl.Items.Insert(nSearchButtonIdx, lbl)
                End If
                m_SearchComboBox.Enabled = True

                '在此加入 "排序器"
                oFilterButton = .FindToolStripItem("memSort")
                If oFilterButton IsNot Nothing Then
                    If m_SortComboBox Is Nothing Then m_SortComboBox = New ToolStripComboBox
                    m_SortComboBox.DropDownStyle = ComboBoxStyle.DropDownList
                    If Not .ToolStripCtl.Items.Contains(m_SortComboBox) Then
                        ' Narrows the sort combo by 25 on its first insertion if it is wider than
                        ' 50; for example, 100 becomes 75.
                        If m_SortComboBox.Width > 50 Then m_SortComboBox.Width = m_SortComboBox.Width - 25
                        nSearchButtonIdx = .ToolStripCtl.Items.IndexOf(oFilterButton)
                        .ToolStripCtl.Items.Insert(nSearchButtonIdx, m_SortComboBox)
                        lbl = New ToolStripLabel("排序器：")
                        lbl.AutoSize = True
                        .ToolStripCtl.Items.Insert(nSearchButtonIdx, lbl)
                    End If
                    m_SortComboBox.Enabled = True
                End If
            End If

        End With
        ' Both trees select their first node while frmMemberList_Load holds m_BeginUpdating at
        ' True, so their AfterSelect handlers do not fire an enquiry during load.
        LoadTreeViewsMbState()
        LoadTreeViews()
        OnSafeAddHandlers()

        CGridFormat.InitNetGrid(grd)
        grd.ColumnFooters.Visible = True
        OnCreateMenus()
        '用此控制JPEG Image, .BMP Image 时，无需手工作 tolistview控制。
        grd.ImageList = g_App.AppService.GetImageList(VIPCardLibrary.Enums.lbeMenuImgList.Card_imagelist)
        LoadUserSearchs(m_SearchHeaderTbl)
        LoadUserSorts(m_SortHeaderTbl)

        ' The first page fill comes from the navigator's page event once the enquiry is attached.
        CtlDataNavigate1.AttachEnquiry(m_MemberMainEnquiry, -1)
    End Sub

#Region "Windows 事件过程"
    Private Sub frmMemberList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (m_frmMemberSearchList IsNot Nothing) Then
            m_frmMemberSearchList.Tag = "1" '停止会员的创建新搜索，由于会员的停用计数操作在Form.FormClosing中处理，
            '因为OnMyFoeClosed时，m_frmMemberSearchList已停用，但计数尚未完成，这时作QueryClose是无效的。
            m_frmMemberSearchList.Close()
        End If
    End Sub
    ''' <summary>
    ''' The whole load runs inside one DB task. On any exception, the form's controls are disabled
    ''' and the message is shown. The Finally block always clears m_BeginUpdating and ends the task,
    ''' so later selections work. memRefresh also calls this method with a Nothing event argument.
    ''' </summary>
    Private Sub frmMemberList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_BeginUpdating = True
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub frmMemberList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    ''' <summary>
    ''' The placeholder entry falls back to the filter of the grade node selected in the tree. Any
    ''' other name finds the saved search, loads its detail rows and builds a WHERE clause against
    ''' m_MemberTbl.
    ''' </summary>
    Private Sub m_SearchComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_SearchComboBox.SelectedIndexChanged
        If (m_BeginUpdating = True) Then Exit Sub

        Dim sSearchName As String = m_SearchComboBox.Text
        If sSearchName = "请选择..." Then
            If tvLeft.SelectedNode IsNot Nothing Then
                SearchByMemberGradeID(CInt(TxtToNum(tvLeft.SelectedNode.Name)))
            End If
        Else
            Dim oFindSearchHeader As CSearchHeaderTbl.CSearchHeaderRecord = _
                    m_SearchHeaderTbl.FindBySearchName(sSearchName)
            If (oFindSearchHeader IsNot Nothing) Then
                m_SearchHeaderTbl.CurRecord = oFindSearchHeader
                oFindSearchHeader.SearchDetailTbl.LoadFromTable()

                Dim sUserFilterWhere As String = oFindSearchHeader.GenUserFilterWhere(m_MemberTbl)
                ' An empty search name is passed so that SearchBy does not re-sync the combo box
                ' this change came from.
                SearchBy("", sUserFilterWhere)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The placeholder clears the user sort and re-applies the selected grade's filter. A saved
    ''' sort builds its ORDER BY segment from both the member table and its expand table.
    ''' </summary>
    Private Sub m_SortComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_SortComboBox.SelectedIndexChanged
        If (m_BeginUpdating = True) Then Exit Sub

        Dim sSortName As String = m_SortComboBox.Text
        If sSortName = "请选择..." Then
            m_MemberMainEnquiry.UserOrderBySegment = ""
            If tvLeft.SelectedNode IsNot Nothing Then
                SearchByMemberGradeID(CInt(TxtToNum(tvLeft.SelectedNode.Name)))
            End If
        Else
            Dim oFindSortHeader As CSortHeaderTbl.CSortHeaderRecord = _
                    m_SortHeaderTbl.FindBySortName(sSortName)
            If (oFindSortHeader IsNot Nothing) Then
                m_SortHeaderTbl.CurRecord = oFindSortHeader
                oFindSortHeader.SortDetailTbl.LoadFromTable()

                Dim sUserOrderBy As String = oFindSortHeader.GenUserOrderBySegment(m_MemberTbl, m_MemberTbl.ExpandTbl)
                SortBy("", sUserOrderBy)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Chooses a branch by case-insensitive substring match on the function key, and the first
    ''' match wins, so branch order matters. For example, any key containing "Search", such as
    ''' memSearch, opens the search dialog, and memSort reaches the Sort branch. Only the four
    ''' message keys are compared exactly.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frmRegistMember As frmMemberSign = Nothing
        Dim sKeyValue As String = e.Func.KeyValue

        If InStr(sKeyValue, "AddNew", CompareMethod.Text) > 0 Then

            ' DataChanged is cleared before the sign-up dialog opens, and the enquiry is refreshed
            ' only if the flag is True once the dialog closes.
            m_MemberTbl.DataChanged = False
            m_MemberTbl.RelatedNetGrid = grd
            frmRegistMember = New frmMemberSign
            frmRegistMember.SetRelatedGrid(grd)

            frmRegistMember.ShowDialog()
            If m_MemberTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_MemberTbl.DataChanged = False
            End If
        ElseIf InStr(sKeyValue, "Modify", CompareMethod.Text) > 0 Then

            pModifyMemberInfo()

        ElseIf InStr(sKeyValue, "Delete", CompareMethod.Text) > 0 Then
            ' Deletes only the current row, and only after confirmation. The row leaves the grid
            ' only when PutToRecycle returns True, and the enquiry is not re-run.
            If grd.RowIsValid(grd.CurrentRowIndex) Then
                If MsgBox("你确定要删除此会员吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    Try
                        g_App.DB.BeginTask()
                        m_MemberOp.StartModifyGridRow(grd.Rows(grd.CurrentRowIndex))
                        If (m_MemberOp.PutToRecycle() = True) Then
                            grd.Rows.Remove(grd.CurrentRowIndex)
                        End If
                    Finally
                        g_App.DB.EndTask()
                    End Try
                End If
            End If

        ElseIf InStr(sKeyValue, "Search", CompareMethod.Text) > 0 Then
            ' The first click creates and shows the search dialog; later clicks start a new search
            ' in the same dialog and make it visible again.
            If m_frmMemberSearchList Is Nothing Then
                m_frmMemberSearchList = New frmMemberSearchList(Me, True)
                m_frmMemberSearchList.Show()
            Else
                m_frmMemberSearchList.CreateNewSearch()
                m_frmMemberSearchList.Visible = True
            End If
        ElseIf InStr(sKeyValue, "Sort", CompareMethod.Text) > 0 Then
            If m_frmSortList Is Nothing Then
                ' The sort dialog works on its own member table and expand table, not on
                ' m_MemberTbl.
                Dim oMemberTbl As New CMemberTbl(g_App, True, False)
                m_frmSortList = New frmSortList(Me, oMemberTbl, oMemberTbl.ExpandTbl)
                m_frmSortList.Show()
            Else
                m_frmSortList.Visible = True
            End If
        ElseIf InStr(sKeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)
        ElseIf InStr(sKeyValue, "Enabled", CompareMethod.Text) > 0 Then
            pSetRecordState(lbeState.Enabled)
        ElseIf InStr(sKeyValue, "Disabled", CompareMethod.Text) > 0 Then
            pSetRecordState(lbeState.Disabled)
        ElseIf InStr(sKeyValue, "Locked", CompareMethod.Text) > 0 Then
            pSetRecordState(lbeState.Locked)
        ElseIf InStr(sKeyValue, "memSendScore", CompareMethod.Text) > 0 Then
            ' Score and stored-value sends first ask for parameters. The member list is gathered
            ' only after OK, and after a successful batch the page is refreshed and the processed
            ' members are ticked again.
            Dim oArgs As New CMemberBatchOpArgs(lbeStoredValReasonID.MemberOp_AddScore)
            Dim frmParam As frmMemberBatchOpParam = New frmMemberBatchOpParam(oArgs)
            If frmParam.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim oMemberList As SortedList(Of Integer, CMemberTbl.CMemberRecord) = pGetMemberList()
                Dim frmMemberBatchOperation As New frmMemberBatchOperation(oArgs, oMemberList)
                If frmMemberBatchOperation.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    pRefreshCurEnquiry(oMemberList)
                End If
            End If
        ElseIf InStr(sKeyValue, "memScoreToZero", CompareMethod.Text) > 0 Then
            ' The zeroing operations skip the parameter dialog and go straight to the batch form.
            Dim oArgs As New CMemberBatchOpArgs(lbeStoredValReasonID.MemberOp_AddZeroScore)
            Dim oMemberList As SortedList(Of Integer, CMemberTbl.CMemberRecord) = pGetMemberList()
            Dim frmMemberBatchOperation As New frmMemberBatchOperation(oArgs, oMemberList)
            If frmMemberBatchOperation.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                pRefreshCurEnquiry(oMemberList)
            End If
        ElseIf InStr(sKeyValue, "memSendStoredVal", CompareMethod.Text) > 0 Then
            Dim oArgs As New CMemberBatchOpArgs(lbeStoredValReasonID.MemberOp_AddStoredVal)
            Dim frmParam As frmMemberBatchOpParam = New frmMemberBatchOpParam(oArgs)
            If frmParam.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim oMemberList As SortedList(Of Integer, CMemberTbl.CMemberRecord) = pGetMemberList()
                Dim frmMemberBatchOperation As New frmMemberBatchOperation(oArgs, oMemberList)
                If frmMemberBatchOperation.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    pRefreshCurEnquiry(oMemberList)
                End If
            End If
        ElseIf InStr(sKeyValue, "memStoredValToZero", CompareMethod.Text) > 0 Then
            Dim oArgs As New CMemberBatchOpArgs(lbeStoredValReasonID.MemberOp_AddZeroStoredVal)
            Dim oMemberList As SortedList(Of Integer, CMemberTbl.CMemberRecord) = pGetMemberList()
            Dim frmMemberBatchOperation As New frmMemberBatchOperation(oArgs, pGetMemberList())
            If frmMemberBatchOperation.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                pRefreshCurEnquiry(oMemberList)
            End If
        ElseIf InStr(sKeyValue, "memAutoUpgrade", CompareMethod.Text) > 0 Then
            Dim oArgs As New CMemberBatchOpArgs(lbeStoredValReasonID.MemberOp_AutoUpgrade)
            Dim oMemberList As SortedList(Of Integer, CMemberTbl.CMemberRecord) = pGetMemberList()
            Dim frmMemberBatchOperation As New frmMemberBatchOperation(oArgs, pGetMemberList())
            If frmMemberBatchOperation.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                pRefreshCurEnquiry(oMemberList)
            End If
        ElseIf InStr(sKeyValue, "memSendCount", CompareMethod.Text) > 0 Then
            ' Sending counts uses its own argument type and parameter form, but otherwise follows
            ' the same gather, run and re-tick steps.
            Dim oArgs As New CMemberBatchOpSendCountArgs(lbeStoredValReasonID.MemberOp_SendCount)
            Dim frmParam As New frmMemberBatchSendCountParam(oArgs)
            If frmParam.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim oMemberList As SortedList(Of Integer, CMemberTbl.CMemberRecord) = pGetMemberList()
                Dim frmMemberBatchOperation As New frmMemberBatchOperation(oArgs, oMemberList)
                If frmMemberBatchOperation.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    pRefreshCurEnquiry(oMemberList)
                End If
            End If
        ElseIf InStr(sKeyValue, "mbrGetAllLowerMembers", CompareMethod.Text) > 0 Then
            If grd.RowIsValid(grd.CurrentRowIndex) Then
                ' Reads the MemberID cell of the current row; nothing happens when no row is
                ' current.
                Dim nMemberID As Integer = CInt(grd.Rows(grd.CurrentRowIndex).Item("MemberID").Value)
                Dim frmGetAllLowerMembers As New frmGetAllLowerMembers(nMemberID)
                frmGetAllLowerMembers.ShowDialog()
            End If
        ElseIf InStr(sKeyValue, "mbrMemberFiles", CompareMethod.Text) > 0 Then
            Dim oMemberRecord As CMemberTbl.CMemberRecord = Me.GetCurMemberRecord()
            If oMemberRecord IsNot Nothing Then
                Dim formMemberFileList As New frmMemberFileList(oMemberRecord)
                formMemberFileList.ShowDialog(Me)
            End If
        ElseIf InStr(sKeyValue, "Import", CompareMethod.Text) > 0 Then
            Dim oFunc As CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If (oFunc IsNot Nothing) Then
                Dim oImportTable As New CMemberTblImport(g_App, True, False)
                oImportTable.AddImportMustFields()
                Dim frm As New frmCommonImport(oFunc.FuncID, oImportTable)
                frm.ShowDialog()
            End If
        ElseIf InStr(sKeyValue, "Export", CompareMethod.Text) > 0 Then
            g_App.GridOP.ExportGridToExcel(grd, True)
        ElseIf sKeyValue = "memBirthdayMsg" OrElse sKeyValue = "memJieZiMsg" OrElse sKeyValue = "msgShopGoodMsg" OrElse sKeyValue = "msgNormalMsg" Then
            Dim oMsgSender As CMsgSender = New CMsgSender(g_App)
            Dim frmSendMsg As New frmSendMsg(GetSelectedMemberList("MobilePhoneNo"), oMsgSender.GetFuncMsgTemplateRecord(sKeyValue))
            frmSendMsg.ShowDialog()
        ElseIf InStr(sKeyValue, "memRefresh", CompareMethod.Text) > 0 Then
            ' Refresh re-runs the whole form load, which rebuilds the table, trees, combo lists
            ' and menus and re-attaches the enquiry.
            g_App.OnBeforeRefresh(m_MemberTbl)
            frmMemberList_Load(Me, Nothing)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds a record in modified state from the current grid row's values, or returns Nothing
    ''' when no row is current.
    ''' </summary>
    Private Function GetCurMemberRecord() As CMemberTbl.CMemberRecord
        If grd.RowIsValid(grd.CurrentRowIndex) Then
            Dim oMemberRecord As CMemberTbl.CMemberRecord = DirectCast(m_MemberTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
            oMemberRecord.GetValuesFromGridRow(grd.Rows(grd.CurrentRowIndex), False)
            Return oMemberRecord
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' RefreshEnquiry refills the page through OnFillGrid, which clears the ticks. Rows whose
    ''' MemberID is in the list are then ticked again; listed members not on the current page stay
    ''' unticked.
    ''' </summary>
    Private Sub pRefreshCurEnquiry(ByVal oMemberList As SortedList(Of Integer, CMemberTbl.CMemberRecord))
        CtlDataNavigate1.RefreshEnquiry()
        Dim nMemberID As Integer = 0
        grd.BeginUpdate()
        For i As Integer = 0 To grd.Rows.UBound()
            nMemberID = CInt(grd.Rows(i).Item("MemberID").Value)
            If (oMemberList.ContainsKey(nMemberID)) Then
                grd.Rows(i).Item("Selected").Value = True
            End If
        Next
        grd.EndUpdate(True)
    End Sub
    ''' <summary>
    ''' Collects ticked rows keyed by MemberID, so duplicates are dropped and the result is ordered
    ''' by ID. For example, ticked rows with IDs 7, 3 and 7 give keys 3 and 7. When nothing is
    ''' ticked, the current row is used, and the list is empty if there is no current row either.
    ''' </summary>
    Private Function pGetMemberList() As SortedList(Of Integer, CMemberTbl.CMemberRecord)
        Dim nSelectCount As Integer = 0
        Dim oMemberList As SortedList(Of Integer, CMemberTbl.CMemberRecord) = New SortedList(Of Integer, CMemberTbl.CMemberRecord)
        For i As Integer = 0 To grd.Rows.UBound
            Dim r As lbnCommon.ExportedRow = grd.Rows(i)
            If CBool(r.Item("Selected").Value) Then
                nSelectCount = nSelectCount + 1
                Dim oMemberRecord As CMemberTbl.CMemberRecord = DirectCast(m_MemberTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
                oMemberRecord.GetValuesFromGridRow(r, False)
                If (oMemberList.ContainsKey(oMemberRecord.MemberID) = False) Then
                    oMemberList.Add(oMemberRecord.MemberID, oMemberRecord)
                End If
            End If
        Next
        ' The fallback depends on the number of ticked rows, not on the list size.
        If (nSelectCount < 1 AndAlso grd.RowIsValid(grd.CurrentRowIndex)) Then
            Dim r As lbnCommon.ExportedRow = grd.Rows(grd.CurrentRowIndex)
            Dim oMemberRecord As CMemberTbl.CMemberRecord = DirectCast(m_MemberTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
            oMemberRecord.GetValuesFromGridRow(r, False)
            If (oMemberList.ContainsKey(oMemberRecord.MemberID) = False) Then
                oMemberList.Add(oMemberRecord.MemberID, oMemberRecord)
            End If
        End If

        Return oMemberList
    End Function

    ''' <summary>
    ''' Uses the same selection rule as pGetMemberList, but keeps grid order in a List and removes
    ''' duplicates through a dictionary of IDs. When the required column is absent from the grid,
    ''' True is passed to GetValuesFromGridRow.
    ''' </summary>
    Private Function GetSelectedMemberList(ByVal sMustIncludeField As String) As List(Of CMemberTbl.CMemberRecord)
        Dim nCurSelNum As Integer = 0
        Dim oList As List(Of CMemberTbl.CMemberRecord) = New List(Of CMemberTbl.CMemberRecord)
        Dim bOnlyMustColSelected As Boolean = False
        If (grd.Columns.Contains(sMustIncludeField) = False) Then
            bOnlyMustColSelected = True
        End If
        Dim oMemberIDList As New Dictionary(Of Integer, Integer)
        For i As Integer = 0 To grd.Rows.UBound
            Dim r As lbnCommon.ExportedRow = grd.Rows(i)
            If CBool(r.Item("Selected").Value) Then
                nCurSelNum = nCurSelNum + 1
                Dim oMemberRecord As CMemberTbl.CMemberRecord = DirectCast(m_MemberTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
                oMemberRecord.GetValuesFromGridRow(r, bOnlyMustColSelected)
                If (oMemberIDList.ContainsKey(oMemberRecord.MemberID) = False) Then
                    oList.Add(oMemberRecord)
                    oMemberIDList.Add(oMemberRecord.MemberID, oMemberRecord.MemberID)
                End If
            End If
        Next
        If (nCurSelNum < 1 AndAlso grd.RowIsValid(grd.CurrentRowIndex)) Then
            Dim r As lbnCommon.ExportedRow = grd.Rows(grd.CurrentRowIndex)
            Dim oMemberRecord As CMemberTbl.CMemberRecord = DirectCast(m_MemberTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
            oMemberRecord.GetValuesFromGridRow(r, bOnlyMustColSelected)
            If (oMemberIDList.ContainsKey(oMemberRecord.MemberID) = False) Then
                oList.Add(oMemberRecord)
                oMemberIDList.Add(oMemberRecord.MemberID, oMemberRecord.MemberID)
            End If
        End If
        oMemberIDList.Clear()
        oMemberIDList = Nothing
        Return oList
    End Function
    ''' <summary>
    ''' Applies the new state to each ticked row whose record allows a state change, writing it back
    ''' to the grid and submitting only the State field, all inside one DB task. If no row was
    ''' changed, because none were ticked or none allowed it, the current row is tried instead.
    ''' </summary>
    Private Sub pSetRecordState(ByVal bState As lbeState)
        g_App.DB.BeginTask()
        Try
            grd.BeginUpdate()
            Dim nModifyRowNum As Integer = 0
            For i As Integer = 0 To grd.Rows.UBound
                Dim r As lbnCommon.ExportedRow = grd.Rows(i)
                If CBool(r.Item("Selected").Value) Then
                    Dim oMemberRecord As CMemberTbl.CMemberRecord = DirectCast(m_MemberTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
                    oMemberRecord.GetValuesFromGridRow(r, False)
                    If (oMemberRecord.CanChangeState()) Then
                        oMemberRecord.State = bState
                        oMemberRecord.SetValuesToGridRow(r)
                        oMemberRecord.SubmitFields("State")
                        nModifyRowNum = nModifyRowNum + 1
                    End If
                End If
            Next
            If (nModifyRowNum < 1 AndAlso grd.RowIsValid(grd.CurrentRowIndex)) Then
                Dim r As lbnCommon.ExportedRow = grd.Rows(grd.CurrentRowIndex)
                Dim oMemberRecord As CMemberTbl.CMemberRecord = DirectCast(m_MemberTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
                oMemberRecord.GetValuesFromGridRow(r, False)
                If (oMemberRecord.CanChangeState()) Then
                    oMemberRecord.State = bState
                    oMemberRecord.SetValuesToGridRow(r)
                    oMemberRecord.SubmitFields("State")
                    nModifyRowNum = nModifyRowNum + 1
                End If
            End If
            ' The current row's state may have changed, so the toolbar and menu enable states are
            ' recalculated from it.
            pUpdateButtonAndMenuState(grd.CurrentRowIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            ' EndUpdate and EndTask run even after an error, so the grid repaints and the DB task
            ' is always closed.
            grd.EndUpdate(True)
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' When manual card number input is stopped, the member is chosen through frmGetMemberRecord
    ''' instead of the grid row. Otherwise the current row's MemberID and the row itself go to the
    ''' info form.
    ''' </summary>
    Private Sub pModifyMemberInfo()
        Dim bStopInputCardNoManully As Boolean = g_App.AppFuncs.IsStopInputCardNoManually
        If bStopInputCardNoManully Then
            Dim oForm As New frmGetMemberRecord
            If oForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim oMemberInfo As New frmMemberInfo(oForm.MemberRecord.MemberID)
                g_App.MainForm.CallFormShowDialog(oMemberInfo)
            End If
        Else
            If grd.CurrentCell.IsValid Then
                Dim oRow As lbnCommon.ExportedRow = grd.CurrentCell.Row
                Dim nMemberID As Integer = CInt(oRow.Item("MemberID").Value)
                Dim frmMemberInfo As New frmMemberInfo(nMemberID, oRow)
                frmMemberInfo.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The navigator asks how many grid rows fit on a page; the answer sets the row range it later
    ''' requests.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, _
            ByVal e As CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub
    ''' <summary>
    ''' Each page change or refresh fills the grid with the row range the navigator asks for.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, _
            ByVal e As CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Builds the grade tree with a default node first, then one node per grade row, and selects
    ''' the first node. SearchByMemberGradeID treats a node name that parses to zero or less as no
    ''' grade filter.
    ''' </summary>
    Private Sub LoadTreeViews()
        Me.tvLeft.Nodes.Clear()
        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvLeft)
        'TreeViews的初始化
        Dim oMemberGradeTbl As New CMemberGradeTbl(g_App)
        oMemberGradeTbl.LoadFromTable()
        Me.m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.NormalTreeView)
        m_CategTreeViewMgr.AddNode(New TreeViewMgrDefaultNode("全部"))
        For i As Integer = 0 To oMemberGradeTbl.Rows.UBound
            m_CategTreeViewMgr.AddNode(oMemberGradeTbl.Rows(i))
        Next
        m_CategTreeViewMgr.LoadTree(False, True)
        If tvLeft.Nodes.Count > 0 Then
            tvLeft.SelectedNode = tvLeft.Nodes(0)
        End If
    End Sub
    ''' <summary>
    ''' Builds three fixed card-state nodes named "1" to "3" with image indexes 0 to 2;
    ''' tvMemberState_AfterSelect subtracts one from the node name to get the state value.
    ''' </summary>
    Private Sub LoadTreeViewsMbState()
        Me.tvMemberState.Nodes.Clear()
        Dim oTreeViewManager As New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvMemberState)
        oTreeViewManager.AutoSelectNodeImage = False
        oTreeViewManager.ImageList = g_App.AppService.GetImageList(VIPCardLibrary.Enums.lbeMenuImgList.Card_imagelist)

        With oTreeViewManager
            Dim oTreeViewNode As TreeViewMgrDefaultNode = Nothing
            oTreeViewNode = New TreeViewMgrDefaultNode("正常卡", CStr(1), "0")
            oTreeViewNode.m_NodeImgIndex = 0
            .AddNode(oTreeViewNode)
            oTreeViewNode = New TreeViewMgrDefaultNode("锁定卡", CStr(2), "0")
            oTreeViewNode.m_NodeImgIndex = 1
            .AddNode(oTreeViewNode)
            oTreeViewNode = New TreeViewMgrDefaultNode("挂失卡", CStr(3), "0")
            oTreeViewNode.m_NodeImgIndex = 2
            .AddNode(oTreeViewNode)
            .LoadTree(False, True)
        End With
        If tvMemberState.Nodes.Count > 0 Then
            tvMemberState.SelectedNode = tvMemberState.Nodes(0)
        End If
    End Sub

    Private Sub tvLeft_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        If (m_BeginUpdating = True) Then Exit Sub
        If (e.Node IsNot Nothing) AndAlso (m_MemberTbl IsNot Nothing) Then
            Dim sNodeName As String = e.Node.Name
            SearchByMemberGradeID(CInt(TxtToNum(sNodeName)))
        End If
    End Sub
    Private Sub tvMemberState_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMemberState.AfterSelect
        If (m_BeginUpdating = True) Then Exit Sub
        If (e.Node IsNot Nothing) AndAlso (m_MemberTbl IsNot Nothing) Then
            Dim sNodeName As String = e.Node.Name
            ' For example, the node named "2" gives state 1 and the filter a.State=1.
            Dim nMbState As lbeMemberState = CType(TxtToNum(sNodeName) - 1, lbeMemberState)
            'State 取值从0开始
            m_MemberMainEnquiry.UserFilterWhere = "a.State=" + CStr(CByte(nMbState))
            m_MemberMainEnquiry.NewEnquiry()
            CtlDataNavigate1.RefreshEnquiry()
        End If
    End Sub

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' The toolbar follows the form's background colour.
            MyBase.BackColor = value
            CtlToolBar1.BackColor = value
        End Set
    End Property

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    Private Sub grd_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grd.AfterRowEnter
        ' Entering a row refreshes which state actions are enabled for that row.
        pUpdateButtonAndMenuState(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Double-clicking a checkbox column header sets every row to the opposite of the first row's
    ''' value; for example, if the first row is ticked, all rows become unticked.
    ''' </summary>
    Private Sub grd_ColumnHeaderDblClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderDblClick
        If grd.Columns(e.ColumnIndex).ColumnType = NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim bChecked As Boolean = CBool(grd.Rows(0).Item(e.ColumnIndex).Value)
                CGridFormat.CheckColumn(grd, e.ColumnIndex, Not bChecked)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns off the action matching the row's current State value and leaves the others on: 0
    ''' turns off Enabled, 2 turns off Disabled, 1 turns off Locked. For example, a row with State 1
    ''' keeps Enabled and Disabled available. Nothing changes when the row is invalid or there is no
    ''' State column.
    ''' </summary>
    Private Sub pUpdateButtonAndMenuState(ByVal nRowIndex As Integer)
        If grd.RowIsValid(nRowIndex) AndAlso grd.Columns.Contains("State") Then
            Dim nState As Integer = CInt(TxtToNum(CStr(grd.Rows(nRowIndex).Item("State").Value)))
            CtlToolBar1.UpdateButtonState("Enabled", (nState <> 0))
            CtlToolBar1.UpdateButtonState("Disabled", (nState <> 2))
            CtlToolBar1.UpdateButtonState("Locked", (nState <> 1))
            If m_MenuManager IsNot Nothing Then
                m_MenuManager.UpdateMenuItemState("Enabled", (nState <> 0))
                m_MenuManager.UpdateMenuItemState("Disabled", (nState <> 2))
                m_MenuManager.UpdateMenuItemState("Locked", (nState <> 1))
            End If
        End If
    End Sub

#Region "Methods Implementing Interface ISearch_SortForm"
    ''' <summary>
    ''' A grade ID of zero or less clears the user filter. Otherwise the filter becomes
    ''' a.MemberGradeID equal to the ID, and the enquiry is rebuilt and refreshed.
    ''' </summary>
    Public Sub SearchByMemberGradeID(ByVal nMemberGradeID As Integer)
        If (nMemberGradeID > 0) Then
            m_MemberMainEnquiry.UserFilterWhere = "a.MemberGradeID=" + CStr(nMemberGradeID)
        Else
            m_MemberMainEnquiry.UserFilterWhere = ""
        End If
        m_MemberMainEnquiry.NewEnquiry()
        CtlDataNavigate1.RefreshEnquiry()
    End Sub
    ''' <summary>
    ''' Footer totals are shown only when the CardNo column is present; CardNo holds the total label
    ''' and each summed column gets its page total. ConsumedCount is rounded to a whole number, so a
    ''' sum of 12.6 shows 13.
    ''' </summary>
    Private Sub pCalcSubTotal()
        With grd
            If Not .Columns.Contains("CardNo") Then
                Exit Sub
            End If
            .BeginUpdate()
            .ColumnFooters.Visible = True
            .ColumnFooters.Text("CardNo") = "合计："
            If .Columns.Contains("StoredValueAmount") Then
                .ColumnFooters.Text("StoredValueAmount") = CFormat.FormatNumber1(.Columns("StoredValueAmount").CalcTotalVal())
                .ColumnFooters.Text("StoredScoreQty") = CFormat.FormatNumber1(.Columns("StoredScoreQty").CalcTotalVal())
                If .Columns.Contains("StoredSysScoreQty") Then
                    .ColumnFooters.Text("StoredSysScoreQty") = CStr(.Columns("StoredSysScoreQty").CalcTotalVal())
                End If
                If .Columns.Contains("AccConsumedAmount") Then
                    .ColumnFooters.Text("AccConsumedAmount") = CFormat.FormatNumber1(.Columns("AccConsumedAmount").CalcTotalVal())
                    .ColumnFooters.Text("ConsumedCount") = CStr(Math.Round(.Columns("ConsumedCount").CalcTotalVal(), 0))
                End If

            End If
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Sets the filter, rebuilds and refreshes the enquiry. A non-empty name is also selected in
    ''' the filter combo through SyncWithSearchComboBox.
    ''' </summary>
    Public Sub SearchBy(ByVal sSearchName As String, ByVal sUserFilterWhere As String) Implements ISearch_SortForm.SearchBy
        m_MemberMainEnquiry.UserFilterWhere = sUserFilterWhere
        m_MemberMainEnquiry.NewEnquiry()
        CtlDataNavigate1.RefreshEnquiry()
        If Len(sSearchName) > 0 Then
            SyncWithSearchComboBox(sSearchName)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as SearchBy, but it sets the ORDER BY segment and syncs the sort combo.
    ''' </summary>
    Public Sub SortBy(ByVal sSortName As String, ByVal sUserOrderBySegment As String) Implements ISearch_SortForm.SortBy
        m_MemberMainEnquiry.UserOrderBySegment = sUserOrderBySegment
        m_MemberMainEnquiry.NewEnquiry()
        CtlDataNavigate1.RefreshEnquiry()
        If Len(sSortName) > 0 Then
            SyncWithSortComboBox(sSortName)
        End If
    End Sub
    ''' <summary>
    ''' m_BeginUpdating stops setting Text from re-running the search through SelectedIndexChanged.
    ''' An unknown name is added to the combo, and the header table is reloaded so that
    ''' FindBySearchName can find it later.
    ''' </summary>
    Public Sub SyncWithSearchComboBox(ByVal sCurSearchName As String) Implements ISearch_SortForm.SyncWithSearchComboBox
        m_BeginUpdating = True
        Try
            Dim bFind As Boolean = False
            For i As Integer = 0 To m_SearchComboBox.Items.Count - 1
                If m_SearchComboBox.Items(i) = sCurSearchName Then
                    bFind = True
                    Exit For
                End If
            Next
            If (bFind = False) Then
                m_SearchComboBox.Items.Add(sCurSearchName)
                m_SearchHeaderTbl.LoadFromTable()
            End If
            m_SearchComboBox.Text = sCurSearchName
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
        End Try
    End Sub
    ''' <summary>
    ''' Removes only the first matching entry and reloads the header table, under the same event
    ''' guard.
    ''' </summary>
    Public Sub SyncWithSearchComboBoxDel(ByVal sCurSearchName As String) Implements ISearch_SortForm.SyncWithSearchComboBoxDel
        m_BeginUpdating = True
        Try
            For i As Integer = 0 To m_SearchComboBox.Items.Count - 1
                If m_SearchComboBox.Items(i) = sCurSearchName Then
                    m_SearchComboBox.Items.RemoveAt(i)
                    m_SearchHeaderTbl.LoadFromTable()
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors SyncWithSearchComboBox for the sort combo and the sort header table.
    ''' </summary>
    Public Sub SyncWithSortComboBox(ByVal sCurSortName As String) Implements ISearch_SortForm.SyncWithSortComboBox
        m_BeginUpdating = True
        Try
            Dim bFind As Boolean = False
            For i As Integer = 0 To m_SortComboBox.Items.Count - 1
                If m_SortComboBox.Items(i) = sCurSortName Then
                    bFind = True
                    Exit For
                End If
            Next
            If (bFind = False) Then
                m_SortComboBox.Items.Add(sCurSortName)
                m_SortHeaderTbl.LoadFromTable()
            End If
            m_SortComboBox.Text = sCurSortName
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors SyncWithSearchComboBoxDel for saved sorts.
    ''' </summary>
    Public Sub SyncWithSortComboBoxDel(ByVal sCurSortName As String) Implements ISearch_SortForm.SyncWithSortComboBoxDel
        m_BeginUpdating = True
        Try
            For i As Integer = 0 To m_SortComboBox.Items.Count - 1
                If m_SortComboBox.Items(i) = sCurSortName Then
                    m_SortComboBox.Items.RemoveAt(i)
                    m_SortHeaderTbl.LoadFromTable()
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when the filter combo was never created, which happens if the filter button is
    ''' not on the toolbar. Otherwise it lists the placeholder at index 0 followed by each saved
    ''' search name, and errors while filling are swallowed.
    ''' </summary>
    Public Sub LoadUserSearchs(ByVal oSearchHeaderTbl As CSearchHeaderTbl) Implements ISearch_SortForm.LoadUserSearchs
        If (m_SearchComboBox IsNot Nothing) Then
            oSearchHeaderTbl.LoadFromTable()
            Try
                m_SearchComboBox.Items.Clear()
                m_SearchComboBox.Items.Add("请选择...")
                For i As Integer = 0 To oSearchHeaderTbl.Rows.UBound
                    Dim oSearchHeadRecord As CSearchHeaderTbl.CSearchHeaderRecord = oSearchHeaderTbl.Rows(i)
                    m_SearchComboBox.Items.Add(oSearchHeadRecord.SearchName)
                Next
            Catch
            Finally
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Fills the sort combo the same way: the placeholder first, then each saved sort name.
    ''' </summary>
    Public Sub LoadUserSorts(ByVal oSortHeaderTbl As CSortHeaderTbl) Implements ISearch_SortForm.LoadUserSorts
        If (m_SortComboBox IsNot Nothing) Then
            oSortHeaderTbl.LoadFromTable()
            Try
                m_SortComboBox.Items.Clear()
                m_SortComboBox.Items.Add("请选择...")
                For i As Integer = 0 To oSortHeaderTbl.Rows.UBound
                    Dim oSortHeadRecord As CSortHeaderTbl.CSortHeaderRecord = oSortHeaderTbl.Rows(i)
                    m_SortComboBox.Items.Add(oSortHeadRecord.SortName)
                Next
            Catch
            Finally
            End Try
        End If
    End Sub

#End Region

End Class
