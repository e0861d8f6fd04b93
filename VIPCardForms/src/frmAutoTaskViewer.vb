' Lists stored-value top-up rules on the first of three tabs and runs them. A rule can be run from
' its grid button, or all listed rules can be run from a toolbar function. ExecEnquiry binds a
' tab's enquiry to its CtlDataNavigate once, and the page Tag "1" marks that the binding is done.
' After that, the navigator's paging events go through OnFillGrid, which calls AfterFillGrid to
' add computed columns. On load, a BackgroundWorker polls the configured task time and, once a day
' after it, submits every due rule. It reports start, per-rule progress and end to the window,
' which shows a notice and refreshes the first tab. Event handlers are attached by SafeAddHandlers
' and detached on close by SafeRemoveHandlers, and one flag guards both.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnUserRight
Imports VIPCardLibrary.TCommonApplication
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.CGridFormat
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary
Imports VIPCardLibrary.TVIPCard
Imports System.Windows.Forms
Imports VIPCardIcons.lbeMenuImgList
Imports VIPCardLibrary.TCommonApplicationLib
Public Class frmAutoTaskViewer
    Implements VIPCardLibrary.IFormEnquiryReport

    ''' <summary>
    ''' Key used to find this form's function in the current user's function list; its sub-functions
    ''' become the grid context menu.
    ''' </summary>
    Public Const C_FuncKey As String = "sysAutoTasks"

    ''' <summary>
    ''' Tab function keys, one per tab index 0 to 2, returned by GetTabPageFuncKey and passed to the
    ''' tab page manager's rights check.
    ''' </summary>
    Private Const C_TabKey1 As String = "AutoRuleStoreVal"
    Private Const C_TabKey2 As String = "AutoServicePlan"
    Private Const C_TabKey3 As String = "AutoManageFee"

    ''' <summary>
    ''' Any executed function whose key contains this text, compared case-insensitively, is treated
    ''' as a filter choice for tab 0.
    ''' </summary>
    Private Const C_TabFilterKey1 As String = "AutoRuleStoreValFilter"

    'Tables 
    Private m_RuleStoredValHistoryTblEx As Sales.Order.CRuleStoredValHistoryTblEx

    Private m_UpdatingGridRow As ExportedRow = Nothing

    ''' <summary>
    ''' Scratch header table used by the Enter-key handler to build an order record and load its
    ''' detail.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As Sales.Order.CSalesOrderHeaderTbl = Nothing

    Private m_BeginUpdating As Boolean = False

    ''' <summary>
    ''' 标签页管理器 是这个窗体维一的标签页管理器(在窗体加载时建立)
    ''' </summary>
    ''' <remarks></remarks>
    Private m_TabPageManager As VIPCardLibrary.CTabPageManager

    ''' <summary>
    ''' Supplies the context menu items; its clicks are routed to the same dispatcher as toolbar 1,
    ''' and SafeRemoveHandlers disposes it.
    ''' </summary>
    Private m_MenuManager As CMenuManager

    ''' <summary>
    ''' Guards against attaching handlers twice, which would make each event run twice, and against
    ''' removing handlers that were never attached.
    ''' </summary>
    Private m_bAddHandler As Boolean = False

    Private Sub SafeAddHandlers()
        If Not m_bAddHandler Then
            If m_MenuManager IsNot Nothing Then AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick

            Dim grd As NetGrid
            Dim oTabPage As TabPage
            Dim CtlDataNav As lbnDataAccess.CtlDataNavigate
            For i As Integer = 0 To TabControl1.TabCount - 1
                grd = GetNetGrid(i)
                oTabPage = GetTabPage(i)
                CtlDataNav = GetCtlDataNavigate(i)
                If CtlDataNav IsNot Nothing Then
                    ' The navigator's Tag holds its grid, so the two paging handlers can find the
                    ' grid from the sender and one handler serves all three tabs.
                    CtlDataNav.Tag = grd
                    'Enquiry Paging Event in the CtlDataNavigate for Orders' grid.
                    AddHandler CtlDataNav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                    AddHandler CtlDataNav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
                End If

                If grd IsNot Nothing Then
                    AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
                    AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                    AddHandler grd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown
                End If
            Next

            m_bAddHandler = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SafeAddHandlers for every tab, then disposes the menu manager and clears it; after
    ''' this, OnCreateMenus has no manager to use.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        Dim ctlDataNav As lbnDataAccess.CtlDataNavigate
        Dim grd As NetGrid
        Dim oTabPage As TabPage
        If m_bAddHandler Then
            For i As Integer = 0 To TabControl1.TabCount - 1
                grd = GetNetGrid(i)
                oTabPage = GetTabPage(i)
                ctlDataNav = GetCtlDataNavigate(i)
                If ctlDataNav IsNot Nothing Then
                    ctlDataNav.Tag = grd
                    'Enquiry Paging Event in the CtlDataNavigate for Orders' grid.
                    RemoveHandler ctlDataNav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                    RemoveHandler ctlDataNav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
                End If

                If grd IsNot Nothing Then
                    RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
                    RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                    RemoveHandler grd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown
                End If
            Next

            If m_MenuManager IsNot Nothing AndAlso m_bAddHandler Then
                RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
                m_MenuManager.Dispose()
                m_MenuManager = Nothing
            End If

            m_bAddHandler = False
        End If
    End Sub

    'Menu create
    Public Sub OnCreateMenus(ByVal nTabIndex As Integer)
        If True Then
            'for standard 20100111

            Dim grd As NetGrid = GetNetGrid(nTabIndex)
            If grd IsNot Nothing Then
                ' When the key is not found, no items are added, but the strip is still built from
                ' whatever the manager already holds.
                Dim oFunc As CFunc = g_App.UR.Funcs.Find(C_FuncKey)
                If oFunc IsNot Nothing Then
                    ' Asks for shortcut-menu items and also expands toolstrip-and-shortcut items
                    ' and separators, so both kinds appear in the menu.
                    Dim dr As CGetSubFuncsArgs = New CGetSubFuncsArgs(oFunc.FuncID, True, CFuncTypeList.ShortCutMenuItem)
                    dr.SetExpandFuncTypes(CFuncTypeList.ToolStripAndShortCutItem, CFuncTypeList.Seperator)
                    Dim ofuncColl As CFuncCollection = oFunc.GetSubFuncs(dr)
                    m_MenuManager.AddFromFuncs(ofuncColl)
                End If

                grd.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
                grd.ContextMenuStrip.ImageList = gGetImageList(AllIcons)
            End If
        End If
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, e As CMenuItemArgs)
        ' Menu item names carry function IDs as text; a non-numeric name, or an ID the user does
        ' not have, is ignored.
        If IsNumeric(e.MenuItem.Name) Then
            Dim nFuncID As Integer = CInt(e.MenuItem.Name)
            If g_App.UR.Funcs.ContainsKey(nFuncID) Then
                Dim ofunc As CFunc = g_App.UR.Funcs.Item(nFuncID)
                Dim oExecArgs As CFuncExecArgs = New CFuncExecArgs(ofunc, lbeExecMethod.None)
                ' Context menu clicks go through toolbar 1's dispatcher, so menu items and toolbar
                ' 1 share one set of actions.
                CtlToolBar1_ExecuteFunc(sender, oExecArgs)
            End If
        End If
    End Sub

    Private Sub pManageTabPages()
        Dim sTabPageKey As String = ""
        ' Counts down from 2 to 1, checking rights for the pages at index 2 and then 1; index 0 is
        ' not checked here.
        For i As Integer = 2 To 1 Step -1
            sTabPageKey = GetTabPageFuncKey(i)
            m_TabPageManager.CheckTabPageRight(sTabPageKey, i)
        Next
    End Sub

    ''' <summary>
    ''' Current rule filter for tab 0. GetUserFilterWhere reads it to pick completed or pending
    ''' rules, and AfterFillGrid reads it to decide whether the run button column is added.
    ''' </summary>
    Private m_CurRuleStoreValFilterID As Integer = 1
    ''' <summary>
    ''' Keys are matched by substring in the order shown, so a key containing more than one of the
    ''' tested texts takes the first branch only.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, e As CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim sFuncKey As String = e.Func.KeyValue
        If InStr(sFuncKey, C_TabFilterKey1, CompareMethod.Text) > 0 Then
            ' Filter choices raised while the toolbar reports it is updating are ignored, so no
            ' requery runs in that state.
            If CtlToolBar1.IsUpdating Then Exit Sub

            m_CurRuleStoreValFilterID = e.ParamID
            ' ExecEnquiry rebinds only when the page Tag is not "1", so clearing it forces the
            ' enquiry to attach again with the new filter.
            GetTabPage(0).Tag = ""
            ExecEnquiry(0)
        ElseIf InStr(sFuncKey, "AutoRuleRunTime", CompareMethod.Text) > 0 Then
            Dim oFormMaintain As New frmAutoTasksTime
            oFormMaintain.ShowDialog()
        ElseIf InStr(sFuncKey, "AutoExecute", CompareMethod.Text) > 0 Then
            pExecStoreValues()
        End If
    End Sub

    Private Sub pExecStoreValues()
        ' Runs only on a Yes answer; No leaves everything unchanged.
        If MsgBox("要立即执行，所有定时充值吗", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
            ' Every rule of the list (its filter, all pages) runs as its row's 立即执行 runs it; the
            ' formula leaves a rule that is not due today alone.
            m_RuleStoredValHistoryTblEx.LoadFromTable()
            For i As Integer = 0 To m_RuleStoredValHistoryTblEx.Rows.UBound
                Call New Formulas.CTimerStoreValueFormula(g_App, m_RuleStoredValHistoryTblEx.Rows(i)).SubmitExtend()
            Next
            ' Requery so the grid shows the counts the submissions changed.
            CtlDataNavigate1.RefreshEnquiry()
        End If
    End Sub

    Private Sub CtlToolBar2_ExecuteFunc(ByVal sender As Object, e As CFuncExecArgs) Handles CtlToolBar2.ExecuteFunc
        Dim sFuncKey As String = e.Func.KeyValue
        If InStr(sFuncKey, "Save", CompareMethod.Text) > 0 Then
        End If
    End Sub

    Private Sub CtlToolBar3_ExecuteFunc(ByVal sender As Object, e As CFuncExecArgs) Handles CtlToolBar3.ExecuteFunc
        Dim sFuncKey As String = e.Func.KeyValue
        If InStr(sFuncKey, "Save", CompareMethod.Text) > 0 Then
        End If
    End Sub

    Private Sub frmAutoTaskViewer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Handlers are detached before the tab manager is disposed, because GetCurTabIndex depends
        ' on the manager.
        SafeRemoveHandlers()
        m_TabPageManager.SafeDispose()
        m_TabPageManager = Nothing
    End Sub

    Private Sub frmAutoTaskViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' BeginTask and EndTask bracket the load's database work, and the Finally block ends the
        ' task even when loading throws.
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
            ' The task times are read here, on the window's thread: the worker then finds them in memory
            ' (the shared connection serves one thread at a time).
            Dim oTimes As VIPCardLibrary.AutoTasks.CAutoTasksTimeTbl.CAutoTasksTimeRecord = g_App.AutoTask.AutoTasksTimeRecord
            'Performs the work on a separate thread so that user interface remains responsive during the operation.
            BackgroundWorker1.WorkerReportsProgress = True
            ' The DoWork loop stops on IsDisposed rather than on CancellationPending.
            BackgroundWorker1.WorkerSupportsCancellation = True
            'Start the asynchronous operation.
            BackgroundWorker1.RunWorkerAsync()

        Catch ex As Exception
            ' On a load failure the form's controls are disabled and the error is shown, and the
            ' worker is not started.
            EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Function ID read from the button's Tag through TxtToNum.
    ''' </summary>
    Private Function pGetControlFuncID(ByVal oToolStripButton As ToolStripButton) As Integer
        Return TxtToNum(oToolStripButton.Tag)
    End Function

    ''' <summary>
    ''' Function ID read from the list item's Name through TxtToNum.
    ''' </summary>
    Private Function pGetControlFuncID(ByVal li As ListViewItem) As Integer
        Return TxtToNum(li.Name)
    End Function

    ''' <summary>
    ''' Refills one page between the given row numbers while keeping the focused row. If the grid
    ''' has no current row beyond 0, the row saved under "&lt;grid name&gt;.NetGrid" is used
    ''' instead. Focus is restored only when that row exists after the fill.
    ''' </summary>
    Protected Sub OnFillGrid(ByVal oCtlDataNav As lbnDataAccess.CtlDataNavigate, ByVal grd As beldeLio.NetGrid, ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Try
            g_App.DB.BeginTask()
            Dim nGridFocusRowIndex As Integer
            With grd
                nGridFocusRowIndex = .CurrentRowIndex
                If nGridFocusRowIndex <= 0 Then
                    nGridFocusRowIndex = g_App.AppService.GlobalValue(.Name & ".NetGrid")
                End If
                .BeginUpdate()
                .Clear()
                oCtlDataNav.GetCurEnquiry.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
                If .RowIsValid(nGridFocusRowIndex) Then
                    .CurrentCell = .Cells(nGridFocusRowIndex, 0)
                End If
                ' Runs inside BeginUpdate, so the added columns and values are painted once at
                ' EndUpdate; it uses the selected tab's index, not the grid passed in.
                Call AfterFillGrid(GetCurTabIndex())
                .EndUpdate(True)
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' The page size the navigator requests is the number of rows the grid can show at once.
    ''' </summary>
    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs)
        Dim oCtlDataNav As lbnDataAccess.CtlDataNavigate = sender
        Dim grdActive As beldeLio.NetGrid = oCtlDataNav.Tag
        e.GridRowsPerPage = grdActive.RowsCountPerPage
    End Sub

    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs)
        Dim oCtlDataNav As lbnDataAccess.CtlDataNavigate = sender
        Dim grdActive As beldeLio.NetGrid = oCtlDataNav.Tag
        ' Every page change re-reads the page through OnFillGrid, which also re-runs
        ' AfterFillGrid.
        Call OnFillGrid(oCtlDataNav, grdActive, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As lbnCommon.NetGridCellFormattingArgs)
        ' Once the rule table exists, any column that has a system fill list named after it shows
        ' that list's text in place of the stored value.
        If m_RuleStoredValHistoryTblEx IsNot Nothing Then
            Dim oSysFills As TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
            If oSysFills IsNot Nothing Then
                e.Value = oSysFills.GetValue(e.Value)
            End If
        End If
    End Sub

    Private Sub OnGrd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionPreviewKeyDownArgs)
        ' Enter on a valid row opens its order: the row's OrderID goes into a new header record,
        ' and the detail form opens modally only if GetDetail returns True. The grid must have an
        ' OrderID column.
        If e.KeyData = Keys.Enter Then
            Dim grd As NetGrid = sender
            If grd.RowIsValid(e.RowIndex) Then
                Dim oRecOrderHead As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsAdded)
                oRecOrderHead.OrderID = grd.Rows(e.RowIndex)("OrderID").Value
                m_SalesOrderHeaderTbl.CurRecord = oRecOrderHead
                If oRecOrderHead.GetDetail() Then
                    Dim oFormOrders As New frmSalesOrderDetail(oRecOrderHead)
                    oFormOrders.ShowDialog(Me)
                End If
            End If
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Switching tabs binds the new tab's enquiry, but only on its first visit.
        ExecEnquiry(GetCurTabIndex())
    End Sub

    ''' <summary>
    ''' 执行查询
    ''' </summary>
    ''' <param name="nTabIndex">当前选定的TabControl中的标签索引号</param>
    ''' <returns></returns>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        Dim CtlDataNav As lbnDataAccess.CtlDataNavigate = GetCtlDataNavigate(nTabIndex)

        ' A Tag of "1" means the enquiry is already bound, and the function then returns False
        ' without requerying. For example, the first visit finds Tag "" and binds the enquiry; a
        ' later visit finds "1" and does nothing.
        If Not GetTabPage(nTabIndex).Tag = "1" Then
            ReadLastSettingValues(nTabIndex)
            Dim oEnquiry As IEnquiry = Nothing
            Dim oEnquiryNav As IEnquiryNavigate = Nothing

            Dim grd As NetGrid = GetNetGrid(nTabIndex)
            Dim oCurOrdersTable As Sales.Order.CMemberSalesOrderHeaderTbl = Nothing
            If grd IsNot Nothing Then
                CGridFormat.InitNetGrid(grd)
            End If

            ' Only tab 0 has an enquiry; tabs 1 and 2 bind nothing, but their Tag is still set to
            ' "1" below.
            Select Case nTabIndex
                Case 0
                    oEnquiryNav = m_RuleStoredValHistoryTblEx
                Case 1

                Case 2

            End Select

            If oEnquiry IsNot Nothing Then
                CtlDataNav.AttachEnquiry(oEnquiry, 3)
            ElseIf oEnquiryNav IsNot Nothing Then
                ' The filter is set before attaching, so the first page read already uses it.
                oEnquiryNav.MainTable.UserFilterWhere = GetUserFilterWhere(nTabIndex)
                CtlDataNav.AttachEnquiry(oEnquiryNav, 3)
            End If
            GetTabPage(nTabIndex).Tag = "1"
            Return True
        End If
    End Function

    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements IFormEnquiryReport.ExportToExcel

    End Function

    ''' <summary>
    ''' Index 0 to 2 maps to that tab's navigator, and any other index returns Nothing.
    ''' </summary>
    Public Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataNavigate
        Select Case nTabIndex
            Case 0
                Return CtlDataNavigate1
            Case 1
                Return CtlDataNavigate2
            Case 2
                Return CtlDataNavigate3
            Case Else
                Return Nothing
        End Select
    End Function

    Public Function GetNetGrid(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetNetGrid
        Select Case nTabIndex
            Case 0
                Return grd1
            Case 1
                Return grd2
            Case 2
                Return grd3
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Any index outside 0 to 2 falls back to TabPage1, so callers never get Nothing.
    ''' </summary>
    Public Function GetTabPage(ByVal nTabIndex As Integer) As TabPage Implements IFormEnquiryReport.GetTabPage
        Select Case nTabIndex
            Case 0
                Return TabPage1
            Case 1
                Return TabPage2
            Case 2
                Return TabPage3
            Case Else
                Return TabPage1
        End Select
    End Function

    Public Function GetCtlToolBar(ByVal nTabIndex As Integer) As VIPCardLibrary.CtlToolBar
        Select Case nTabIndex
            Case 0
                Return CtlToolBar1
            Case 1
                Return CtlToolBar2
            Case 2
                Return CtlToolBar3
            Case Else
                Return Nothing
        End Select
    End Function

    Public Function GetTabPageFuncKey(ByVal nTabIndex As Integer) As String
        Select Case nTabIndex
            Case 0
                Return C_TabKey1
            Case 1
                Return C_TabKey2
            Case 2
                Return C_TabKey3
            Case Else
                Return ""
        End Select
    End Function

    Public Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlPrintButtons
        Return Nothing
    End Function

    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataRange
        Return Nothing
    End Function

    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ReadLastSettingValues
        Dim grd As NetGrid = GetNetGrid(nTabIndex)
    End Sub

    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.SaveSettingValues
    End Sub

    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ShowPreviewForm
    End Sub

    ''' <summary>
    ''' Completed means GaveCount, with null read as 0, is at least GiveTotalCount and the total is
    ''' above 0; pending means GaveCount is below the total. For example, null and 3 is pending, and
    ''' 3 and 3 is completed. A total of 0 matches neither filter.
    ''' </summary>
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements IFormEnquiryReport.GetUserFilterWhere
        Select Case nTabIndex
            Case 0
                Dim oTable As Sales.Order.CRuleStoredValHistoryTblEx = m_RuleStoredValHistoryTblEx
                ' The alias makes the "a." prefixes in the returned condition resolve against this
                ' table.
                oTable.TableAlias = "a"
                If m_CurRuleStoreValFilterID = CInt(lbeAutoStoreValRuleFilter.CompletedRuleStoreVal) Then
                    Return oTable.DB.AddIsNull("a.GaveCount", 0) & ">=a.GiveTotalCount and a.GiveTotalCount>0"
                Else
                    Return oTable.DB.AddIsNull("a.GaveCount", 0) & "<a.GiveTotalCount"
                End If
            Case Else
                Return ""
        End Select
    End Function

    Public Function GetCurTabIndex() As Integer Implements IFormEnquiryReport.GetCurTabIndex
        Return m_TabPageManager.GetTabIndex(TabControl1.SelectedTab)
    End Function

    Public Function GetEnquiry(ByVal nTabIndex As Integer) As IEnquiry Implements IFormEnquiryReport.GetEnquiry
        Dim CtlDataNav As lbnDataAccess.CtlDataNavigate = GetCtlDataNavigate(nTabIndex)
        ' The index must be 0 to 2; any other gives no navigator to read from.
        Return CtlDataNav.GetCurEnquiry()
    End Function

    ''' <summary>
    ''' After each fill of tab 0, adds an "IsTodayRun" column showing 是 or ---. While the filter is
    ''' not completed, it also adds a run button column. When the button column is present, the
    ''' second-last column is widened so the button keeps its own width.
    ''' </summary>
    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.AfterFillGrid
        Dim grd As NetGrid = GetNetGrid(nTabIndex)
        Select Case nTabIndex
            Case 0, 1
                If nTabIndex = 0 Then
                    Dim oColumn As ExportedColumn
                    oColumn = grd.Columns.Add("IsTodayRun")
                    With oColumn
                        .Text = "今日执行？"
                        grd.ColumnHeaders(.Index).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Center
                    End With
                    If m_CurRuleStoreValFilterID <> CInt(lbeAutoStoreValRuleFilter.CompletedRuleStoreVal) Then
                        oColumn = grd.Columns.Add("ExecuteNow")
                        With oColumn
                            .ColumnType = beldeLio.Enums.NetGridColumnType.Button
                            .ButtonText = "立即执行"
                            .Text = "立即执行"
                        End With
                        grd.ExpandLastSecondColumnWidth = True
                    Else
                        grd.ExpandLastColumnWidth = True
                    End If


                    Dim oRow As ExportedRow
                    Dim oMemberRecord As Sales.Order.CRuleStoredValHistoryTblEx.CRuleStoredValHistoryRecordEx
                    For i As Integer = 0 To grd.Rows.UBound
                        oRow = grd.Rows(i)
                        ' Each row is copied into a throwaway added record only to evaluate
                        ' IsTodayRun; nothing is written back to the table here.
                        oMemberRecord = m_RuleStoredValHistoryTblEx.NewRecord(lbeRecordState.rsAdded)
                        oMemberRecord.GetValuesFromGridRow(oRow, False)
                        oRow.Item("IsTodayRun").Value = IIf(oMemberRecord.IsTodayRun, "是", "---")
                    Next
                End If
            Case 2

        End Select
    End Sub

    Private Sub pSendMemberMsg(ByVal oMemberRecord As Sales.Order.CRuleStoredValHistoryTblEx.CRuleStoredValHistoryRecordEx)
        ' Sends the "memAddMember" message for the record's member only when messaging is enabled
        ' in the message settings; otherwise it shows an error.
        If g_App.MsgSupplier.MsgEnabled Then
            Dim oMsgSender As New Sys.Msg.CMsgSender(g_App)
            oMsgSender.SendMemberMsg("memAddMember", oMemberRecord.MemberID, "")
            MsgBox("发送会员登记信息完成！", MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
        Else
            MsgBox("短信设置中未开启短信功能！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    ''' <summary>
    ''' Runs one rule from its row. The rule is first checked against today, then submitted; on
    ''' success the record's new values go back into the row and its today flag is recomputed,
    ''' because submitting can change both.
    ''' </summary>
    Private Sub grd1_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd1.CellButtonClick
        Dim grd As NetGrid = grd1
        ' An invalid row index does nothing.
        If Not grd.RowIsValid(e.RowIndex) Then

        ElseIf MsgBox("要立即执行充值吗", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
            Dim oRow As ExportedRow = grd.Rows(e.RowIndex)
            Dim oMemberRecord As Sales.Order.CRuleStoredValHistoryTblEx.CRuleStoredValHistoryRecordEx = m_RuleStoredValHistoryTblEx.NewRecord(lbeRecordState.rsAdded)
            oMemberRecord.GetValuesFromGridRow(oRow, True)
            If oMemberRecord.IsTodayRun Then
                Dim ofrm As New Formulas.CTimerStoreValueFormula(g_App, oMemberRecord)
                If ofrm.SubmitExtend() Then
                    oMemberRecord.SetValuesToGridRow(oRow)
                    oRow.Item("IsTodayRun").Value = IIf(oMemberRecord.IsTodayRun, "是", "---")
                    MsgBox("充值完成！", MsgBoxStyle.Exclamation, g_App.MsgBoxTitle)
                End If
            Else
                MsgBox("此会员不该在今日充值！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Polls every nSleepTime seconds for the life of the form and runs the day's due top-ups once,
    ''' after the configured time. The loop ends at its next pass once the form is disposed (closed, or gone with the main window).
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        'This event handler is where the actual,
        'potentially time-consuming work is done.
        Dim nSleepTime As Integer = 10
        ' Sleep length in milliseconds: 10 seconds between checks.
        Dim nCheckInterval As Integer = nSleepTime * 1000
        Dim nCheckedHour As Integer = 0
        Dim nCheckedMinute As Integer = 0
        Dim bIsTimeToDo As Boolean = False
        ' Holds the last run dates; index 0 belongs to the stored-value task.
        Dim oLastDateTime(2) As Date

        For i As Integer = 0 To oLastDateTime.GetUpperBound(0)
            ' Starting from a far-past date makes the first check on any day qualify.
            oLastDateTime(i) = FormatDate(CDate("01/01/1990"))
        Next
        While Not IsDisposed
            Dim dNow As Date = Now
            Dim oAutoTasksTimeRecord As VIPCardLibrary.AutoTasks.CAutoTasksTimeTbl.CAutoTasksTimeRecord = g_App.AutoTask.AutoTasksTimeRecord
            ' Checks only when AutoStoreVal is above 0 and today's date is later than the last run
            ' date. The time test is strict: with a set time of 08:30, checks at 08:30 do not run
            ' and checks from 08:31 on do.
            If oAutoTasksTimeRecord.AutoStoreVal > 0 AndAlso FormatDate(dNow) > oLastDateTime(0) Then
                bIsTimeToDo = False
                nCheckedHour = oAutoTasksTimeRecord.RuleStoreValTime.Hour
                nCheckedMinute = oAutoTasksTimeRecord.RuleStoreValTime.Minute
                If dNow.Hour > nCheckedHour Then
                    bIsTimeToDo = True
                ElseIf dNow.Hour = nCheckedHour AndAlso dNow.Minute > nCheckedMinute Then
                    bIsTimeToDo = True
                End If
                If bIsTimeToDo Then
                    OnAutoRuleStoreVal()
                    ' The day is recorded after every attempt, and OnAutoRuleStoreVal catches its
                    ' own errors, so a failed run is not retried until the next day.
                    oLastDateTime(0) = FormatDate(dNow)
                End If
            End If
            oAutoTasksTimeRecord = Nothing
            ' Disposal is noticed only after this sleep, so the loop may run up to one more
            ' interval after the form closes.
            System.Threading.Thread.Sleep(nCheckInterval)
        End While
    End Sub

    ''' <summary>
    ''' Runs on the worker thread with its own rule table, separate from the grid's, and uses the
    ''' same pending filter as GetUserFilterWhere. It sends progress value -2 with the count of
    ''' rules due today, then i+1 after each submission with a 2-second pause, and always sends -1
    ''' at the end.
    ''' </summary>
    Private Sub OnAutoRuleStoreVal()
        Try
            Dim oTbl As Sales.Order.CRuleStoredValHistoryTblEx = New Sales.Order.CRuleStoredValHistoryTblEx(g_App)
            With oTbl
                .TableAlias = "a"
                .UserFilterWhere = .DB.AddIsNull("a.GaveCount", 0) & "<a.GiveTotalCount"
            End With
            oTbl.LoadFromTable()
            Dim oRows As New List(Of Sales.Order.CRuleStoredValHistoryTblEx.CRuleStoredValHistoryRecordEx)
            Dim oRecord As Sales.Order.CRuleStoredValHistoryTblEx.CRuleStoredValHistoryRecordEx
            For i As Integer = 0 To oTbl.Rows.UBound
                oRecord = oTbl.Rows(i)
                If oRecord.IsTodayRun Then
                    oRows.Add(oRecord)
                End If
            Next
            ' Negative progress values are signals, not percentages: -2 opens the notice and -1
            ' closes it.
            BackgroundWorker1.ReportProgress(-2, oRows.Count)
            Dim ofrm As Formulas.CTimerStoreValueFormula
            For i As Integer = 0 To oRows.Count - 1
                oRecord = oRows(i)
                ofrm = New Formulas.CTimerStoreValueFormula(g_App, oRecord)
                ofrm.SubmitExtend()
                BackgroundWorker1.ReportProgress(i + 1, 0)
                If i < oRows.Count Then System.Threading.Thread.Sleep(2000)
            Next
        Catch ex As Exception
            ' Errors go to the system log and are not shown to the user; rules after the one that
            ' threw are not submitted.
            g_App.SysLogTbl.AddSysLog(lbeLogOpType.ExecTask, "定时充值错误:" & ex.Message)
        Finally
            ' Sent from Finally, so the notice closes and tab 0 refreshes even after an error.
            BackgroundWorker1.ReportProgress(-1, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Raised on the window's thread, so it can safely create and update the notice form while the
    ''' worker keeps running.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Select Case e.ProgressPercentage
            Case -2
                m_frmAutoTaskNotice = New frmAutoTaskNotice
                Dim nNum As Integer = e.UserState
                m_frmAutoTaskNotice.SetPBMax(nNum)
                m_frmAutoTaskNotice.Show(Me)
            Case -1
                If m_frmAutoTaskNotice IsNot Nothing Then
                    m_frmAutoTaskNotice.Close()
                    m_frmAutoTaskNotice = Nothing
                End If
                CtlDataNavigate1.RefreshEnquiry()
            Case Else
                If m_frmAutoTaskNotice IsNot Nothing Then
                    m_frmAutoTaskNotice.SetPBValue(e.ProgressPercentage)
                End If
        End Select
    End Sub

#Region "定时充值结果"
    ''' <summary>
    ''' Progress notice, created on signal -2 and closed and cleared on signal -1.
    ''' </summary>
    Private m_frmAutoTaskNotice As frmAutoTaskNotice = Nothing
#End Region

End Class
