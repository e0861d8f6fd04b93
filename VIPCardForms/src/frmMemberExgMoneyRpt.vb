' Builds a two-tab report over sales order headers: tab 0 lists orders with a nonzero stored score
' quantity and a nonzero cash payment, and tab 1 lists orders with a nonzero stored value amount
' and a nonzero cash payment. Each tab owns a grid, a data navigator, print buttons, a date range
' control and a pair of date boxes, which the Get… methods look up by tab index. Load creates the
' order header table, wires every tab's events and runs the enquiry for tab 0. The query button
' sets the enquiry's filter from GetUserFilterWhere and reruns it, and each page event refills the
' grid and then writes footer totals through AfterFillGrid. The header table being non-Nothing
' marks the handlers as attached, and database work started from events is bracketed by
' BeginTask/EndTask.
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccess = lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports lbDrawEngine_2
Imports WeifenLuo.WinFormsUI.Docking
Imports VIPCardLibrary
Partial Public Class frmMemberExgMoneyRpt
    Implements IFormEnquiryReport

    Public Const C_FuncKey As String = "rptMemberExgMoneyRpt"

    ''' <summary>
    ''' Created in OnMyFormLoad. It supplies field metadata for cell formatting, MergeWhere_And for
    ''' filters and new records for the detail forms. Its non-Nothing state also tells
    ''' SafeRemoveHandlers that handlers are attached; once cleared on close, cell formatting and
    ''' LoadTabPageContent do nothing.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl
    Private m_MemberTbl As VIPCardLibrary.Sales.CMemberTbl
    ''' <summary>
    ''' Set True only while OnMyFormLoad builds the tables and attaches handlers, and back to False
    ''' before the first enquiry runs.
    ''' </summary>
    Private m_BeginUpdating As Boolean
    ''' <summary>
    ''' Filled once, on the first ReadLastSettingValues call, and shared by both tabs' shop boxes.
    ''' GetUserFilterWhere maps the chosen text back to its integer key.
    ''' </summary>
    Private m_ShopComboBoxItems As TIntKeyValueList
    ''' <summary>
    ''' This list and the three below are built lazily on the first ReadLastSettingValues call and
    ''' then reused by every later call.
    ''' </summary>
    Private m_GradeCombBoxItems As TIntKeyValueList
    Private m_GroupByComboItems As TIntKeyValueList
    Private m_GroupByMonthComboItems As TIntKeyValueList
    ''' <summary>
    ''' Operator list keyed 0, 1 and 2 for "&gt;=", "&lt;=" and "=", with an empty third argument
    ''' for each entry.
    ''' </summary>
    Private m_StoredAmountOpComboItems As TIntKeyValueList

    Private m_SalesTotalFormatTbl As VIPCardLibrary.Sales.Order.CSalesTotalFormatTbl
    ''' <summary>
    ''' Creates the format table on the first call and returns the same instance on every later
    ''' call.
    ''' </summary>
    Public Function GetSalesTotalFormatTbl() As VIPCardLibrary.Sales.Order.CSalesTotalFormatTbl
        If m_SalesTotalFormatTbl Is Nothing Then
            m_SalesTotalFormatTbl = New VIPCardLibrary.Sales.Order.CSalesTotalFormatTbl(g_App)
        End If
        Return m_SalesTotalFormatTbl
    End Function


    ''' <summary>
    ''' The last 12 history months from the object manager, fetched once and handed to each tab's
    ''' date range control.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer)

    ''' <summary>
    ''' Walks tab indexes 0 to TabCount-1 and attaches this form's handlers to that tab's navigator,
    ''' grid, print buttons and, if present, date range control. The Get… lookups map any index
    ''' above 1 to tab 0's controls, so the loop resolves distinct controls only for tabs 0 and 1.
    ''' </summary>
    Private Sub SafeAddHandlers()
        Dim oCtlDataNav As CtlDataNavigate
        Dim oCtlDateRange As CtlDateRange
        Dim oCtlPrintButtons As CtlPrintButtons
        Dim grd As NetGrid
        Dim oTabPage As TabPage
        Dim i As Integer
        For i = 0 To Me.TabControl1.TabCount - 1
            grd = GetNetGrid(i)
            oTabPage = GetTabPage(i)

            oCtlDataNav = GetCtlDataNavigate(i)
            oCtlPrintButtons = GetCtlPrintButtons(i)
            oCtlDateRange = GetCtlDataRange(i)

            ' The navigator events receive only the navigator as sender, so the grid is parked in
            ' Tag; OnEnquiryGridRowsPerPage and OnEnquiryPageEvent cast it back.
            oCtlDataNav.Tag = grd
            AddHandler oCtlDataNav.EnquiryGridRowsPerPage, AddressOf Me.OnEnquiryGridRowsPerPage
            AddHandler oCtlDataNav.EnquiryPageEvent, AddressOf Me.OnEnquiryPageEvent

            AddHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            AddHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            AddHandler grd.CellPreviewKeyDown, AddressOf Me.OnGrd_CellPreviewKeyDown

            AddHandler oCtlPrintButtons.ClickButton, AddressOf Me.OnClickButton
            ' GetCtlDataRange returns Nothing for indexes other than 0 and 1, so the date range
            ' handlers are attached only when a control exists.
            If oCtlDateRange Is Nothing = False Then
                AddHandler oCtlDateRange.ClickDateRangeButton, AddressOf Me.OnClickDateRangeButton
                AddHandler oCtlDateRange.ClickMonthRangeButton, AddressOf Me.OnClickMonthRangeButton
            End If
        Next
    End Sub

    ''' <summary>
    ''' Detaches exactly the handlers SafeAddHandlers attached, using the same lookups so each
    ''' RemoveHandler names the same event and method.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        Dim oCtlDataNav As CtlDataNavigate
        Dim oCtlDateRange As CtlDateRange
        Dim oCtlPrintButtons As CtlPrintButtons
        Dim grd As NetGrid
        Dim oTabPage As TabPage
        Dim i As Integer
        ' If the header table is Nothing, the load never reached SafeAddHandlers or the handlers
        ' were already removed, so nothing is done.
        If m_SalesOrderHeaderTbl Is Nothing = False Then
            For i = 0 To Me.TabControl1.TabCount - 1
                grd = GetNetGrid(i)
                oTabPage = GetTabPage(i)

                oCtlDataNav = GetCtlDataNavigate(i)
                oCtlPrintButtons = GetCtlPrintButtons(i)
                oCtlDateRange = GetCtlDataRange(i)

                oCtlDataNav.Tag = grd

                RemoveHandler oCtlDataNav.EnquiryGridRowsPerPage, AddressOf Me.OnEnquiryGridRowsPerPage
                RemoveHandler oCtlDataNav.EnquiryPageEvent, AddressOf Me.OnEnquiryPageEvent

                RemoveHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
                RemoveHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                RemoveHandler grd.CellPreviewKeyDown, AddressOf Me.OnGrd_CellPreviewKeyDown

                RemoveHandler oCtlPrintButtons.ClickButton, AddressOf Me.OnClickButton
                If oCtlDateRange Is Nothing = False Then
                    RemoveHandler oCtlDateRange.ClickDateRangeButton, AddressOf Me.OnClickDateRangeButton
                    RemoveHandler oCtlDateRange.ClickMonthRangeButton, AddressOf Me.OnClickMonthRangeButton
                End If
            Next
            ' Clearing the table makes a second call a no-op and switches off the table-dependent
            ' code in cell formatting and LoadTabPageContent.
            m_SalesOrderHeaderTbl = Nothing
        End If
    End Sub

    Private Sub pEnableControls(ByVal bEnabled As Boolean)
    End Sub

    Private Sub LoadTabPageContent(ByVal sTabPageName As String)

        If m_SalesOrderHeaderTbl Is Nothing Then Exit Sub

        Select Case sTabPageName
            Case "tpMemberInfo"
            Case "tpExpand"
            Case "tpScoreHistory"
            Case "tpStoreValueHistory"
            Case "tpSysScoreHistory"
            Case "tpCountConsumeHis"
            Case "tpServicePlan"
            Case "tpPhoneHistory"
            Case "tpEPaper"
            Case Else
        End Select
    End Sub
    Public Overloads Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Detaching on close keeps the child controls' events from calling back into a closed form.
    ''' </summary>
    Private Sub frmMemberExgMoneyRpt_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SafeRemoveHandlers()
    End Sub

    Public Sub New()
        MyBase.New()
        m_SalesOrderHeaderTbl = Nothing
        m_BeginUpdating = False
        m_MonthKeyList = Nothing
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' A form-level KeyDown sees keys typed into child controls only when the form's KeyPreview is
    ''' on.
    ''' </summary>
    Private Sub frmMemberExgMoneyRpt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Runs the whole setup inside one database task. On any exception it disables the form's
    ''' controls and shows the message, and Finally ends the task on both paths.
    ''' </summary>
    Private Sub frmMemberExgMoneyRpt_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            Me.OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Refills one page of the grid and tries to keep the cursor where it was. If the grid has no
    ''' row position above 0, the row is read from a global value stored under the grid name plus
    ''' ".NetGrid". After the fill, the row and column are restored only where they are still valid.
    ''' Example: the cursor was at row 5, column 2 and the new page has 3 rows, so only column 2 is
    ''' restored.
    ''' </summary>
    Protected Sub OnFillGrid(ByVal oCtlDataNav As CtlDataNavigate, ByVal grd As NetGrid, ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nCurrentRowIndex As Integer, nCurrentColumnIndex As Integer
        With grd
            nCurrentRowIndex = .CurrentRowIndex
            nCurrentColumnIndex = .CurrentColumnIndex
            If nCurrentRowIndex <= 0 Then
                nCurrentRowIndex = CType(g_App.AppService.GlobalValue(grd.Name + ".NetGrid"), Integer)
            End If
            ' BeginUpdate/EndUpdate hold back redrawing while the grid is cleared and refilled row
            ' by row.
            .BeginUpdate()
            .Clear()
            oCtlDataNav.GetCurEnquiry.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            If .RowIsValid(nCurrentRowIndex) AndAlso .ColumnIsValid(nCurrentColumnIndex) Then
                .CurrentCell = .Cells(nCurrentRowIndex, nCurrentColumnIndex)
            ElseIf .RowIsValid(nCurrentRowIndex) Then
                .CurrentRowIndex = nCurrentRowIndex
            ElseIf .ColumnIsValid(nCurrentColumnIndex) Then
                .CurrentColumnIndex = nCurrentColumnIndex
            End If

            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Tells the navigator how many rows fit on one page of the grid kept in the navigator's Tag.
    ''' </summary>
    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs)
        Dim oCtlDataNav As CtlDataNavigate
        Dim grd As NetGrid
        oCtlDataNav = CType(sender, lbDataAccessHelper.lbnDataAccess.CtlDataNavigate)
        grd = CType(oCtlDataNav.Tag, NetGrid)
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    ''' <summary>
    ''' Fills the grid for the requested row window. The footer step uses the selected tab's index
    ''' rather than the grid from Tag, so it formats the grid of the tab that is showing.
    ''' </summary>
    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
        Dim oCtlDataNav As CtlDataNavigate
        Dim grd As NetGrid

        oCtlDataNav = CType(sender, lbDataAccessHelper.lbnDataAccess.CtlDataNavigate)
        grd = CType(oCtlDataNav.Tag, NetGrid)

        Me.OnFillGrid(oCtlDataNav, grd, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        AfterFillGrid(GetCurTabIndex())
    End Sub


    ''' <summary>
    ''' Replaces integer codes with display text. A system fill list keyed by the column name comes
    ''' first. Otherwise the header table's field of that name is used when it has combo box fill
    ''' items. Any other value is left untouched. The raw value is cast to Integer before the
    ''' lookup.
    ''' </summary>
    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)
        Dim oTIntKeyValueList As TIntKeyValueList
        Dim oField As TField
        If m_SalesOrderHeaderTbl Is Nothing = False Then
            oTIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
            If oTIntKeyValueList Is Nothing = False Then
                e.Value = oTIntKeyValueList.GetValue(CType(e.Value, Integer))
            Else
                oField = Nothing
                If m_SalesOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                    If oField.HasComboBoxFillItems() = True Then
                        e.Value = oField.ComboBoxFillItems.GetValue(CType(e.Value, Integer))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the order detail on a double-click. It needs a valid row and a grid with an OrderID
    ''' column. It builds a header record in the modified state, loads it from every value of the
    ''' grid row, and shows frmNormalOrderDetail modally in HidenMention mode, disposing it once
    ''' closed.
    ''' </summary>
    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs)
        Dim grd As NetGrid = CType(sender, NetGrid)
        Dim oSalesOrderDetail As frmNormalOrderDetail
        Dim oExportedRow As beldeLio.lbnCommon.ExportedRow
        Dim oSalesOrderHeaderRecord As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord

        If grd.RowIsValid(e.RowIndex) = False Then Exit Sub
        If grd.Columns.Contains("OrderID") = False Then Exit Sub
        oExportedRow = grd.Rows(e.RowIndex)
        oSalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsModified), VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)

        oSalesOrderHeaderRecord.GetValuesFromGridRow(oExportedRow, True)

        oSalesOrderDetail = New frmNormalOrderDetail(oSalesOrderHeaderRecord, frmNormalOrderDetail.enmViewMode.HidenMention)
        oSalesOrderDetail.ShowDialog()
        oSalesOrderDetail.Dispose()
    End Sub

    ''' <summary>
    ''' Enter opens a different detail form. The record gets only the row's OrderID, becomes the
    ''' table's current record, and GetDetail loads the rest. frmSalesOrderDetail is shown, owned by
    ''' this form, only when GetDetail returns True.
    ''' </summary>
    Private Sub OnGrd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As lbnCommon.PositionPreviewKeyDownArgs)
        Dim grd As NetGrid
        Dim oOrderHeaderRec As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Dim oFrmSalesOrderDetail As frmSalesOrderDetail
        If e.KeyData = Keys.Enter Then
            grd = CType(sender, NetGrid)
            If grd.RowIsValid(e.RowIndex) = True Then
                oOrderHeaderRec = CType(m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsModified), VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
                oOrderHeaderRec.OrderID = CType(grd.Rows(e.RowIndex)("OrderID").Value, Long)
                Me.m_SalesOrderHeaderTbl.CurRecord = CType(oOrderHeaderRec, VIPCardLibrary.TVIPCardRecord)
                If oOrderHeaderRec.GetDetail = True Then
                    oFrmSalesOrderDetail = New frmSalesOrderDetail(oOrderHeaderRec)
                    oFrmSalesOrderDetail.ShowDialog(Me)
                    oFrmSalesOrderDetail.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs reruns the enquiry for the newly selected tab inside its own database task.
    ''' Errors are shown in a message box and the task is ended either way.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            g_App.DB.BeginTask()
            ExecEnquiry(Me.TabControl1.SelectedIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
    ''' <summary>
    ''' Returns 0 for every tab index.
    ''' </summary>
    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
        Return 0

    End Function
    ''' <summary>
    ''' Button 1 queries: it sets the current tab's enquiry filter, starts a new enquiry and
    ''' refreshes the navigator. Button 2 exports the current grid to Excel, and button 3 opens the
    ''' print preview. Any other index does nothing, and every path ends the database task.
    ''' </summary>
    Private Sub OnClickButton(ByVal sender As Object, ByVal nButtonIndex As Integer)
        Dim nCurTabIndex As Integer = GetCurTabIndex()
        Dim grd As NetGrid
        Dim oCtlDataNav As CtlDataNavigate
        Dim oEnquiry As lbDataAccess.TEnquiryBase
        Try
            g_App.DB.BeginTask()
            Select Case nButtonIndex
                Case 1
                    oCtlDataNav = CType(GetCtlDataNavigate(nCurTabIndex), CtlDataNavigate)
                    oEnquiry = CType(oCtlDataNav.GetCurEnquiry(), lbDataAccess.TEnquiryBase)
                    oEnquiry.UserFilterWhere = GetUserFilterWhere(nCurTabIndex)
                    oEnquiry.NewEnquiry()
                    If oCtlDataNav Is Nothing = False Then oCtlDataNav.RefreshEnquiry()
                Case 2
                    grd = CType(GetNetGrid(nCurTabIndex), NetGrid)
                    If grd Is Nothing = False Then g_App.GridOP.ExportGridToExcel(grd, True)
                Case 3
                    ShowPreviewForm(nCurTabIndex)
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' A preset recent range sets the end box to the enquiry end of now and the start box to the
    ''' enquiry start of the date computed back from now. The boxes are then locked. Choosing None
    ''' leaves the dates as they are and unlocks the boxes for typing. Tabs without date boxes are
    ''' skipped.
    ''' </summary>
    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As lbDataAccess.CDateRangeSelectedArgs)
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex(), oDateFrom, oDateTo)
        If oDateFrom Is Nothing = False Then
            Dim bEnabled As Boolean
            If e.DateRangeIndex <> lbeRecentDateRange.None Then
                Dim d As Date = Now
                oDateTo.EditorValue = CFormat.GetEnquiryEndDate(d)
                oDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(d))
            End If

            bEnabled = CType(IIf(e.DateRangeIndex = lbeRecentDateRange.None, True, False), Boolean)
            oDateFrom.Enabled = bEnabled
            oDateTo.Enabled = bEnabled
        End If
    End Sub

    ''' <summary>
    ''' Sets the boxes to the first and last day of the chosen year and month and locks them. They
    ''' stay locked until a date range button with None is clicked.
    ''' </summary>
    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex(), oDateFrom, oDateTo)
        If oDateFrom Is Nothing = False Then
            oDateFrom.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthStart(nYearID, nMonthID)
            oDateTo.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthEnd(nYearID, nMonthID)
            oDateFrom.Enabled = False
            oDateTo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns the tab's date boxes through ByRef. Both are Nothing for indexes other than 0 and 1,
    ''' and callers test only oDateFrom before using both.
    ''' </summary>
    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As CtlTextEditor, ByRef oDateTo As CtlTextEditor)

        Select Case nTabIndex
            Case 0
                oDateFrom = txtOrderDateFrom0
                oDateTo = txtOrderDateTo0
            Case 1
                oDateFrom = txtOrderDateFrom1
                oDateTo = txtOrderDateTo1
            Case Else
                oDateFrom = Nothing
                oDateTo = Nothing
        End Select
    End Sub
    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements IFormEnquiryReport.ExportToExcel
    End Function

    ''' <summary>
    ''' This lookup and the next two fall back to tab 0's control for any index other than 0 and 1,
    ''' including -1, so callers never receive Nothing from them.
    ''' </summary>
    Public Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataNavigate
        Select Case nTabIndex
            Case 0
                Return Me.CtlDataNavigate0
            Case 1
                Return Me.CtlDataNavigate1
            Case Else
                Return Me.CtlDataNavigate0
        End Select
    End Function

    Public Function GetNetGrid(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetNetGrid
        Select Case nTabIndex
            Case 0
                Return Me.grd0
            Case 1
                Return Me.grd1
            Case Else
                Return Me.grd0
        End Select
    End Function

    Public Function GetTabPage(ByVal nTabIndex As Integer) As System.Windows.Forms.TabPage Implements IFormEnquiryReport.GetTabPage
        Select Case nTabIndex
            Case 0
                Return Me.TabPage0
            Case 1
                Return Me.TabPage1
            Case Else
                Return Me.TabPage0
        End Select
    End Function

    Public Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlPrintButtons
        Select Case nTabIndex
            Case 0
                Return Me.CtlPrintButtons0
            Case 1
                Return Me.CtlPrintButtons1
            Case Else
                Return Me.CtlPrintButtons0
        End Select
    End Function

    ''' <summary>
    ''' Unlike the other lookups, this one returns Nothing for other indexes, and both
    ''' SafeAddHandlers and ReadLastSettingValues check for it.
    ''' </summary>
    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataRange
        Select Case nTabIndex
            Case 0
                Return Me.CtlDateRange0
            Case 1
                Return Me.CtlDateRange1
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' First fills the shared lists that are still Nothing. Then it loads the 12 history months
    ''' into the tab's date range control and selects the current month. Finally it sets that tab's
    ''' footers visible, fills its date boxes from the current period's start and end, and fills its
    ''' shop box. Indexes other than 0 and 1 get only the shared-list and date range steps, and the
    ''' date range step is skipped when there is no control.
    ''' </summary>
    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ReadLastSettingValues
        Dim bIsRegistryUser As Boolean = CType(g_App, TCommonApplicationLib).CurrentUser.IsRegistryUser()
        If m_ShopComboBoxItems Is Nothing Then
            m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
            If bIsRegistryUser = False Then
                ' For users who are not registry users, SafeRemove(0) is applied to the shop list
                ' before it fills any combo box.
                m_ShopComboBoxItems.SafeRemove(0)
            End If
        End If

        If m_GradeCombBoxItems Is Nothing Then
            Dim oMemberGradeTbl As New VIPCardLibrary.Sales.CMemberGradeTbl(g_App)
            ' GradeIDComboBoxFillItems is called with True.
            m_GradeCombBoxItems = oMemberGradeTbl.GradeIDComboBoxFillItems(True)
        End If

        If m_GroupByComboItems Is Nothing Then m_GroupByComboItems = VIPCardLibrary.Sales.Order.CMemberTotalEnquiry.GroupByComboBoxItems()
        If m_GroupByMonthComboItems Is Nothing Then
            m_GroupByMonthComboItems = VIPCardLibrary.Sales.Order.CMemberTotalByMonthEnquiry.GroupByComboBoxItems()
        End If

        If m_MonthKeyList Is Nothing Then m_MonthKeyList = CType(g_App, TCommonApplicationLib).ObjectManager.GetHistoryMonths(12)

        Dim grd As NetGrid = CType(GetNetGrid(nTabIndex), NetGrid)
        Dim oCtlDateRange As CtlDateRange = CType(GetCtlDataRange(nTabIndex), CtlDateRange)
        If oCtlDateRange Is Nothing = False Then
            oCtlDateRange.AddMonths(m_MonthKeyList)
            oCtlDateRange.CurMonthKey = CType(g_App, TCommonApplicationLib).ObjectManager.GetCurMonthKey()
        End If

        If m_StoredAmountOpComboItems Is Nothing Then
            m_StoredAmountOpComboItems = New TIntKeyValueList()
            m_StoredAmountOpComboItems.Add(0, ">=", "")
            m_StoredAmountOpComboItems.Add(1, "<=", "")
            m_StoredAmountOpComboItems.Add(2, "=", "")
        End If
        Select Case nTabIndex
            Case 0
                grd.ColumnFooters.Visible = True

                txtOrderDateFrom0.EditorValue = CFormat.GetEnquiryStartDate(CType(g_App, TCommonApplicationLib).CurPerio.PeriodStart)
                txtOrderDateTo0.EditorValue = CFormat.GetEnquiryEndDate(CType(g_App, TCommonApplicationLib).CurPerio.PeriodEnd)
                m_ShopComboBoxItems.FillComboBox(txtShopID0, True)

            Case 1
                grd.ColumnFooters.Visible = True

                txtOrderDateFrom1.EditorValue = CFormat.GetEnquiryStartDate(CType(g_App, TCommonApplicationLib).CurPerio.PeriodStart)
                txtOrderDateTo1.EditorValue = CFormat.GetEnquiryEndDate(CType(g_App, TCommonApplicationLib).CurPerio.PeriodEnd)
                m_ShopComboBoxItems.FillComboBox(txtShopID1, True)
        End Select
    End Sub

    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.SaveSettingValues

    End Sub

    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ShowPreviewForm
        Printing.RptGridPrint.ShowPreview(Me, nTabIndex)
    End Sub

    ''' <summary>
    ''' Tab 0 filters on date range and shop (orders that paid out score); its card number box is not read. Tab 1 adds
    ''' the card number or name condition when that box is not empty (orders that paid out stored value).
    ''' </summary>
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements IFormEnquiryReport.GetUserFilterWhere
        ' Builds a SQL condition. It is a date range, normalised by
        ' GetEnquiryStartDate/GetEnquiryEndDate and quoted through DB.AddC, then ANDed through
        ' MergeWhere_And with a shop condition when one is chosen and the tab's nonzero amount
        ' test. Example: tab 0 with shop key 3 yields the date range AND a.ShopID=3 AND
        ' a.StoredScoreQty<>0 and a.Payment_Cash<>0. Any other tab index returns an empty string.
        Dim sWhere As String = ""
        Dim nShopID As Integer = 0, nGradeID As Integer = 0, nGroupByOption As Integer = 0
        Dim sWhere1 As String = ""
        Dim oCtlDateFrom As CtlTextEditor = Nothing
        Dim oCtlDateTo As CtlTextEditor = Nothing

        GetDateFromToCtls(nTabIndex, oCtlDateFrom, oCtlDateTo)

        Select Case nTabIndex
            Case 0
                sWhere = "(a.OrderDate between" + g_App.DB.AddC(CFormat.GetEnquiryStartDate(CType(oCtlDateFrom.EditorValue, Date))) + " and  " + _
                         g_App.DB.AddC(CFormat.GetEnquiryEndDate(CType(oCtlDateTo.EditorValue, Date))) + ")"

                ' The shop key comes from the displayed text; a key of 0 or below adds no shop
                ' condition, so all shops are included.
                nShopID = m_ShopComboBoxItems.GetKey(CStr(txtShopID0.EditorValue))
                If nShopID > 0 Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" + CStr(nShopID))
                sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.StoredScoreQty<>0 and a.Payment_Cash<>0")
            Case 1
                sWhere = "(a.OrderDate between" + g_App.DB.AddC(CFormat.GetEnquiryStartDate(CType(oCtlDateFrom.EditorValue, Date))) + " and  " + _
                         g_App.DB.AddC(CFormat.GetEnquiryEndDate(CType(oCtlDateTo.EditorValue, Date))) + ")"

                If txtCardNo1.ValueIsEmpty() = False Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, pGetCardNoUserWhere(txtCardNo1))
                nShopID = m_ShopComboBoxItems.GetKey(CStr(txtShopID1.EditorValue))
                If nShopID > 0 Then sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.ShopID=" + CStr(nShopID))
                sWhere = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere, "a.StoredValueAmount<>0 and a.Payment_Cash<>0")
        End Select

        Return sWhere
    End Function

    ''' <summary>
    ''' Matches one typed value against three columns: card number and mobile phone through
    ''' DB.AddCLike, and member name through DB.AddNC with "%" added on both sides. Example: "138"
    ''' matches names containing 138 anywhere, while the pattern for the other two columns is
    ''' whatever AddCLike produces.
    ''' </summary>
    Private Function pGetCardNoUserWhere(ByVal oCardNoTextEditor As CtlTextEditor) As String
        Dim sCardNo As String = CType(oCardNoTextEditor.EditorValue, String)
        Return "(a.CardNo like " + g_App.DB.AddCLike(sCardNo) + _
               " or a.MemberName like " + g_App.DB.AddNC("%" + sCardNo + "%") + _
               " or a.MobilePhoneNo like " + g_App.DB.AddCLike(sCardNo) + ")"
    End Function

    ''' <summary>
    ''' TabControl.SelectedIndex is -1 when no tab is selected. The control and grid lookups then
    ''' fall back to tab 0, while the date box and date range lookups give Nothing.
    ''' </summary>
    Public Function GetCurTabIndex() As Integer Implements IFormEnquiryReport.GetCurTabIndex

        Return Me.TabControl1.SelectedIndex
    End Function

    ''' <summary>
    ''' Returns whichever enquiry the tab's navigator currently holds, cast to IEnquiry.
    ''' </summary>
    Public Function GetEnquiry(ByVal nTabIndex As Integer) As IEnquiry Implements IFormEnquiryReport.GetEnquiry
        Dim oCtlDataNav As CtlDataNavigate = CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)

        Return CType(oCtlDataNav.GetCurEnquiry(), IEnquiry)
    End Function

    ''' <summary>
    ''' Leaves an empty grid alone. Otherwise it writes the total label under MemberName, and under
    ''' the tab's amount column and TotalAmountDiscount it writes each column's CalcTotalVal sum
    ''' formatted by FormatNumber1. It also sets full-row selection with a medium black focus
    ''' border. These column names must exist in the filled grid.
    ''' </summary>
    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.AfterFillGrid
        Dim grd As NetGrid
        grd = CType(GetNetGrid(nTabIndex), NetGrid)

        If grd.Rows.Count < 1 OrElse grd.Columns.Count < 1 Then

        Else
            Select Case nTabIndex
                Case 0
                    grd.ColumnFooters.Text("MemberName") = "合计："
                    grd.ColumnFooters.Text("StoredScoreQty") = CFormat.FormatNumber1(grd.Columns("StoredScoreQty").CalcTotalVal())
                    grd.ColumnFooters.Text("TotalAmountDiscount") = CFormat.FormatNumber1(grd.Columns("TotalAmountDiscount").CalcTotalVal())

                    grd.SelectionManager.SelectionMode = Enums.NetGridSelectionMode.FullRowSelect
                    grd.SelectionManager.Focus.Color = System.Drawing.Color.Black
                    grd.SelectionManager.Focus.Weight = elriRel.Border.LineWeight.Medium
                Case 1
                    grd.ColumnFooters.Text("MemberName") = "合计："
                    grd.ColumnFooters.Text("StoredValueAmount") = CFormat.FormatNumber1(grd.Columns("StoredValueAmount").CalcTotalVal())
                    grd.ColumnFooters.Text("TotalAmountDiscount") = CFormat.FormatNumber1(grd.Columns("TotalAmountDiscount").CalcTotalVal())
                    grd.SelectionManager.SelectionMode = Enums.NetGridSelectionMode.FullRowSelect
                    grd.SelectionManager.Focus.Color = System.Drawing.Color.Black
                    grd.SelectionManager.Focus.Weight = elriRel.Border.LineWeight.Medium
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Builds the tables the tabs enquire on, hooks the tab controls' events, then queries the
    ''' first tab (as frmPurchReport does); m_BeginUpdating holds off events meanwhile.
    ''' </summary>
    Public Sub OnMyFormLoad()
        ' The header table must exist before the first enquiry because GetUserFilterWhere calls
        ' MergeWhere_And on it, and SafeRemoveHandlers detaches only while it is set. Handlers are
        ' attached before ExecEnquiry(0) so its page events reach OnEnquiryPageEvent.
        m_BeginUpdating = True
        m_SalesOrderHeaderTbl = New VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl(g_App)
        ' The member table is built with the flags True and False.
        m_MemberTbl = New VIPCardLibrary.Sales.CMemberTbl(g_App, True, False)
        SafeAddHandlers()
        m_BeginUpdating = False
        ExecEnquiry(0)
    End Sub

End Class
