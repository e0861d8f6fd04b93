' Shows a two-tab report of shop stored-value history, limited to top-level shops and one stored
' type. Tab 0 totals the rows per shop, and tab 1 lists the history rows for one shop and date
' range. ExecEnquiry builds each tab's enquiry once; after that the data navigator pages it into
' the grid through OnEnquiryPageEvent, OnFillGrid and AfterFillGrid. GetUserFilterWhere builds the
' filters from each tab's date and shop editors, and for tab 1 it adds the fixed condition kept in
' m_MustUserWhere. Double-clicking a tab 0 row carries its shop and dates into tab 1 and refreshes
' it, while double-clicking a tab 1 row opens its order.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon
Imports beldeLio.Enums
Imports VIPCardLibrary
Imports VIPCardLibrary.TCommonOperation
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order

Public Class frmDirectShopTotalReport
    Implements IFormEnquiryReport

    Public Const C_FuncKey As String = "urDirectShopTotal"
    Public Const C_FuncOperation As String = "mnuOperation"

    ''' <summary>
    ''' Form-wide view used to look up columns in OnGrd_CellFormatting and to call MergeWhere_And in
    ''' GetUserFilterWhere. It is created at load and cleared on close. While it is Nothing, cell
    ''' formatting is skipped and SafeRemoveHandlers does nothing.
    ''' </summary>
    Private m_ShopStoredValHistoryView As VIPCardLibrary.Sales.CShopStoredValHistoryView = Nothing
    Private m_BeginUpdating As Boolean = False
    ''' <summary>
    ''' Shop key/display list, loaded once by ReadLastSettingValues. It fills the tab 1 shop editor
    ''' and converts between shop IDs and the text shown there, in both directions.
    ''' </summary>
    Private m_ShopComboBoxItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
    ''' <summary>
    ''' Month keys, loaded once as 12 history months and given to every tab's date-range control.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer) = Nothing
    Private m_ShopDataType As lbeShopDataType = lbeShopDataType.DirectShop
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl = Nothing
    ''' <summary>The order table a double-clicked row's order is read from, made on first use.</summary>
    Private ReadOnly Property SalesOrderHeaderTbl() As CSalesOrderHeaderTbl
        Get
            If m_SalesOrderHeaderTbl Is Nothing Then m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
            Return m_SalesOrderHeaderTbl
        End Get
    End Property
    ''' <summary>
    ''' Fixed condition saved by ExecEnquiry: top-level shops and the message-count stored type. Tab
    ''' 1 merges it back in, because that tab's filter replaces the view's own UserFilterWhere.
    ''' </summary>
    Private m_MustUserWhere As String = ""

    ''' <summary>
    ''' Creates the formatting view before the handlers are wired, so grid events can find it. Then
    ''' it sets up tab 0; tab 1 is set up only when it is first selected.
    ''' </summary>
    Public Sub OnMyFormLoad()
        m_BeginUpdating = True
        m_ShopStoredValHistoryView = New VIPCardLibrary.Sales.CShopStoredValHistoryView(g_App, lbeShopDataType.sdUnknown, False)

        SafeAddHandlers()
        m_BeginUpdating = False

        ExecEnquiry(0)

    End Sub

    ''' <summary>
    ''' Wires every tab's navigator, grid and print-button events to shared handlers. The handlers
    ''' find their grid through the navigator's Tag, so the Tag must be set here before any paging
    ''' event fires. Tabs without a date-range control skip those two handlers.
    ''' </summary>
    Private Sub SafeAddHandlers()
        For l_nTabIndex As Integer = 0 To TabControl1.TabCount - 1
            Dim l_grd As NetGrid = GetNetGrid(l_nTabIndex)
            Dim l_TabPage As System.Windows.Forms.TabPage = GetTabPage(l_nTabIndex)
            Dim l_CtlDataNavigate As CtlDataNavigate = GetCtlDataNavigate(l_nTabIndex)
            Dim l_CtlPrintButtons As CtlPrintButtons = GetCtlPrintButtons(l_nTabIndex)
            Dim l_CtlDateRange As CtlDateRange = GetCtlDataRange(l_nTabIndex)

            l_CtlDataNavigate.Tag = l_grd
            AddHandler l_CtlDataNavigate.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
            AddHandler l_CtlDataNavigate.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
            AddHandler l_CtlDataNavigate.RaiseErrorEvent, AddressOf OnRaiseErrorEvent

            AddHandler l_grd.CellFormatting, AddressOf OnGrd_CellFormatting
            AddHandler l_grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick

            AddHandler l_CtlPrintButtons.ClickButton, AddressOf OnClickButton
            If l_CtlDateRange IsNot Nothing Then
                AddHandler l_CtlDateRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                AddHandler l_CtlDateRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns at once if the view is already cleared, so a second call does nothing. Otherwise it
    ''' unhooks the same per-tab handlers and clears the view at the end.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        If m_ShopStoredValHistoryView Is Nothing Then Return

        For l_nTabIndex As Integer = 0 To TabControl1.TabCount - 1
            Dim l_grd As NetGrid = GetNetGrid(l_nTabIndex)
            Dim l_TabPage As System.Windows.Forms.TabPage = GetTabPage(l_nTabIndex)
            Dim l_CtlDataNavigate As CtlDataNavigate = GetCtlDataNavigate(l_nTabIndex)
            Dim l_CtlPrintButtons As CtlPrintButtons = GetCtlPrintButtons(l_nTabIndex)

            l_CtlDataNavigate.Tag = l_grd
            RemoveHandler l_CtlDataNavigate.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
            RemoveHandler l_CtlDataNavigate.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
            RemoveHandler l_CtlDataNavigate.RaiseErrorEvent, AddressOf OnRaiseErrorEvent

            RemoveHandler l_grd.CellFormatting, AddressOf OnGrd_CellFormatting
            RemoveHandler l_grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick

            RemoveHandler l_CtlPrintButtons.ClickButton, AddressOf OnClickButton
        Next
        m_ShopStoredValHistoryView = Nothing
    End Sub

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Detaches the shared handlers and drops the view when the form closes.
    ''' </summary>
    Private Sub frmDirectShopTotalReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SafeRemoveHandlers()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmDirectShopTotalReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' If loading fails, the form's controls are disabled and the message is shown. EndTask runs
    ''' either way.
    ''' </summary>
    Private Sub frmDirectShopTotalReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Refills one page of rows from the navigator's current enquiry and puts the cursor back. With
    ''' no current row (index 0 or less), the row comes from a global value kept under the grid name
    ''' plus ".NetGrid". After the refill, row and column are restored together if both still exist;
    ''' otherwise whichever one is still valid is restored. This way a shorter page never selects a
    ''' missing row.
    ''' </summary>
    Protected Sub OnFillGrid(ByVal oCtlDataNav As CtlDataNavigate, ByVal grd As beldeLio.NetGrid, ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nCurrentRowIndex As Integer
        Dim nCurrentColIndex As Integer

        With grd
            nCurrentRowIndex = .CurrentRowIndex
            nCurrentColIndex = .CurrentColumnIndex
            If nCurrentRowIndex <= 0 Then nCurrentRowIndex = g_App.AppService.GlobalValue(.Name & ".NetGrid")
            ' Painting is held until EndUpdate below; OnRaiseErrorEvent also ends this update.
            .BeginUpdate()
            .Clear()
            oCtlDataNav.GetCurEnquiry().FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            If .RowIsValid(nCurrentRowIndex) AndAlso .ColumnIsValid(nCurrentColIndex) Then
                .CurrentCell = .Cells(nCurrentRowIndex, nCurrentColIndex)
            ElseIf .RowIsValid(nCurrentRowIndex) Then
                .CurrentRowIndex = nCurrentRowIndex
            ElseIf .ColumnIsValid(nCurrentColIndex) Then
                .CurrentColumnIndex = nCurrentColIndex
            End If

            .EndUpdate(True)
        End With

    End Sub

    ''' <summary>
    ''' Lets the navigator size its pages to what the grid stored in its Tag can show.
    ''' </summary>
    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs)
        Dim oCtlDataNav As CtlDataNavigate = sender
        Dim grd As beldeLio.NetGrid = oCtlDataNav.Tag
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    ''' <summary>
    ''' Fills the requested row range, then writes the footer totals for the tab that is selected
    ''' now.
    ''' </summary>
    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
        Dim oCtlDataNav As CtlDataNavigate = sender
        Dim grd As beldeLio.NetGrid = oCtlDataNav.Tag
        OnFillGrid(oCtlDataNav, grd, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        AfterFillGrid(GetCurTabIndex)

    End Sub

    ''' <summary>
    ''' When the navigator reports an error, ends the update on the selected tab's grid. This
    ''' balances OnFillGrid's BeginUpdate so the grid is not left frozen.
    ''' </summary>
    Private Sub OnRaiseErrorEvent()
        Dim l_nGrid As NetGrid = GetNetGrid(GetCurTabIndex)
        If l_nGrid IsNot Nothing Then
            l_nGrid.EndUpdate(True)
        End If
    End Sub

    ''' <summary>
    ''' Replaces stored codes with display text. A system fill list for the column name takes
    ''' priority; otherwise the view's field of that name is used if it has combo-box items. Cells
    ''' with neither are left as they are.
    ''' </summary>
    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)
        If m_ShopStoredValHistoryView IsNot Nothing Then
            Dim l_lbCbxFillItems As TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
            If l_lbCbxFillItems IsNot Nothing Then
                e.Value = l_lbCbxFillItems.GetValue(e.Value)
            Else
                Dim l_Field As TField = Nothing
                If m_ShopStoredValHistoryView.Fields.TryGetValue(e.Cell.Column.Name, l_Field) Then
                    If l_Field.HasComboBoxFillItems() Then
                        e.Value = l_Field.ComboBoxFillItems.GetValue(e.Value)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For a tab 0 row, the handler switches to tab 1 first. The first switch runs ExecEnquiry(1),
    ''' whose ReadLastSettingValues resets the dates and shop list. Only after that are tab 0's
    ''' dates and the row's shop copied over and the list refreshed, as if Refresh (button 1) were
    ''' clicked. For a tab 1 row, it opens the order named by RefOrderID.
    ''' </summary>
    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        Dim grd As NetGrid = sender
        If grd Is Nothing Then Return
        If grd.RowIsValid(e.RowIndex) = False Then Return

        Select Case GetCurTabIndex()
            Case 0
                TabControl1.SelectedIndex = 1
                CtlDateRange1.SyncWith(CtlDateRange0)
                txtOrderDateFrom1.EditorValue = txtOrderDateFrom.EditorValue
                txtOrderDateTo1.EditorValue = txtOrderDateTo.EditorValue
                ' The shop ID is stored as its display text, because GetUserFilterWhere reads the
                ' editor back through GetKey.
                txtShopID1.EditorValue = m_ShopComboBoxItems.GetValue(grd.Rows(e.RowIndex)("ShopID").NumericValue)
                OnClickButton(Me, 1)
            Case 1
                If grd.RowIsValid(e.RowIndex) Then
                    If grd.Columns.Contains("RefOrderID") Then
                        ' The order is loaded into a new record by its ID. The dialog opens only
                        ' if GetDetail succeeds, and Using disposes it afterwards.
                        Dim l_Record As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsModified)
                        l_Record.OrderID = grd.Rows(e.RowIndex)("RefOrderID").Value
                        If l_Record.GetDetail() Then
                            Using m_OrderDetailForm As New frmNormalOrderDetail(l_Record, frmNormalOrderDetail.enmViewMode.ViewAll)
                                m_OrderDetailForm.ShowDialog(Me)
                            End Using
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Selecting a tab builds its enquiry the first time. Later selections return early in
    ''' ExecEnquiry and keep the data already loaded.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            g_App.DB.BeginTask()
            ExecEnquiry(TabControl1.SelectedIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Sets up a tab's enquiry once and marks the tab page's Tag "1" when done. Returns False if
    ''' the tab was already set up, True otherwise. The view always gets the fixed top-level-shop
    ''' and stored-type condition. Tab 0, and any other index, wraps the view in a shop-grouped
    ''' total enquiry whose own filter holds only dates and shop. Tab 1 attaches the view itself, so
    ''' its UserFilterWhere is replaced; GetUserFilterWhere therefore merges m_MustUserWhere back
    ''' in.
    ''' </summary>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        If GetTabPage(nTabIndex).Tag = "1" Then Return False

        ' Defaults must be in the editors before GetUserFilterWhere reads them below.
        ReadLastSettingValues(nTabIndex)

        Dim l_ShopStoredValHistoryView As VIPCardLibrary.Sales.CShopStoredValHistoryView
        Select Case nTabIndex
            Case 0
                l_ShopStoredValHistoryView = New VIPCardLibrary.Sales.CShopStoredValHistoryView(g_App, lbeShopDataType.AllShop, False)
            Case 1
                l_ShopStoredValHistoryView = New VIPCardLibrary.Sales.CShopStoredValHistoryView(g_App, lbeShopDataType.AllShop, False)
            Case Else
                l_ShopStoredValHistoryView = New VIPCardLibrary.Sales.CShopStoredValHistoryView(g_App, lbeShopDataType.AllShop, False)
        End Select
        If l_ShopStoredValHistoryView IsNot Nothing Then
            ' FdPrefix qualifies both field names for the view's query.
            l_ShopStoredValHistoryView.UserFilterWhere = l_ShopStoredValHistoryView.FdPrefix & "ParentShopID<1 and " & l_ShopStoredValHistoryView.FdPrefix & "StoredType=" & lbeStorePoint.SCSPT_VIPMsgCount
            m_MustUserWhere = l_ShopStoredValHistoryView.UserFilterWhere
        End If

        Dim grd As NetGrid = GetNetGrid(nTabIndex)
        CGridFormat.InitNetGrid(grd)
        Dim oCtlDataNav As CtlDataNavigate = GetCtlDataNavigate(nTabIndex)
        Dim oEnquiry As TEnquiryBase = Nothing
        Select Case nTabIndex
            Case 0
                oEnquiry = New VIPCardLibrary.Sales.CShopTotalEnquiy(l_ShopStoredValHistoryView, VIPCardLibrary.Sales.CShopTotalEnquiy.lbeGroupByOption.Shop)
            Case 1
                oEnquiry = Nothing
            Case Else
                oEnquiry = New VIPCardLibrary.Sales.CShopTotalEnquiy(l_ShopStoredValHistoryView, VIPCardLibrary.Sales.CShopTotalEnquiy.lbeGroupByOption.Shop)
        End Select
        If oEnquiry IsNot Nothing Then
            oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
            oCtlDataNav.AttachEnquiry(oEnquiry, 3)
        Else
            l_ShopStoredValHistoryView.UserFilterWhere = GetUserFilterWhere(nTabIndex)
            oCtlDataNav.AttachEnquiry(l_ShopStoredValHistoryView, 3)
        End If

        GetTabPage(nTabIndex).Tag = "1"

        Return True
    End Function

    ''' <summary>
    ''' Button 1 reapplies the tab's filter, starts a new enquiry and refreshes the navigator.
    ''' Button 2 exports the grid to Excel, and button 3 opens the print preview. Any error is shown
    ''' in a message box, and EndTask always runs.
    ''' </summary>
    Private Sub OnClickButton(ByVal sender As Object, ByVal nButtonIndex As Integer)
        Dim nTabIndex As Integer = GetCurTabIndex()
        Try
            g_App.DB.BeginTask()
            Select Case nButtonIndex
                Case 1  'Refresh_Click
                    Dim oCtlDataNav As CtlDataNavigate = GetCtlDataNavigate(nTabIndex)
                    Dim oEnquiry As IEnquiryNavigate = oCtlDataNav.GetCurEnquiry
                    ' Tab 1 holds the history view (a table) and tab 0 a total enquiry. Both get
                    ' the same filter and restart, each through its own type.
                    If TypeOf oEnquiry Is TTableBase Then
                        With DirectCast(oEnquiry, TTableBase)
                            .UserFilterWhere = GetUserFilterWhere(nTabIndex)
                            .NewEnquiry()
                        End With
                    Else
                        With DirectCast(oEnquiry, TEnquiryBase)
                            .UserFilterWhere = GetUserFilterWhere(nTabIndex)
                            .NewEnquiry()
                        End With
                    End If


                    Select Case nTabIndex
                        Case 0
                        Case 1
                    End Select
                    If oCtlDataNav IsNot Nothing Then
                        oCtlDataNav.RefreshEnquiry()
                    End If

                Case 2  'Print_Click()
                    Dim l_nGrid As NetGrid = GetNetGrid(nTabIndex)
                    If l_nGrid IsNot Nothing Then
                        g_App.GridOP.ExportGridToExcel(l_nGrid, True)
                    End If
                Case 3
                    ShowPreviewForm(nTabIndex)
            End Select
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Every preset except ThisMonth sets To to the end of now and From to the start of the
    ''' preset's date counted back from now, then locks both editors. ThisMonth leaves the dates
    ''' unchanged and unlocks the editors for typing.
    ''' </summary>
    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CDateRangeSelectedArgs)
        Dim oDateEditFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateEditTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex, oDateEditFrom, oDateEditTo)
        If oDateEditFrom IsNot Nothing Then
            If e.DateRangeIndex <> lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.ThisMonth Then
                Dim l_LoginDate As Date = Now
                oDateEditTo.EditorValue = CFormat.GetEnquiryEndDate(l_LoginDate)
                oDateEditFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(l_LoginDate))
            End If
            Dim l_bResult As Boolean = IIf(e.DateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.ThisMonth, True, False)
            oDateEditFrom.Enabled = l_bResult
            oDateEditTo.Enabled = l_bResult
        End If
    End Sub

    ''' <summary>
    ''' Fills the editors with the first and last day of the chosen month and locks them, as a
    ''' preset range does.
    ''' </summary>
    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateEditFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateEditTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex, oDateEditFrom, oDateEditTo)
        If oDateEditFrom IsNot Nothing Then
            oDateEditFrom.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthStart(nYearID, nMonthID)
            oDateEditTo.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthEnd(nYearID, nMonthID)
            oDateEditFrom.Enabled = False
            oDateEditTo.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Only tabs 0 and 1 have date editors. Other indexes return Nothing, which the range-button
    ''' handlers check.
    ''' </summary>
    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor, ByRef oDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor)
        Select Case nTabIndex
            Case 0
                oDateFrom = txtOrderDateFrom
                oDateTo = txtOrderDateTo
            Case 1
                oDateFrom = txtOrderDateFrom1
                oDateTo = txtOrderDateTo1
            Case Else
                oDateFrom = Nothing
                oDateTo = Nothing
        End Select
    End Sub

    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements VIPCardLibrary.IFormEnquiryReport.ExportToExcel

    End Function

    ''' <summary>
    ''' As with the other tab getters, an unknown index falls back to tab 0's control.
    ''' </summary>
    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlDataRange
        Select Case nTabIndex
            Case 0
                Return CtlDateRange0
            Case 1
                Return CtlDateRange1
            Case Else
                Return CtlDateRange0
        End Select
    End Function

    Public Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlDataNavigate
        Select Case nTabIndex
            Case 0
                Return CtlDataNavigate0
            Case 1
                Return CtlDataNavigate1
            Case Else
                Return CtlDataNavigate0
        End Select
    End Function

    Public Function GetNetGrid(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetNetGrid
        Select Case nTabIndex
            Case 0
                Return grd0
            Case 1
                Return grd1
            Case Else
                Return grd0
        End Select
    End Function

    Public Function GetTabPage(ByVal nTabIndex As Integer) As System.Windows.Forms.TabPage Implements VIPCardLibrary.IFormEnquiryReport.GetTabPage
        Select Case nTabIndex
            Case 0
                Return TabPage0
            Case 1
                Return TabPage1
            Case Else
                Return TabPage0
        End Select
    End Function

    Public Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlPrintButtons
        Select Case nTabIndex
            Case 0
                Return CtlPrintButtons0
            Case 1
                Return CtlPrintButtons1
            Case Else
                Return CtlPrintButtons0
        End Select
    End Function

    ''' <summary>
    ''' Only tab 1 has a shop filter. Returning Nothing for tab 0 keeps GetUserFilterWhere's shop ID
    ''' at 0, so no shop clause is added.
    ''' </summary>
    Public Function GetShopEditor(ByVal nTabIndex As Integer) As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Select Case nTabIndex
            Case 0
                Return Nothing
            Case 1
                Return txtShopID1
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Loads the shop and month lists on the first call only. It gives the tab's date-range control
    ''' the month list and current month, and fills the shop editor if the tab has one. It also
    ''' shows footers and resets the dates to the current period. Because it is called from
    ''' ExecEnquiry, it runs once per tab.
    ''' </summary>
    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.ReadLastSettingValues
        If m_ShopComboBoxItems Is Nothing Then
            m_ShopComboBoxItems = TShopComboBoxItems.gUnionShopItems(True)
        End If
        If m_MonthKeyList Is Nothing Then
            m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        End If

        Dim l_CtlDateRange As lbDataAccessHelper.lbnDataAccess.CtlDateRange = GetCtlDataRange(nTabIndex)
        If l_CtlDateRange IsNot Nothing Then
            l_CtlDateRange.AddMonths(m_MonthKeyList)
            l_CtlDateRange.CurMonthKey = g_App.ObjectManager.GetCurMonthKey()
        End If

        Dim l_grd As NetGrid = GetNetGrid(nTabIndex)
        Dim l_ShopEditor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = GetShopEditor(nTabIndex)
        If l_ShopEditor IsNot Nothing Then
            m_ShopComboBoxItems.FillComboBox(l_ShopEditor, True)
        End If

        Select Case nTabIndex

            Case 0
                l_grd.ColumnFooters.Visible = True
                ' Any earlier dates are overwritten, which is why the double-click handler copies
                ' dates only after the tab switch.
                txtOrderDateFrom.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateTo.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
            Case 1
                l_grd.ColumnFooters.Visible = True
                txtOrderDateFrom1.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateTo1.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
        End Select
    End Sub

    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.SaveSettingValues

    End Sub

    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.ShowPreviewForm
        Printing.RptGridPrint.ShowPreview(Me, nTabIndex)
    End Sub

    ''' <summary>
    ''' Builds a StoredDate between clause from the tab's two date editors. Tab 1 puts
    ''' m_MustUserWhere in front of it. A shop clause is added only for a key above 0. Example: on
    ''' tab 1 with a shop whose key is 5, the result is the fixed condition AND the date clause AND
    ''' ShopID=5. On tab 0 there is no shop editor, so only the date clause remains. Any other index
    ''' returns an empty string.
    ''' </summary>
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements VIPCardLibrary.IFormEnquiryReport.GetUserFilterWhere
        Dim l_Where As String = ""
        Dim l_nYearID As Integer = 0
        Dim l_ShopID As Integer = 0
        Dim l_Str As String = ""

        Dim l_txtDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        Dim l_txtDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
        GetDateFromToCtls(nTabIndex, l_txtDateFrom, l_txtDateTo)
        Dim l_txtShopEditor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = GetShopEditor(nTabIndex)

        If l_txtShopEditor IsNot Nothing Then
            l_ShopID = m_ShopComboBoxItems.GetKey(l_txtShopEditor.EditorValue)
        End If

        Select Case nTabIndex
            Case 0
                l_Where = "(StoredDate between" & g_App.DB.AddC(CFormat.GetEnquiryStartDate(l_txtDateFrom.EditorValue)) & " and  " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(l_txtDateTo.EditorValue)) & ")"
                If l_ShopID > 0 Then
                    l_Where = m_ShopStoredValHistoryView.MergeWhere_And(l_Where, "ShopID=" & l_ShopID)
                End If
            Case 1
                l_Where = "(StoredDate between" & g_App.DB.AddC(CFormat.GetEnquiryStartDate(l_txtDateFrom.EditorValue)) & " and  " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(l_txtDateTo.EditorValue)) & ")"
                l_Where = m_ShopStoredValHistoryView.MergeWhere_And(m_MustUserWhere, l_Where)
                If l_ShopID > 0 Then
                    l_Where = m_ShopStoredValHistoryView.MergeWhere_And(l_Where, "ShopID=" & l_ShopID)
                End If
        End Select

        Return l_Where
    End Function

    Public Function GetCurTabIndex() As Integer Implements VIPCardLibrary.IFormEnquiryReport.GetCurTabIndex
        Return TabControl1.SelectedIndex
    End Function

    ''' <summary>
    ''' Returns whatever the tab's navigator has attached: the total enquiry on tab 0, or the
    ''' history view on tab 1.
    ''' </summary>
    Public Function GetEnquiry(ByVal nTabIndex As Integer) As lbDataAccessHelper.lbnDataAccess.IEnquiry Implements VIPCardLibrary.IFormEnquiryReport.GetEnquiry
        Dim oCtlDataNav As CtlDataNavigate = GetCtlDataNavigate(nTabIndex)
        Return oCtlDataNav.GetCurEnquiry
    End Function

    ''' <summary>
    ''' Writes footers after each page fill: a right-aligned label in the ShopID column, plus totals
    ''' of StoredValueAmount, StoredScoreQty and StoredMsgCount, the last rounded to a whole number.
    ''' An empty grid is left as it is. Only StoredValueAmount is checked for; the other two columns
    ''' are read whenever it exists.
    ''' </summary>
    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.AfterFillGrid
        Dim grd As NetGrid = GetNetGrid(nTabIndex)
        If grd.Rows.Count <= 0 OrElse grd.Columns.Count <= 0 Then Return
        grd.ColumnFooters.Text("ShopID") = "汇总："
        TGridOP.gSetColumnHAlign(grd.Columns("ShopID"), beldeLio.Enums.HorizontalAlignment.Right)
        Select Case nTabIndex
            Case 0, 1
                If grd.Columns.Contains("StoredValueAmount") Then
                    grd.ColumnFooters.Text("StoredValueAmount") = CFormat.FormatNumber2(grd.Columns("StoredValueAmount").CalcTotalVal())
                    grd.ColumnFooters.Text("StoredScoreQty") = CFormat.FormatScoreQty(grd.Columns("StoredScoreQty").CalcTotalVal())
                    grd.ColumnFooters.Text("StoredMsgCount") = Math.Round(grd.Columns("StoredMsgCount").CalcTotalVal(), 0)
                End If
        End Select
    End Sub

End Class
