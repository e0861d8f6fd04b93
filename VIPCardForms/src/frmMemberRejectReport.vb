' Runs a sales-order report form whose single tab filters orders by order date range, card or
' member text, and shop, then pages the results into a grid. On load, OnMyFormLoad creates the
' order table, wires each tab's navigator, grid, print-button and date-range events, and runs the
' first enquiry. Pressing the query button builds a WHERE clause in GetUserFilterWhere, hands it
' to the navigator's current enquiry, and refreshes it. Page events then refill the grid through
' OnFillGrid and AfterFillGrid. m_SalesOrderHeaderTbl is the shared state: it is set on load,
' cleared on close, and cell formatting, tab loading and handler removal all test it before doing
' any work.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Public Class frmMemberRejectReport
    Implements VIPCardLibrary.IFormEnquiryReport
    Public Const C_FuncKey As String = "rptMemberRejected" '退货报表
    Public Const C_FuncOperation As String = "mnuOperation"
    ''' <summary>
    ''' Stays Nothing until OnMyFormLoad runs and is set back to Nothing by SafeRemoveHandlers. The
    ''' double-click and Enter handlers use it without a Nothing check, so they depend on the form
    ''' having loaded.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl
    ''' <summary>
    ''' Set to True while OnFillGrid rebuilds the grid and while OnMyFormLoad wires handlers, and
    ''' back to False when each finishes.
    ''' </summary>
    Private m_BeginUpdating As Boolean
    Private m_MemberStoredValHistoryTbl As CMemberStoredValHistoryTbl
    ''' <summary>
    ''' Loaded lazily in ReadLastSettingValues and then kept for the form's lifetime, so later calls
    ''' reuse the same lists instead of fetching them again.
    ''' </summary>
    Private m_ShopComboBoxItems, m_GradeCombBoxItems, m_GroupByComboItems As TIntKeyValueList
    Private m_SalesTotalFormatTbl As CSalesTotalFormatTbl
    ''' <summary>
    ''' Month keys for the date-range control, fetched once with an argument of 12 and then added to
    ''' the control on each ReadLastSettingValues call.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer)

    ''' <summary>
    ''' Creates the total-format table on first request and returns the same instance after that.
    ''' </summary>
    Public Function GetSalesTotalFormatTbl() As CSalesTotalFormatTbl
        If m_SalesTotalFormatTbl Is Nothing Then m_SalesTotalFormatTbl = New CSalesTotalFormatTbl(g_App)
        Return Me.m_SalesTotalFormatTbl
    End Function

    ''' <summary>
    ''' For each tab index, resolves that tab's controls through the Get* lookups and subscribes
    ''' this form's handlers to them. The print-button and navigator lookups are cast and used
    ''' directly, so each index up to TabCount - 1 must map to real controls.
    ''' </summary>
    Private Sub SafeAddHandlers()
        Dim oGrd As NetGrid
        Dim oDataNav As CtlDataNavigate
        Dim oDateRange As CtlDateRange
        Dim oTabPage As TabPage
        Dim oCtlPrintButtons As CtlPrintButtons
        For nTabIndex = 0 To TabControl1.TabCount - 1
            oGrd = DirectCast(GetNetGrid(nTabIndex), NetGrid)
            oTabPage = GetTabPage(nTabIndex)
            oDataNav = DirectCast(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
            oCtlPrintButtons = DirectCast(GetCtlPrintButtons(nTabIndex), CtlPrintButtons)
            oDateRange = DirectCast(Me.GetCtlDataRange(nTabIndex), CtlDateRange)
            ' The navigator handlers recover their grid from the sender's Tag, so without this
            ' assignment DirectCast would give Nothing and filling the grid would fail.
            oDataNav.Tag = oGrd
            AddHandler oDataNav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
            AddHandler oDataNav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
            AddHandler oGrd.CellFormatting, AddressOf OnGrd_CellFormatting
            AddHandler oGrd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            AddHandler oGrd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown
            AddHandler oCtlPrintButtons.ClickButton, AddressOf OnClickButton
            ' Date-range events are wired only when the tab has a date-range control.
            If Not oDateRange Is Nothing Then
                AddHandler oDateRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                AddHandler oDateRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
            End If
        Next
    End Sub
    ''' <summary>
    ''' Does work only while the order table exists, and clears it at the end, so a second call is a
    ''' no-op.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        Dim oGrd As NetGrid
        Dim oDataNav As CtlDataNavigate
        Dim oTabPage As TabPage
        Dim oCtlPrintButtons As CtlPrintButtons
        If Not Me.m_SalesOrderHeaderTbl Is Nothing Then
            For nTabIndex = 0 To TabControl1.TabCount - 1
                oGrd = DirectCast(GetNetGrid(nTabIndex), NetGrid)
                oTabPage = GetTabPage(nTabIndex)
                oDataNav = DirectCast(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
                oCtlPrintButtons = DirectCast(GetCtlPrintButtons(nTabIndex), CtlPrintButtons)
                oDataNav.Tag = oGrd
                RemoveHandler oDataNav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                RemoveHandler oDataNav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
                RemoveHandler oGrd.CellFormatting, AddressOf OnGrd_CellFormatting
                RemoveHandler oGrd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                RemoveHandler oGrd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown
                RemoveHandler oCtlPrintButtons.ClickButton, AddressOf OnClickButton
            Next
            ' Clearing the table also stops OnGrd_CellFormatting and LoadTabPageContent from doing
            ' any lookups after close.
            Me.m_SalesOrderHeaderTbl = Nothing
        End If

    End Sub

    Private Sub pEnableControls(ByVal bEnabled As Boolean)

    End Sub

    ''' <summary>
    ''' Returns straight away until the order table exists; each of the listed tab names currently
    ''' falls into an empty case.
    ''' </summary>
    Private Sub LoadTabPageContent(ByVal sTabPageName As String)
        If Me.m_SalesOrderHeaderTbl Is Nothing Then Exit Sub
        Select Case sTabPageName
            Case "tpMemberInfo"
            Case "tpExpand", "tpScoreHistory", "tpStoreValueHistory", "tpSysScoreHistory"
            Case "tpCountConsumeHis", "tpServicePlan", "tpPhoneHistory", "tpEPaper"
        End Select
    End Sub

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Unhooks the grid, navigator and print-button handlers when the form closes.
    ''' </summary>
    Private Sub frmMemberRejectReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.SafeRemoveHandlers()
    End Sub


    ''' <summary>
    ''' Fields are reset before InitializeComponent, and the order table is left Nothing until the
    ''' Load event builds it.
    ''' </summary>
    Public Sub New()
        m_SalesOrderHeaderTbl = Nothing
        Me.m_BeginUpdating = False
        Me.m_MonthKeyList = Nothing
        InitializeComponent()
    End Sub

    Private Sub frmMemberRejectReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmMemberRejectReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.OnMyFormLoad()
    End Sub

    ''' <summary>
    ''' Remembers the grid's current cell, clears the grid, and asks the navigator's current enquiry
    ''' to fill rows nEnquiryStartRowNbr through nEnquiryEndRowNbr. It then puts the cursor back
    ''' where it was. The Long row numbers are narrowed with CInt, which throws OverflowException
    ''' above Int32.MaxValue.
    ''' </summary>
    Protected Sub OnFillGrid(ByVal oCtlDataNav As CtlDataNavigate, ByVal grd As NetGrid, ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        With grd
            Dim nRowIndex, nColIndex As Integer
            nRowIndex = .CurrentRowIndex
            nColIndex = .CurrentColumnIndex
            ' A row index of zero or less falls back to a global value keyed by the grid name plus
            ' ".NetGrid", so a grid named grd0 reads the key "grd0.NetGrid".
            If nRowIndex <= 0 Then nRowIndex = CInt(g_App.AppService.GlobalValue(CStr(.Name + ".NetGrid")))

            .BeginUpdate()
            Me.m_BeginUpdating = True
            .Clear()
            oCtlDataNav.GetCurEnquiry.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
            ' Restores as much of the old position as the new page allows. For example, if the old
            ' position was row 15, column 3 and the new page has only 10 rows, the row is invalid
            ' but column 3 is valid, so only CurrentColumnIndex is set.
            If (.RowIsValid(nRowIndex) AndAlso .ColumnIsValid(nColIndex)) Then
                .CurrentCell = .Cells.Item(nRowIndex, nColIndex)
            Else
                If (.RowIsValid(nRowIndex)) Then
                    .CurrentRowIndex = nRowIndex
                ElseIf (.ColumnIsValid(nColIndex)) Then
                    .CurrentColumnIndex = nColIndex
                End If
            End If
            Me.m_BeginUpdating = False
            .EndUpdate(True)
        End With 'grd
    End Sub
    ''' <summary>
    ''' The navigator asks for its page size, and the answer is taken from the grid Tagged onto that
    ''' navigator, so the page length follows the grid's RowsCountPerPage.
    ''' </summary>
    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs)
        Dim oCtlDataNav As CtlDataNavigate = DirectCast(sender, CtlDataNavigate)
        Dim oNetGrid As NetGrid = DirectCast(DirectCast(oCtlDataNav, Control).Tag, NetGrid)
        e.GridRowsPerPage = oNetGrid.RowsCountPerPage

    End Sub
    ''' <summary>
    ''' Fills the grid for the requested row window, then runs AfterFillGrid for the currently
    ''' selected tab rather than for the sender's tab.
    ''' </summary>
    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs)
        Dim oCtlDataNav As CtlDataNavigate = DirectCast(sender, CtlDataNavigate)
        Dim oNetGrid As NetGrid = DirectCast(DirectCast(oCtlDataNav, Control).Tag, NetGrid)
        OnFillGrid(oCtlDataNav, oNetGrid, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        AfterFillGrid(GetCurTabIndex)
    End Sub

    ''' <summary>
    ''' Replaces a cell's stored code with its display text, looked up by the column name. A
    ''' system-wide fill list takes priority; otherwise the order table's field list is used, but
    ''' only if that field has combo items. If neither exists, the value is shown unchanged.
    ''' </summary>
    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)
        If Not Me.m_SalesOrderHeaderTbl Is Nothing Then
            Dim SysFillItems As TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
            If Not SysFillItems Is Nothing Then
                e.Value = SysFillItems.GetValue(e.Value)
            Else
                Dim oTableFld As TField = Nothing
                If Me.m_SalesOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, oTableFld) Then
                    If oTableFld.HasComboBoxFillItems Then
                        e.Value = oTableFld.ComboBoxFillItems.GetValue(e.Value)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a valid row in a grid that has an OrderID column. It copies the whole grid row
    ''' into a new record and shows it modally in frmNormalOrderDetail in HidenMention mode.
    ''' </summary>
    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        Dim oNetGrid As NetGrid = DirectCast(sender, NetGrid)
        If Not oNetGrid.RowIsValid(e.RowIndex) Then Exit Sub
        If oNetGrid.Columns.Contains("OrderID") Then
            Dim oGridRow As beldeLio.lbnCommon.ExportedRow = oNetGrid.Rows.Item(e.RowIndex)
            ' The record is created in the rsModified state, so it represents an existing order
            ' rather than a new one.
            Dim oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = DirectCast(Me.m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsModified), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            oSalesOrderHeaderRecord.GetValuesFromGridRow(oGridRow, True)
            Using oFrmNormalSalesDetail As New frmNormalOrderDetail(oSalesOrderHeaderRecord, frmNormalOrderDetail.enmViewMode.HidenMention)
                ' Using disposes the dialog as soon as ShowDialog returns.
                oFrmNormalSalesDetail.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter on a valid row loads the order by OrderID alone, unlike a double-click, which
    ''' copies every grid column. The detail dialog opens only when GetDetail returns True.
    ''' </summary>
    Private Sub OnGrd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionPreviewKeyDownArgs)
        If e.KeyData = Keys.Enter Then
            Dim oNetGrid As NetGrid = DirectCast(sender, NetGrid)
            If oNetGrid.RowIsValid(e.RowIndex) Then
                Dim oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord _
                = DirectCast(Me.m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsModified), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
                oSalesOrderHeaderRecord.OrderID = CLng(oNetGrid.Rows.Item(e.RowIndex)("OrderID").Value)
                ' Made the table's current record before GetDetail is called on it.
                Me.m_SalesOrderHeaderTbl.CurRecord = oSalesOrderHeaderRecord
                If oSalesOrderHeaderRecord.GetDetail Then
                    Using oFrmSalesOrderDetail As New frmSalesOrderDetail(oSalesOrderHeaderRecord)
                        oFrmSalesOrderDetail.ShowDialog(Me)
                    End Using
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs re-runs ExecEnquiry for the newly selected index.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ExecEnquiry(TabControl1.SelectedIndex)
    End Sub

    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Button indexes arrive 1-based, so after subtracting one, 1 means query, 2 means Excel export
    ''' and 3 means print. Any error is shown in a critical message box instead of being raised, and
    ''' EndTask in Finally closes the DB task even on failure.
    ''' </summary>
    Private Sub OnClickButton(ByVal sender As Object, ByVal nButtonIndex As Integer)
        Dim nTabIndex As Integer = GetCurTabIndex()
        Try
            g_App.DB.BeginTask()
            Select Case nButtonIndex - 1
                Case 0 '查询
                    Dim oCtlDataNav As CtlDataNavigate = DirectCast(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
                    Dim oEnquiry As TEnquiryBase = oCtlDataNav.GetCurEnquiry
                    ' The filter must be set before NewEnquiry so that the new enquiry uses the
                    ' criteria currently on screen.
                    oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
                    oEnquiry.NewEnquiry()
                    If Not (oCtlDataNav Is Nothing) Then
                        oCtlDataNav.RefreshEnquiry()
                    End If
                Case 1 'btnGridToExcel
                    Dim oNetGrid As NetGrid = DirectCast(GetNetGrid(nTabIndex), NetGrid)
                    If Not (oNetGrid Is Nothing) Then
                        g_App.GridOP.ExportGridToExcel(oNetGrid, True)
                    End If
                Case 2 'btnPrint
                    ShowPreviewForm(nTabIndex)
            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    ''' <summary>
    ''' For a preset range, the end date comes from the current moment and the start date from
    ''' e.CalcRecentDate applied to that same moment, so both ends share one Now. Tabs without date
    ''' editors get Nothing back and are left untouched.
    ''' </summary>
    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As CDateRangeSelectedArgs)
        Dim oDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        Me.GetDateFromToCtls(GetCurTabIndex, oDateFrom, oDateTo)
        If Not oDateFrom Is Nothing Then
            If e.DateRangeIndex <> lbeRecentDateRange.CustomRange Then
                Dim dDateTime As Date = Now
                oDateTo.EditorValue = CFormat.GetEnquiryEndDate(dDateTime)
                oDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dDateTime))
            End If
            ' Only CustomRange lets the date editors be typed into; every preset locks them.
            Dim bCanInput As Boolean = CBool(IIf(e.DateRangeIndex = lbeRecentDateRange.CustomRange, True, False))
            oDateFrom.Enabled = bCanInput
            oDateTo.Enabled = bCanInput
        End If

    End Sub

    ''' <summary>
    ''' Fills the editors with the first and last day of the chosen year and month, and locks them.
    ''' Only picking the CustomRange date button unlocks them again.
    ''' </summary>
    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex, oDateFrom, oDateTo)
        If Not oDateFrom Is Nothing Then
            'Get CPerioTbl.vb
            oDateFrom.EditorValue = CPerioTbl.gMonthStart(nYearID, nMonthID)
            oDateTo.EditorValue = CPerioTbl.gMonthEnd(nYearID, nMonthID)
            oDateFrom.Enabled = False
            oDateTo.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Only tab 0 has date editors; every other index returns Nothing through the ByRef arguments,
    ''' and callers test oDateFrom before using them.
    ''' </summary>
    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor, ByRef oDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor)
        Select Case nTabIndex
            Case 0
                oDateFrom = Me.txtOrderDateFrom
                oDateTo = Me.txtOrderDateto
            Case Else
                oDateFrom = Nothing
                oDateTo = Nothing
        End Select
    End Sub

    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements IFormEnquiryReport.ExportToExcel

    End Function

    ''' <summary>
    ''' Every index, including -1 when no tab is selected, resolves to the tab-0 date-range control.
    ''' </summary>
    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataRange
        Select Case nTabIndex
            Case 0
                Return Me.CtlDateRange0
            Case Else
                Return Me.CtlDateRange0
        End Select
    End Function

    ''' <summary>
    ''' Every index resolves to the tab-0 navigator.
    ''' </summary>
    Public Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataNavigate
        Select Case nTabIndex
            Case 0
                Return Me.CtlDataNavigate0
            Case Else
                Return Me.CtlDataNavigate0
        End Select
    End Function

    ''' <summary>
    ''' Every index resolves to grd0.
    ''' </summary>
    Public Function GetNetGrid(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetNetGrid
        Select Case nTabIndex
            Case 0
                Return Me.grd0
            Case Else
                Return Me.grd0
        End Select
    End Function

    ''' <summary>
    ''' Every index resolves to TabPage0.
    ''' </summary>
    Public Function GetTabPage(ByVal nTabIndex As Integer) As TabPage Implements IFormEnquiryReport.GetTabPage
        Select Case nTabIndex
            Case 0
                Return Me.TabPage0
            Case Else
                Return Me.TabPage0
        End Select
    End Function
    ''' <summary>
    ''' Unlike the other lookups, any index other than 0 returns Nothing here.
    ''' </summary>
    Public Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlPrintButtons
        Select Case nTabIndex
            Case 0
                Return Me.CtlPrintButtons0
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Lazily loads the shop, grade, month and group-by lists, then applies per-tab defaults.
    ''' </summary>
    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ReadLastSettingValues
        Dim bCanChooseShop As Boolean = g_App.CurrentUser.IsRegistryUser
        If Me.m_ShopComboBoxItems Is Nothing Then
            Me.m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
            ' Users who are not registry users lose the entry keyed 0. Because GetUserFilterWhere
            ' adds a shop condition only for keys above 0, that is the entry that leaves the shop
            ' unfiltered.
            If Not bCanChooseShop Then Me.m_ShopComboBoxItems.SafeRemove(CStr(0))
        End If
        If Me.m_GradeCombBoxItems Is Nothing Then

            Dim oMemberGradeTbl As New CMemberGradeTbl(g_App)
            Me.m_GradeCombBoxItems = oMemberGradeTbl.GradeIDComboBoxFillItems(True)
        End If
        If Me.m_MonthKeyList Is Nothing Then
            Me.m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        End If
        Dim oCtlDateRange As CtlDateRange = DirectCast(Me.GetCtlDataRange(nTabIndex), CtlDateRange)
        If Not oCtlDateRange Is Nothing Then
            oCtlDateRange.AddMonths(Me.m_MonthKeyList)
            oCtlDateRange.CurMonthKey = g_App.ObjectManager.GetCurMonthKey
        End If

        If Me.m_GroupByComboItems Is Nothing Then '清单;日期;店铺
            Me.m_GroupByComboItems = CSalesTotalEnquiry.GroupByComboBoxItems
        End If

        Dim oGrd As NetGrid = DirectCast(Me.GetNetGrid(nTabIndex), NetGrid)
        Select Case nTabIndex
            Case 0
                ' Tab 0 shows column footers, defaults the date editors to the current period's
                ' start and end, and fills the shop combo box from the cached list.
                oGrd.ColumnFooters.Visible = True
                txtOrderDateFrom.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateto.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
                Me.m_ShopComboBoxItems.FillComboBox(txtShopID, True)

            Case Else

        End Select
    End Sub

    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.SaveSettingValues

    End Sub

    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ShowPreviewForm
        Printing.RptGridPrint.ShowPreview(Me, nTabIndex)
    End Sub

    ''' <summary>
    ''' Combines conditions with MergeWhere_And: an a.OrderDate range from the two date editors, an
    ''' optional card or member match, and an optional a.ShopID match. For example, picking the shop
    ''' keyed 5 appends "a.ShopID=5" to the date condition. The dates are passed through
    ''' GetEnquiryStartDate and GetEnquiryEndDate again, the same as when the editors were filled.
    ''' </summary>
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements IFormEnquiryReport.GetUserFilterWhere
        Dim sWhere As String = ""
        Dim nYearAdd, nMonthAdd As Integer
        nYearAdd = 0
        nMonthAdd = 0
        Dim oDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        GetDateFromToCtls(nTabIndex, oDateFrom, oDateTo)
        Select Case nTabIndex
            Case 0 '交易记录
                sWhere = String.Concat("(a.OrderDate between", _
                    g_App.DB.AddC(CStr(CFormat.GetEnquiryStartDate(CDate(txtOrderDateFrom.EditorValue)))), " and  ", _
                    g_App.DB.AddC(CStr(CFormat.GetEnquiryEndDate(CDate(txtOrderDateto.EditorValue)))), ")")
                If Not Me.txtCardNo.ValueIsEmpty Then
                    sWhere = Me.m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, pGetCardNoUserWhere(Me.txtCardNo))
                End If
                ' Here nYearAdd holds the selected shop's key; a key of 0 or less adds no shop
                ' condition.
                nYearAdd = Me.m_ShopComboBoxItems.GetKey(CStr(Me.txtShopID.EditorValue))
                If nYearAdd > 0 Then sWhere = Me.m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" & nYearAdd)
            Case Else

        End Select
        Return sWhere
    End Function

    ''' <summary>
    ''' Matches the product code through AddCLike, or the product name with % wildcards explicitly
    ''' added on both sides of the text.
    ''' </summary>
    Private Function pGetProductUserWhere(ByVal oProductTextEditor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor) As String
        Dim sProduct As String = CStr(oProductTextEditor.EditorValue)
        Return String.Concat("(c.ProductCode like ", g_App.DB.AddCLike(sProduct), _
            " or c.ProductName like ", g_App.DB.AddNC("%" & sProduct & "%"), ")")
    End Function

    ''' <summary>
    ''' CardNo and MobilePhoneNo are matched through AddCLike, while MemberName gets the raw text
    ''' through AddNC, with no wildcards added in this method.
    ''' </summary>
    Private Function pGetCardNoUserWhere(ByVal oCardNoTextEditor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor) As String
        Dim sCardNo As String = CStr(oCardNoTextEditor.EditorValue)
        Return String.Concat("(b.CardNo like ", g_App.DB.AddCLike(sCardNo), _
            " or b.MemberName like ", g_App.DB.AddNC(sCardNo), _
            " or b.MobilePhoneNo like ", g_App.DB.AddCLike(sCardNo), ")")
    End Function
    ''' <summary>
    ''' TabControl.SelectedIndex is -1 when no tab is selected; the lookups send that value to their
    ''' Case Else branch.
    ''' </summary>
    Public Function GetCurTabIndex() As Integer Implements IFormEnquiryReport.GetCurTabIndex
        Return Me.TabControl1.SelectedIndex
    End Function

    ''' <summary>
    ''' Returns the current enquiry of the navigator that belongs to the given tab.
    ''' </summary>
    Public Function GetEnquiry(ByVal nTabIndex As Integer) As IEnquiry Implements IFormEnquiryReport.GetEnquiry
        Dim oCtlDataNav As CtlDataNavigate = DirectCast(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
        Return DirectCast(oCtlDataNav.GetCurEnquiry, IEnquiry)
    End Function

    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.AfterFillGrid
        Dim oNetGrid As NetGrid = DirectCast(GetNetGrid(nTabIndex), NetGrid)
        If oNetGrid.Rows.Count >= 1 AndAlso oNetGrid.Columns.Count >= 1 Then

        Else

        End If
    End Sub

    ''' <summary>
    ''' Builds the tables the tabs enquire on, hooks the tab controls' events, then queries the
    ''' first tab (as frmPurchReport does); m_BeginUpdating holds off events meanwhile.
    ''' </summary>
    Public Sub OnMyFormLoad()
        m_BeginUpdating = True
        ' The order table must exist before handlers are wired and before the first enquiry runs,
        ' because cell formatting, tab loading and the filter builder all depend on it.
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
        m_MemberStoredValHistoryTbl = New CMemberStoredValHistoryTbl(g_App, Nothing, Nothing)
        SafeAddHandlers()
        m_BeginUpdating = False
        ExecEnquiry(0)
    End Sub

End Class
