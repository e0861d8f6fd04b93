' Shows three lists of employee mention records on one tabbed form, and lets the user add, modify,
' recycle and refresh them from each tab's toolbar. The tab index 0, 1 or 2 is the shared key:
' GetNetGridByIdx, GetMentionTbl and GetToolStripComboBox map it to grd0–grd2, to the consume,
' sale-card and stored-value tables, and to each toolbar's shop combo. On load, OnMyFormLoad
' builds the toolbars and shop combos, prepares the grids, creates the tables, wires the handlers
' and then fills every tab through LoadGrid, which filters each tab by its chosen shop. Toolbar
' commands, shop changes and double-clicks all end in an edit dialog or in a LoadGrid call for one
' tab, while the enquiry interface methods act on whichever tab is selected. OnSafeRemoveHandlers
' undoes the wiring when the form closes.
Imports System
Imports System.Collections.Generic
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnUserRight
Imports VIPCardLibrary
Imports VIPCardLibrary.HumanResources
Imports lbDataAccessHelper.lbnDragTree
Imports System.Windows.Forms

Public Class frmEmployeeMentionList
    Implements INetGridEnquiry, IEnquiryForm

    ''' <summary>
    ''' Key of the user-right function whose ToolStripMenuItem sub-functions become buttons on each
    ''' tab's toolbar; the same text also prefixes each grid's GridID.
    ''' </summary>
    Public Const C_FuncKey As String = "wmMentionSetup"

    ''' <summary>
    ''' One table object per tab: consume for 0, sale-card for 1, stored-value for 2. Each is
    ''' created in OnMyFormLoad and carries the shop filter that LoadGrid sets. The consume table
    ''' also serves as the marker that OnSafeAddHandlers and OnSafeRemoveHandlers test before
    ''' touching grid events.
    ''' </summary>
    Private m_EmployeeConsumeMentionTbl As CEmployeeConsumeMentionTbl
    Private m_EmployeeSaleCardMentionTbl As CEmployeeSaleCardMentionTbl
    Private m_EmployeeStoreValMentionTbl As CEmployeeStoreValMentionTbl
    Private m_EmployeeCountConsumeMentionTbl As CEmployeeCountConsumeMentionTbl
    ''' <summary>
    ''' Created in OnMyFormLoad; OnSafeRemoveHandlers disposes it and sets it to Nothing.
    ''' </summary>
    Private m_MenuManager As lbnMenu.CMenuManager

    ''' <summary>
    ''' Set once OnSafeAddHandlers has wired the events, so repeated calls do not subscribe twice.
    ''' OnSafeRemoveHandlers unwires only while this is set, and then clears it.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    ''' <summary>
    ''' Shop filter combos inserted into toolbars 0–2 at load. WithEvents lets their
    ''' SelectedIndexChanged handlers reload the matching tab. A combo stays Nothing if its toolbar
    ''' has no wmmRefresh item.
    ''' </summary>
    Private WithEvents m_ShopComboBox0 As ToolStripComboBox
    Private WithEvents m_ShopComboBox1 As ToolStripComboBox
    Private WithEvents m_ShopComboBox2 As ToolStripComboBox
    Private WithEvents m_ShopComboBox3 As ToolStripComboBox
    ''' <summary>
    ''' Shops the current user may pick, filled in OnMyFormLoad; LoadGrid maps a combo's text back
    ''' to a shop ID through this list.
    ''' </summary>
    Private m_ShopComboxItems As TIntKeyValueList
 
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Returns the grid on the selected tab, or Nothing when the selected index is outside 0–2 (for
    ''' example -1 when no tab is selected).
    ''' </summary>
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Select Case GetCurTabPageIdx()
            Case 0
                Return grd0
            Case 1
                Return grd1
            Case 2
                Return grd2
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Index-based lookup for loops and handlers that must reach a tab other than the selected one.
    ''' Any index outside 0–2 gives Nothing, which the loops test before use.
    ''' </summary>
    Public Function GetNetGridByIdx(ByVal nTabPageIdx As Integer) As NetGrid
        Select Case nTabPageIdx
            Case 0
                Return grd0
            Case 1
                Return grd1
            Case 2
                Return grd2
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Opens the edit dialog in modify mode for the current row, passing the table and the grid row
    ''' so the dialog edits that record. The dialog type is chosen from the selected tab, not from
    ''' sender. A tab without a case leaves frm as Nothing, so no dialog opens.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        Dim grd As NetGrid = GetNetGridByIdx(GetCurTabPageIdx())
        If grd IsNot Nothing AndAlso grd.CurrentCell.IsValid() Then
            Dim frm As Form = Nothing
            Dim tbl As TVIPCardTable = GetMentionTbl(GetCurTabPageIdx)

            Select Case GetCurTabPageIdx()
                Case 0
                    frm = New frmEmployeeConsumeMention(CType(tbl, CEmployeeConsumeMentionTbl), lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd0.CurrentCell.Row)
                Case 1
                    frm = New frmEmployeeSaleCardMention(CType(tbl, CEmployeeSaleCardMentionTbl), lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd1.CurrentCell.Row)
                Case 2
                    frm = New frmEmployeeStoreValMention(CType(tbl, CEmployeeStoreValMentionTbl), lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd2.CurrentCell.Row)
            End Select

            If Not frm Is Nothing Then
                frm.ShowDialog(mdlMain.g_App.MainForm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps stored codes for display text. When the cell's column name matches a field of the
    ''' selected tab's table and that field has combo fill items, the value is converted with CInt
    ''' and looked up. Columns without such a field keep their value.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim tbl As TVIPCardTable = GetMentionTbl(GetCurTabPageIdx)
        If Not tbl Is Nothing Then
            Dim fd As TField = Nothing
            If tbl.Fields.TryGetValue(e.Cell.Column.Name, fd) Then
                If fd.HasComboBoxFillItems Then
                    e.Value = fd.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Table behind the selected tab. Unlike GetNetGrid, an index outside 0–2 falls back to the
    ''' consume table instead of Nothing.
    ''' </summary>
    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Select Case GetCurTabPageIdx()
            Case 0
                Return m_EmployeeConsumeMentionTbl
            Case 1
                Return m_EmployeeSaleCardMentionTbl
            Case 2
                Return m_EmployeeStoreValMentionTbl
            Case Else
                Return m_EmployeeConsumeMentionTbl
        End Select
    End Function

    Public Function GetCurTabPageIdx() As Integer
        Return Me.TabControl1.SelectedIndex
    End Function

    ''' <summary>
    ''' Opens the grid control dialog for the selected tab's table, modal to the main form.
    ''' </summary>
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New frmGrid_Control(Me, CurrentTable())
        frm.ShowDialog(mdlMain.g_App.MainForm)
    End Sub

    ''' <summary>
    ''' Refills the selected tab's grid from the current table; the row range arguments are not
    ''' passed on.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        CurrentTable().FillGrid(GetNetGrid(), False)
    End Sub

    ''' <summary>
    ''' Page-fill path. It clears the selected grid, makes it read-only, fills only rows
    ''' nEnquiryStartRowNbr to nEnquiryEndRowNbr and then restores the row position.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim g As beldeLio.NetGrid = GetNetGrid()
        Dim nRow As Integer = g.CurrentRowIndex
        ' A current row of 0 or below falls back to the row index stored in the global values
        ' under this form's name plus ".NetGrid".
        If nRow <= 0 Then
            nRow = g_App.AppService.GlobalValue(Me.Name + ".NetGrid")
        End If
        With g
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(g)
            CurrentTable().FillGrid(g, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            ' The remembered row may lie past the newly filled page, so it is restored only if it
            ' is still valid.
            If .RowIsValid(nRow) Then
                .CurrentCell = .Cells(nRow, 0)
            End If
            ' Merges equal adjacent cells in the grouping columns, and only when the fill produced
            ' those columns.
            Select Case GetCurTabPageIdx()
                Case 0
                    If .Columns.Contains("ProductCode") Then
                        .MergeColumnsAutomatically("ProductCode,ProductName")
                    End If
                Case 1
                    If .Columns.Contains("MemberGradeID") Then
                        .MergeColumnsAutomatically("MemberGradeID")
                    End If
                Case 2
            End Select
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Subscribes the grid double-click and formatting events once, plus the menu manager's click
    ''' event. Grid events are wired only when the consume table exists, so this must run after
    ''' OnMyFormLoad creates the tables.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then


            If Not Me.m_EmployeeConsumeMentionTbl Is Nothing Then
                Dim i As Integer
                Dim g As beldeLio.NetGrid
                ' Loops over TabCount; any tab past index 2 gets Nothing from GetNetGridByIdx and
                ' is skipped.
                For i = 0 To TabControl1.TabCount - 1
                    g = GetNetGridByIdx(i)
                    If Not g Is Nothing Then
                        AddHandler g.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                        AddHandler g.CellFormatting, AddressOf OnGrd_CellFormatting
                    End If
                Next

            End If

            If Not m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub

    ''' <summary>
    ''' Reverses OnSafeAddHandlers, then drops the consume table and disposes the menu manager.
    ''' Because the table is cleared, a second call finds it Nothing and skips the grid block. Both
    ''' blocks require m_bAddHandler to be set.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If (Not Me.m_EmployeeConsumeMentionTbl Is Nothing) AndAlso m_bAddHandler Then
            Dim i As Integer
            Dim g As beldeLio.NetGrid
            For i = 0 To TabControl1.TabCount - 1
                g = GetNetGridByIdx(i)
                If Not g Is Nothing Then
                    RemoveHandler g.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                    RemoveHandler g.CellFormatting, AddressOf OnGrd_CellFormatting
                End If
            Next
            m_EmployeeConsumeMentionTbl = Nothing
        End If
        If (Not Me.m_MenuManager Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub

    ''' <summary>
    ''' Has no body; OnMyFormLoad still calls it right after wiring the handlers.
    ''' </summary>
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick

    End Sub

    ''' <summary>
    ''' 取得单据对象，从表格控件中
    ''' </summary>
    Public Function GetCurrentRecord(ByVal eRecordState As lbeRecordState) As CEmployeeConsumeMentionTbl.CEmployeeConsumeMentionRecord
        ' Reads from grd0 (tab 0) whichever tab is selected. Returns Nothing when the grid is
        ' empty or has no valid current row; otherwise returns a new record in state eRecordState,
        ' filled from that row.
        If (grd0.Rows.Count > 0) AndAlso grd0.RowIsValid(grd0.CurrentRowIndex) Then
            Dim rec As CEmployeeConsumeMentionTbl.CEmployeeConsumeMentionRecord = m_EmployeeConsumeMentionTbl.NewRecord(eRecordState)
            rec.GetValuesFromGridRow(grd0.Rows(grd0.CurrentRowIndex), True)
            Return rec
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns a new, empty list; no grid rows are read.
    ''' </summary>
    Public Function GetSelectedVendorRecords() As System.Collections.Generic.List(Of CEmployeeConsumeMentionTbl.CEmployeeConsumeMentionRecord)
        Dim recs As New System.Collections.Generic.List(Of CEmployeeConsumeMentionTbl.CEmployeeConsumeMentionRecord)
        Return recs
    End Function

    ''' <summary>
    ''' Runs from FormClosed, so the handlers and the menu manager are released when the form
    ''' closes.
    ''' </summary>
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' Maps the combo text of tab nTabIndex to a shop ID through the application-wide shop list,
    ''' not m_ShopComboxItems. Any other index returns 0. The AddNew branches use it to pass the
    ''' chosen shop on.
    ''' </summary>
    Public Function GetSelectedShopID(ByVal nTabIndex As Integer) As Integer
        Select Case nTabIndex
            Case 0
                Return g_App.AllShopComboBoxFillItems.GetKey(m_ShopComboBox0.Text)
            Case 1
                Return g_App.AllShopComboBoxFillItems.GetKey(m_ShopComboBox1.Text)
            Case 2
                Return g_App.AllShopComboBoxFillItems.GetKey(m_ShopComboBox2.Text)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Order matters here: toolbars and shop combos, then grids, then tables, then handlers, then
    ''' the first fill. OnSafeAddHandlers needs the tables, and LoadGrid needs both the tables and
    ''' the combos.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        m_ShopComboxItems = g_App.UserShopComboBoxFillItems(False)
        ' Display text of the user's operating shop, used as each combo's initial selection.
        Dim strOpShop As String = Me.m_ShopComboxItems.GetValue(g_App.CurrentUser.OpShopID)

        Dim cbItem As ToolStripItem = Nothing
        Dim cbLabel As ToolStripLabel = Nothing
        Dim i As Integer

        ' 初始化工具栏
        With CtlToolBar0
            ' 加载部分功能菜单项到自定义工具栏上
            .AttachUserRecord(g_App.CurrentUser)
            ' Sub-function buttons are added only when the function key exists in the user-rights
            ' list; the same block repeats for toolbars 1 and 2.
            Dim k As lbDataAccessHelper.lbnUserRight.CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not k Is Nothing Then
                Dim masrg As New CGetSubFuncsArgs(k.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                Dim subfuncs As CFuncCollection = k.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(masrg), New CAddButtonArgs())
            End If

            ' The shop combo sits just before the Refresh button. Without a wmmRefresh item the
            ' tab gets no combo, and LoadGrid then leaves that table's filter untouched.
            cbItem = .FindToolStripItem("wmmRefresh")
            If Not cbItem Is Nothing Then
                ' 加上店铺选择控件，锁定开始店铺的选择
                m_ShopComboBox0 = New System.Windows.Forms.ToolStripComboBox
                m_ShopComboBox0.DropDownStyle = ComboBoxStyle.DropDownList
                ' The combo and the label both go in at index i. Inserting the label second pushes
                ' the combo right, giving the order label, combo, Refresh.
                i = .ToolStripCtl.Items.IndexOf(cbItem)
                .ToolStripCtl.Items.Insert(i, m_ShopComboBox0)
                cbLabel = New ToolStripLabel("店铺：")
                cbLabel.AutoSize = True
                .ToolStripCtl.Items.Insert(i, cbLabel)
                Call Me.m_ShopComboxItems.FillToolStripComboBox(Me.m_ShopComboBox0)
                ' Selecting the operating shop can raise SelectedIndexChanged. At this point the
                ' tables are still Nothing, so RefreshGrid returns without loading.
                Me.m_ShopComboBox0.Text = strOpShop
            End If
        End With

        With CtlToolBar1
            ' 加载部分功能菜单项到自定义工具栏上
            .AttachUserRecord(g_App.CurrentUser)
            Dim k As lbDataAccessHelper.lbnUserRight.CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not k Is Nothing Then
                Dim masrg As New CGetSubFuncsArgs(k.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                Dim subfuncs As CFuncCollection = k.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(masrg), New CAddButtonArgs())
            End If

            cbItem = .FindToolStripItem("wmmRefresh")
            If Not cbItem Is Nothing Then
                ' 加上店铺选择控件，锁定开始店铺的选择
                m_ShopComboBox1 = New System.Windows.Forms.ToolStripComboBox
                m_ShopComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
                i = .ToolStripCtl.Items.IndexOf(cbItem)
                .ToolStripCtl.Items.Insert(i, m_ShopComboBox1)
                cbLabel = New System.Windows.Forms.ToolStripLabel("店铺：")
                cbLabel.AutoSize = True
                .ToolStripCtl.Items.Insert(i, cbLabel)
                Call Me.m_ShopComboxItems.FillToolStripComboBox(Me.m_ShopComboBox1)
                Me.m_ShopComboBox1.Text = strOpShop
            End If
        End With

        With CtlToolBar2
            ' 加载部分功能菜单项到自定义工具栏上
            .AttachUserRecord(g_App.CurrentUser)
            Dim k As lbDataAccessHelper.lbnUserRight.CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not k Is Nothing Then
                Dim masrg As New CGetSubFuncsArgs(k.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                Dim subfuncs As CFuncCollection = k.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(masrg), New CAddButtonArgs())
            End If
            cbItem = .FindToolStripItem("wmmRefresh")
            If Not cbItem Is Nothing Then

                ' 加上店铺选择控件，锁定开始店铺的选择
                Me.m_ShopComboBox2 = New System.Windows.Forms.ToolStripComboBox
                Me.m_ShopComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
                i = .ToolStripCtl.Items.IndexOf(cbItem)
                .ToolStripCtl.Items.Insert(i, Me.m_ShopComboBox2)
                cbLabel = New System.Windows.Forms.ToolStripLabel("店铺：")
                cbLabel.AutoSize = True
                .ToolStripCtl.Items.Insert(i, cbLabel)
                Call Me.m_ShopComboxItems.FillToolStripComboBox(Me.m_ShopComboBox2)
                ' Tab 2's combo gets the same initial shop as tabs 0 and 1.
                Me.m_ShopComboBox2.Text = strOpShop
            End If

        End With

        ' Every grid gets the common setup and an ID built from its tab index; for example, tab 2
        ' gets wmMentionSetup_Grid2.
        For i = 0 To TabControl1.TabPages.Count - 1
            Dim g As beldeLio.NetGrid = GetNetGridByIdx(i)
            If Not g Is Nothing Then
                CGridFormat.InitNetGrid(g)
                g.GridID = "wmMentionSetup_Grid" & i
            End If
        Next i

        m_EmployeeConsumeMentionTbl = New VIPCardLibrary.HumanResources.CEmployeeConsumeMentionTbl(g_App)
        m_EmployeeSaleCardMentionTbl = New VIPCardLibrary.HumanResources.CEmployeeSaleCardMentionTbl(g_App)
        m_EmployeeStoreValMentionTbl = New VIPCardLibrary.HumanResources.CEmployeeStoreValMentionTbl(g_App)

        ' Registers each table's name with the application object for automatic synchronization.
        g_App.AutoSynchronizeTable(Me.m_EmployeeConsumeMentionTbl.TableName)
        g_App.AutoSynchronizeTable(Me.m_EmployeeSaleCardMentionTbl.TableName)
        g_App.AutoSynchronizeTable(Me.m_EmployeeStoreValMentionTbl.TableName)

        m_MenuManager = New TVIPMenuManager(g_App)

        ' Handlers are wired only now that the tables exist; OnSafeAddHandlers skips the grid
        ' events while the consume table is Nothing.
        OnSafeAddHandlers()
        OnCreateMenus()

        ' Initial fill of every tab, each one filtered by its own combo's shop.
        For i = 0 To TabControl1.TabPages.Count - 1
            LoadGrid(i)
        Next

    End Sub

    ''' <summary>
    ''' Fills one tab's grid from its table under a shop filter taken from that tab's combo. It
    ''' keeps the current row index where still valid and applies tab-specific header text and cell
    ''' merging.
    ''' </summary>
    Private Sub LoadGrid(ByVal nTabPageIdx As Integer)
        Dim tbl As TVIPCardTable = GetMentionTbl(nTabPageIdx)
        tbl.TableAlias = "a"
        If tbl Is Nothing Then
            Return
        End If

        Dim nShopID As Integer
        Dim cb As ToolStripComboBox

        cb = GetToolStripComboBox(nTabPageIdx)

        ' Without a combo, whatever UserFilterWhere the table already holds stays in force.
        If Not cb Is Nothing Then
            nShopID = m_ShopComboxItems.GetKey(cb.Text)

            ' A combo shop with key above 0 filters to that shop; for example, key 5 gives
            ' FdPrefix + "ShopID=5". Otherwise a registry user gets an empty filter, which means
            ' all shops, and anyone else is limited to the application's operating shop.
            If nShopID > 0 Then
                tbl.UserFilterWhere = tbl.FdPrefix + "ShopID=" & CStr(nShopID)
            Else
                If g_App.CurrentUser.IsRegistryUser Then
                    tbl.UserFilterWhere = ""
                Else
                    nShopID = g_App.OpShopID()
                    tbl.UserFilterWhere = tbl.FdPrefix + "ShopID=" & CStr(nShopID)
                End If
            End If
        End If

        Dim g As beldeLio.NetGrid = GetNetGridByIdx(nTabPageIdx)
        ' The row index is captured before the refill so the user's position survives it when the
        ' new data still has that row.
        Dim nRow As Integer = g.CurrentRowIndex
        With tbl
            tbl.FillGrid(g, False)

            ' On tab 2, the ReceiveMoneyTo column is shown under the heading 金额范围 (amount range).
            If nTabPageIdx = 2 Then
                g.Columns("ReceiveMoneyTo").Text = "金额范围"
            End If

            If g.RowIsValid(nRow) Then
                g.CurrentRowIndex = nRow
            End If
        End With
        With g
            ' Merges equal adjacent cells: product code, name and category on tab 0, member grade
            ' on tab 1, and nothing on tab 2.
            Select Case nTabPageIdx
                Case 0
                    If .Columns.Contains("ProductCode") Then
                        .MergeColumnsAutomatically("ProductCode", "ProductName", "CategoryID")
                    End If
                Case 1
                    If .Columns.Contains("MemberGradeID") Then
                        .MergeColumnsAutomatically("MemberGradeID")
                    End If
                Case 2
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Maps a tab index to its table for 0–2; any other index gives Nothing, which RefreshGrid
    ''' checks before calling LoadGrid.
    ''' </summary>
    Private Function GetMentionTbl(ByVal nTabPageIdx As Integer) As TVIPCardTable
        Select Case nTabPageIdx
            Case 0
                Return Me.m_EmployeeConsumeMentionTbl
            Case 1
                Return Me.m_EmployeeSaleCardMentionTbl
            Case 2
                Return Me.m_EmployeeStoreValMentionTbl
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Maps a tab index to its combo; a combo is Nothing when its toolbar lacked wmmRefresh.
    ''' </summary>
    Private Function GetToolStripComboBox(ByVal nTabPageIdx As Integer) As ToolStripComboBox
        Select Case nTabPageIdx
            Case 0
                Return Me.m_ShopComboBox0
            Case 1
                Return Me.m_ShopComboBox1
            Case 2
                Return Me.m_ShopComboBox2
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Runs the whole load inside a DB task. On failure it disables the form's controls and shows
    ''' the error; the task ends either way.
    ''' </summary>
    Private Sub frmEmployeeMentionList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch exp As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(exp.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub frmEmployeeMentionList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    ''' <summary>
    ''' Toolbar 0 commands for tab 0, chosen by a case-insensitive substring match on the function
    ''' key. The first match wins, checked in the order AddNew, Modify, Delete, ListSetup,
    ''' wmmRefresh.
    ''' </summary>
    Private Sub CtlToolBar0_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar0.ExecuteFunc
        Dim frm As frmEmployeeConsumeMention = Nothing

        Dim g As beldeLio.NetGrid = grd0
        Dim strFuncKey As String = e.Func.KeyValue
        Dim nTabPageIdx As Integer = 0

        ' DataChanged is cleared first so that only a change made by the dialog below triggers the
        ' reload.
        Me.m_EmployeeConsumeMentionTbl.DataChanged = False
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            ' Passes the combo's shop to the dialog through a global value and links the table to
            ' grid 0 before the dialog opens.
            g_App.AppService.GlobalValue("SelectedShopID") = Me.GetSelectedShopID(0)
            Me.m_EmployeeConsumeMentionTbl.RelatedNetGrid = Me.GetNetGridByIdx(nTabPageIdx)
            frm = New frmEmployeeConsumeMention(Me.m_EmployeeConsumeMentionTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            ' Only a new-record dialog that changed data reloads the grid; the Modify branch does
            ' not reload here.
            If Me.m_EmployeeConsumeMentionTbl.DataChanged Then
                Me.LoadGrid(nTabPageIdx)
                Me.m_EmployeeConsumeMentionTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If g.CurrentCell.IsValid() Then
                frm = New frmEmployeeConsumeMention(Me.m_EmployeeConsumeMentionTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, g.CurrentCell.Row)
                frm.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If g.CurrentCell.IsValid() Then
                If MsgBox("你确定要删除此记录吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                    ' 不再删除，只做更新删除标志
                    Dim rec As CEmployeeConsumeMentionTbl.CEmployeeConsumeMentionRecord
                    ' The record is built in deleted state from the current row and moved to the
                    ' recycle bin inside a transaction. The grid row is removed only after commit;
                    ' if the recycle fails, the transaction is rolled back and the row stays.
                    rec = m_EmployeeConsumeMentionTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsDeleted)
                    rec.GetValuesFromGridRow(g.CurrentCell.Row, False)
                    rec.DB.BeginTransaction()
                    If rec.PutToRecycle Then
                        rec.DB.CommitTransaction()
                        g.Rows.Remove(g.CurrentCell.RowIndex)
                    Else
                        rec.DB.RollbackTransaction()
                    End If

                End If
            End If
        ElseIf InStr(strFuncKey, "ListSetup", CompareMethod.Text) > 0 Then
            ' Opens the grid control dialog for the selected tab's table.
            OnGridControlBtn_Click(sender, Nothing)

        ElseIf InStr(strFuncKey, "wmmRefresh", CompareMethod.Text) > 0 Then
            ' Lets the application act on the table before the grid reloads.
            g_App.OnBeforeRefresh(Me.GetMentionTbl(nTabPageIdx))
            LoadGrid(nTabPageIdx)

        End If
    End Sub
    ''' <summary>
    ''' Same command dispatch as toolbar 0, here for tab 1, grd1 and the sale-card table.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmEmployeeSaleCardMention = Nothing

        Dim g As beldeLio.NetGrid = grd1
        Dim strFuncKey As String = e.Func.KeyValue
        Dim nTabPageIdx As Integer = 1

        Me.m_EmployeeSaleCardMentionTbl.DataChanged = False
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            g_App.AppService.GlobalValue("SelectedShopID") = Me.GetSelectedShopID(1)
            Me.m_EmployeeSaleCardMentionTbl.RelatedNetGrid = Me.GetNetGridByIdx(nTabPageIdx)
            frm = New frmEmployeeSaleCardMention(Me.m_EmployeeSaleCardMentionTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            If Me.m_EmployeeSaleCardMentionTbl.DataChanged Then
                Me.LoadGrid(nTabPageIdx)
                Me.m_EmployeeSaleCardMentionTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If g.CurrentCell.IsValid() Then
                frm = New frmEmployeeSaleCardMention(Me.m_EmployeeSaleCardMentionTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, g.CurrentCell.Row)
                frm.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If g.CurrentCell.IsValid() Then
                If MsgBox("你确定要删除此记录吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                    Dim rec As CEmployeeSaleCardMentionTbl.CEmployeeSaleCardMentionRecord
                    rec = m_EmployeeSaleCardMentionTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsDeleted)
                    rec.GetValuesFromGridRow(g.CurrentCell.Row, False)
                    rec.DB.BeginTransaction()
                    If rec.PutToRecycle Then
                        rec.DB.CommitTransaction()
                        g.Rows.Remove(g.CurrentCell.RowIndex)
                    Else
                        rec.DB.RollbackTransaction()
                    End If
                End If
            End If
        ElseIf InStr(strFuncKey, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)

        ElseIf InStr(strFuncKey, "wmmRefresh", CompareMethod.Text) > 0 Then
            g_App.OnBeforeRefresh(Me.GetMentionTbl(nTabPageIdx))
            LoadGrid(nTabPageIdx)

        End If

    End Sub
    ''' <summary>
    ''' Same command dispatch for tab 2, grd2 and the stored-value table.
    ''' </summary>
    Private Sub CtlToolBar2_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar2.ExecuteFunc
        Dim frm As frmEmployeeStoreValMention = Nothing

        Dim g As beldeLio.NetGrid = grd2
        Dim strFuncKey As String = e.Func.KeyValue
        Dim nTabPageIdx As Integer = 2

        Me.m_EmployeeStoreValMentionTbl.DataChanged = False
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            g_App.AppService.GlobalValue("SelectedShopID") = Me.GetSelectedShopID(2)

            Me.m_EmployeeStoreValMentionTbl.RelatedNetGrid = Me.GetNetGridByIdx(nTabPageIdx)
            frm = New frmEmployeeStoreValMention(Me.m_EmployeeStoreValMentionTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            If Me.m_EmployeeStoreValMentionTbl.DataChanged Then
                Me.LoadGrid(nTabPageIdx)
                Me.m_EmployeeStoreValMentionTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If g.CurrentCell.IsValid() Then
                frm = New frmEmployeeStoreValMention(Me.m_EmployeeStoreValMentionTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, g.CurrentCell.Row)
                frm.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If g.CurrentCell.IsValid() Then
                If MsgBox("你确定要删除此记录吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                    Dim rec As CEmployeeStoreValMentionTbl.CEmployeeStoreValMentionRecord
                    rec = m_EmployeeStoreValMentionTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsDeleted)
                    rec.GetValuesFromGridRow(g.CurrentCell.Row, False)
                    rec.DB.BeginTransaction()
                    If rec.PutToRecycle Then
                        rec.DB.CommitTransaction()
                        g.Rows.Remove(g.CurrentCell.RowIndex)
                    Else
                        rec.DB.RollbackTransaction()
                    End If

                End If
            End If
        ElseIf InStr(strFuncKey, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)

        ElseIf InStr(strFuncKey, "wmmRefresh", CompareMethod.Text) > 0 Then
            g_App.OnBeforeRefresh(Me.GetMentionTbl(nTabPageIdx))
            LoadGrid(nTabPageIdx)

        End If

    End Sub

    ''' <summary>
    ''' Page size for the navigator, always taken from grd0.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs)
        e.GridRowsPerPage = grd0.RowsCountPerPage
    End Sub

    ''' <summary>
    ''' Fills the selected tab's grid with the page range the navigator asks for.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Clicking a checkbox column header sets every row to the opposite of the first row's value;
    ''' for example, a checked first row makes all rows unchecked. Column 0 passes False to
    ''' CheckColumn and other columns pass True.
    ''' </summary>
    Private Sub grd0_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd0.ColumnHeaderClick
        If grd0.Columns(e.ColumnIndex).ColumnType = Enums.NetGridColumnType.CheckBox Then
            If grd0.Rows.Count > 0 Then
                Dim ck As Boolean = CBool(grd0.Rows(0)(e.ColumnIndex).Value)
                If e.ColumnIndex = 0 Then
                    CGridFormat.CheckColumn(grd0, False, Not ck)
                Else
                    CGridFormat.CheckColumn(grd0, True, Not ck)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For the selected tab, the active enquiry is its table itself.
    ''' </summary>
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return CurrentTable()
    End Function

    ''' <summary>
    ''' Returns a new table obtained from the selected tab's table through NewTable.
    ''' </summary>
    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return CurrentTable().NewTable()
    End Function

    ''' <summary>
    ''' A shop change on a tab's combo reloads only that tab.
    ''' </summary>
    Private Sub m_ShopComboBox0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ShopComboBox0.SelectedIndexChanged
        RefreshGrid(0)
    End Sub

    Private Sub m_ShopComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ShopComboBox1.SelectedIndexChanged

        RefreshGrid(1)
    End Sub

    Private Sub m_ShopComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ShopComboBox2.SelectedIndexChanged

        RefreshGrid(2)
    End Sub

    ''' <summary>
    ''' GetMentionTbl has no table for index 3, so RefreshGrid returns without loading.
    ''' </summary>
    Private Sub m_ShopComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ShopComboBox3.SelectedIndexChanged

        RefreshGrid(3)
    End Sub

    ''' <summary>
    ''' Skips the reload while the tab has no table, for example when a combo change fires during
    ''' OnMyFormLoad before the tables are created.
    ''' </summary>
    Private Sub RefreshGrid(ByVal nTabPageIdx As Integer)

        Dim tbl As TVIPCardTable = Me.GetMentionTbl(nTabPageIdx)
        If tbl Is Nothing Then
            Return
        End If

        LoadGrid(nTabPageIdx)
    End Sub
End Class
