' Shows a two-tab report of member stored-value history: tab 0 lists card renewals and adds
' computed due-days, stored-days and interest columns, and tab 1 lists member exchanges with
' column totals. On load the form builds the sales order header table, wires each tab's navigator,
' grid, print buttons and date-range control to shared handlers, and runs tab 0's enquiry.
' Selecting another tab runs that tab's enquiry once, and the tab page's Tag records that it has
' been done. Each enquiry's WHERE clause comes from the tab's date, card and shop controls. Every
' page the navigator fetches is filled into the grid and then given footer totals by
' AfterFillGrid, and all handlers are removed when the form closes.
Imports VIPCardLibrary
Imports lbBasicFunctions_V1
Imports lbDataAccessHelper
Imports lbDrawEngine_2
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
''' <summary>
''' The IFormEnquiryReport members map a tab index to that tab's controls, so the shared event
''' handlers and the print preview can work on whichever tab is involved.
''' </summary>
Public Class frmMemberInvestReport
    Implements VIPCardLibrary.IFormEnquiryReport

#Region "成员变量..."
    Public Const C_FuncKey As String = "rptMemberExgMoneyRpt"
    ''' <summary>
    ''' Created in OnMyFormLoad and set back to Nothing by SafeRemoveHandlers; while it is Nothing,
    ''' cell formatting does nothing and handler removal is skipped. The filter builder and the
    ''' order detail handlers also call it (MergeWhere_And, NewRecord), so they need it to be set.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As Sales.Order.CSalesOrderHeaderTbl
    Private m_MemberTbl As Sales.CMemberTbl '会员列表
    ''' <summary>
    ''' Set to True while OnMyFormLoad builds tables and hooks handlers, then back to False.
    ''' </summary>
    Private m_BeginUpdating As Boolean 'RefreshScreen，不要FillControl
    ''' <summary>
    ''' Filled once by ReadLastSettingValues; for non-registry users entry 0 is removed.
    ''' GetUserFilterWhere adds a shop condition only when the selected key is greater than 0.
    ''' </summary>
    Private m_ShopComboBoxItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
    Private m_GradeCombBoxItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
    Private m_GroupByComboItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
    Private m_GroupByMonthComboItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
    ''' <summary>
    ''' Operator choices with keys 0 (&gt;=), 1 (&lt;=) and 2 (=), built once in
    ''' ReadLastSettingValues.
    ''' </summary>
    Private m_StoredAmountOpComboItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
    Private m_SalesTotalFormatTbl As VIPCardLibrary.Sales.Order.CSalesTotalFormatTbl
    ''' <summary>
    ''' Month keys from GetHistoryMonths(12), loaded on the first ReadLastSettingValues call and
    ''' reused for every tab's date-range control.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer)
#End Region
    ''' <summary>
    ''' Creates the format table on the first call and returns the same instance afterwards.
    ''' </summary>
    Public Function GetSalesTotalFormatTbl() As VIPCardLibrary.Sales.Order.CSalesTotalFormatTbl
        If m_SalesTotalFormatTbl Is Nothing Then
            m_SalesTotalFormatTbl = New Sales.Order.CSalesTotalFormatTbl(mdlMain.g_App)
        End If
        Return m_SalesTotalFormatTbl
    End Function
#Region "OnSafeRegisterEventHandler、OnSafeRemoveEventHandler当时要使用Early Bind.."
    ''' <summary>
    ''' Runs over every tab index from 0 to TabCount-1 and hooks that tab's controls to the form's
    ''' shared handlers, which tell the tabs apart through sender and the navigator's Tag.
    ''' </summary>
    Private Sub SafeAddHandlers()
        Dim nBeginTabIndex As Integer = 0
        Do While nBeginTabIndex <= TabControl1.TabCount - 1
            Dim oGrd As NetGrid = GetNetGrid(nBeginTabIndex)
            Dim oTabPage As TabPage = GetTabPage(nBeginTabIndex)
            Dim oCtlDataNav As CtlDataNavigate = GetCtlDataNavigate(nBeginTabIndex)
            Dim oPrintPanel As VIPCardForms.CtlPrintButtons = GetCtlPrintButtons(nBeginTabIndex)
            Dim oDataRange As CtlDateRange = GetCtlDataRange(nBeginTabIndex)

            ' The navigator's Tag holds its grid, so OnEnquiryGridRowsPerPage and
            ' OnEnquiryPageEvent can find the grid from the sender alone.
            oCtlDataNav.Tag = oGrd
            AddHandler oCtlDataNav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
            AddHandler oCtlDataNav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent

            AddHandler oGrd.CellFormatting, AddressOf OnGrd_CellFormatting
            AddHandler oGrd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            AddHandler oGrd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown

            AddHandler oPrintPanel.ClickButton, AddressOf OnClickButton

            ' GetCtlDataRange returns Nothing for tabs other than 0 and 1, so the date-range
            ' events are hooked only when a control exists.
            If Not oDataRange Is Nothing Then
                AddHandler oDataRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                AddHandler oDataRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
            End If

            nBeginTabIndex = nBeginTabIndex + 1
        Loop
    End Sub

    ''' <summary>
    ''' Mirrors SafeAddHandlers control by control. It runs only while m_SalesOrderHeaderTbl is set
    ''' and clears it at the end, so a second call does nothing.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        If Not m_SalesOrderHeaderTbl Is Nothing Then
            Dim nBeginTabIndex As Integer = 0
            Dim oGrd As beldeLio.NetGrid
            Dim oTabPage As TabPage
            Dim oCtlDataNav As CtlDataNavigate
            Dim oPrintPanel As VIPCardForms.CtlPrintButtons
            Dim oDataRange As CtlDateRange
            Do While nBeginTabIndex <= TabControl1.TabCount - 1

                oGrd = GetNetGrid(nBeginTabIndex)
                oTabPage = GetTabPage(nBeginTabIndex)
                oCtlDataNav = GetCtlDataNavigate(nBeginTabIndex)
                oPrintPanel = GetCtlPrintButtons(nBeginTabIndex)
                oDataRange = GetCtlDataRange(nBeginTabIndex)

                oCtlDataNav.Tag = oGrd
                RemoveHandler oCtlDataNav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                RemoveHandler oCtlDataNav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent

                RemoveHandler oGrd.CellFormatting, AddressOf OnGrd_CellFormatting
                RemoveHandler oGrd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                RemoveHandler oGrd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown

                RemoveHandler oPrintPanel.ClickButton, AddressOf OnClickButton

                If Not oDataRange Is Nothing Then
                    RemoveHandler oDataRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                    RemoveHandler oDataRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
                End If

                nBeginTabIndex = nBeginTabIndex + 1
            Loop

            ' Clearing the table marks the handlers as removed and makes OnGrd_CellFormatting
            ' return straight away from now on.
            m_SalesOrderHeaderTbl = Nothing
        End If
    End Sub
#End Region
#Region "Grids之OnFillGrid，要FillControls的代码不要装入OnFillGrid..."
    Private Sub pEnableControls(ByVal bEnabled As Boolean)


    End Sub
    Private Sub LoadTabPageContent(ByVal sTabPageName As String)
        If m_SalesOrderHeaderTbl Is Nothing Then
            Return
        End If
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
        End Select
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
    ''' Unhooks every tab's handlers when the form closes.
    ''' </summary>
    Private Sub frmMemberInvestReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' Fields are reset before InitializeComponent, so the header table stays Nothing until
    ''' OnMyFormLoad creates it.
    ''' </summary>
    Public Sub New()
        ' 此调用是设计器所必需的。
        m_SalesOrderHeaderTbl = Nothing
        m_BeginUpdating = False
        m_MonthKeyList = Nothing
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Escape closes the report.
    ''' </summary>
    Private Sub frmMemberInvestReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The whole load runs inside one DB task, and EndTask in Finally runs even on failure. If
    ''' loading fails, the form's controls are disabled and the error text is shown.
    ''' </summary>
    Private Sub frmMemberInvestReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    ''' <summary>
    ''' Refills the grid with rows nEnquiryStartRowNbr to nEnquiryEndRowNbr from the navigator's
    ''' current enquiry and tries to keep the current cell. If no row was current (index &lt;= 0),
    ''' it takes a row index stored in GlobalValue under the grid name plus ".NetGrid". After the
    ''' refill it restores the row and column if both are still valid, otherwise only the valid one.
    ''' For example, with a cursor at row 5, column 2 and a new page of 3 rows, only column 2 is
    ''' restored.
    ''' </summary>
    Protected Sub OnFillGrid(ByVal oCtlDataNav As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate, _
         ByVal grd As beldeLio.NetGrid, ByVal nEnquiryStartRowNbr As Long, _
         ByVal nEnquiryEndRowNbr As Long)
        With grd
            Dim nRowIndex As Integer = .CurrentRowIndex
            Dim nColumnIndex As Integer = .CurrentColumnIndex
            If nRowIndex <= 0 Then
                nRowIndex = g_App.AppService.GlobalValue(grd.Name & ".NetGrid")
            End If
            .BeginUpdate()
            .Clear()
            oCtlDataNav.GetCurEnquiry.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
            If .RowIsValid(nRowIndex) AndAlso .ColumnIsValid(nColumnIndex) Then
                .CurrentCell = .Cells(nRowIndex, nColumnIndex)
            ElseIf .RowIsValid(nRowIndex) Then
                .CurrentRowIndex = nRowIndex
            ElseIf .ColumnIsValid(nColumnIndex) Then
                .CurrentColumnIndex = nColumnIndex
            End If
            .EndUpdate(True)
        End With
    End Sub
    ''' <summary>
    ''' Answers the navigator's page-size request with the number of rows the linked grid can show
    ''' per page.
    ''' </summary>
    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs)
        Dim oCtlDataNav As lbnDataAccess.CtlDataNavigate = sender
        Dim oGrd As NetGrid = oCtlDataNav.Tag
        e.GridRowsPerPage = oGrd.RowsCountPerPage
    End Sub
    ''' <summary>
    ''' The grid is filled first, then AfterFillGrid adds computed columns and footer totals. It
    ''' uses the currently selected tab's index, not the navigator's.
    ''' </summary>
    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
        Dim oCtlDataNav As lbnDataAccess.CtlDataNavigate = sender
        Dim oGrd As NetGrid = oCtlDataNav.Tag
        OnFillGrid(oCtlDataNav, oGrd, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        AfterFillGrid(GetCurTabIndex()) '加入求和行..
    End Sub

    ''' <summary>
    ''' Turns stored keys into display text. A system fill list for the column name takes priority;
    ''' otherwise the header table's field of the same name is used if it has combo box items.
    ''' Without either, the value is left as it is.
    ''' </summary>
    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)
        If m_SalesOrderHeaderTbl Is Nothing Then
            Return
        End If
        Dim oFillItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
        If Not oFillItems Is Nothing Then
            e.Value = oFillItems.GetValue(e.Value)
        Else
            Dim oField As lbDataAccessHelper.lbnDataAccess.TField = Nothing
            If m_SalesOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) = True Then
                If oField.HasComboBoxFillItems Then
                    e.Value = oField.ComboBoxFillItems.GetValue(e.Value)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the order detail dialog for the double-clicked row. A ClosedOrderID column is checked
    ''' first: its value becomes the record's OrderID and GetDetail loads the rest. Otherwise an
    ''' OrderID column means the whole grid row is copied into the record. A grid with neither
    ''' column does nothing.
    ''' </summary>
    Private Sub OnGrd_CellDoubleClick(ByVal sender As System.Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        Dim oGrd As NetGrid = CType(sender, NetGrid)
        If Not oGrd.RowIsValid(e.RowIndex) Then
            Return
        End If
        If oGrd.Columns.Contains("ClosedOrderID") Then

            Dim oExportRow As lbnCommon.ExportedRow = oGrd.Rows(e.RowIndex)
            Dim oSalesOrderHeaderRecord As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(), Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            oSalesOrderHeaderRecord.OrderID = oExportRow("ClosedOrderID").Value '从汇总表结账数据转入
            oSalesOrderHeaderRecord.GetDetail()
            Dim oForm As frmNormalOrderDetail = New frmNormalOrderDetail(oSalesOrderHeaderRecord, frmNormalOrderDetail.enmViewMode.HidenMention)
            oForm.ShowDialog()
        ElseIf oGrd.Columns.Contains("OrderID") Then
            Dim oExportRow As lbnCommon.ExportedRow = oGrd.Rows(e.RowIndex)
            Dim oSalesOrderHeaderRecord As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(), Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            oSalesOrderHeaderRecord.GetValuesFromGridRow(oExportRow, True)

            Dim oForm As frmNormalOrderDetail = New frmNormalOrderDetail(oSalesOrderHeaderRecord, frmNormalOrderDetail.enmViewMode.HidenMention)
            oForm.ShowDialog()
        End If

    End Sub
    ''' <summary>
    ''' Enter on a valid row loads the order by its OrderID and makes it the header table's current
    ''' record. frmSalesOrderDetail opens, owned by this form, only when GetDetail returns True.
    ''' </summary>
    Private Sub OnGrd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As lbnCommon.PositionPreviewKeyDownArgs)
        If e.KeyData = Keys.Enter Then
            Dim oGrd As NetGrid = CType(sender, NetGrid)
            If oGrd.RowIsValid(e.RowIndex) Then
                Dim oSalesOrderHeaderRecord As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(), Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
                oSalesOrderHeaderRecord.OrderID = oGrd.Rows.Item(e.RowIndex).Item("OrderID").Value
                m_SalesOrderHeaderTbl.CurRecord = oSalesOrderHeaderRecord
                If oSalesOrderHeaderRecord.GetDetail() Then
                    Dim oForm As frmSalesOrderDetail = New frmSalesOrderDetail(oSalesOrderHeaderRecord)
                    oForm.ShowDialog(Me)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs runs that tab's enquiry inside a DB task; ExecEnquiry does nothing if the tab
    ''' was already set up.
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

    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer

        Return 0
    End Function
    ''' <summary>
    ''' Returns False without doing anything when the tab page's Tag is "1", so each tab is set up
    ''' only once. Otherwise it resets the tab's controls, builds the enquiry with the user filter,
    ''' attaches it to the tab's navigator, marks the Tag and returns True.
    ''' </summary>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        If GetTabPage(nTabIndex).Tag = "1" Then
            Return False
        End If

        ' Must come before GetUserFilterWhere, because that reads the date editors and shop list
        ' which this call fills.
        ReadLastSettingValues(nTabIndex)

        Dim oCtlDataNav As CtlDataNavigate = GetCtlDataNavigate(nTabIndex)
        Dim oMemberRechargeHistoryTbl As Sales.CMemberInvestHistoryTbl = Nothing

        Dim oMemberTbl As Sales.CMemberTbl = Nothing

        ' Every case builds the same history table; only the enquiry's order type below differs
        ' per tab.
        Select Case nTabIndex
            Case 0
                oMemberRechargeHistoryTbl = New Sales.CMemberInvestHistoryTbl(g_App)
            Case 1
                oMemberRechargeHistoryTbl = New Sales.CMemberInvestHistoryTbl(g_App)
            Case Else
                oMemberRechargeHistoryTbl = New Sales.CMemberInvestHistoryTbl(g_App)
        End Select
        Dim oGrd As NetGrid = GetNetGrid(nTabIndex)
        CGridFormat.InitNetGrid(oGrd)
        Dim oCommonEnquiryTbl As lbnDataAccess.TEnquiryBase = Nothing
        Dim sEnquirySQL As String
        ' Tab 1 queries member exchanges; tab 0 and any other index query card renewals.
        Select Case nTabIndex
            Case 0
                oCommonEnquiryTbl = New Sales.CMemberInvestHistoryEnquiry(oMemberRechargeHistoryTbl, Enums.lbeSalesOrderType.eCardRenew)
            Case 1
                oCommonEnquiryTbl = New Sales.CMemberInvestHistoryEnquiry(oMemberRechargeHistoryTbl, Enums.lbeSalesOrderType.eMemberExchange)
            Case Else
                oCommonEnquiryTbl = New Sales.CMemberInvestHistoryEnquiry(oMemberRechargeHistoryTbl, Enums.lbeSalesOrderType.eCardRenew)
        End Select
        sEnquirySQL = oCommonEnquiryTbl.GetSelectAllSql

        If Not oCommonEnquiryTbl Is Nothing Then
            oCommonEnquiryTbl.UserFilterWhere = GetUserFilterWhere(nTabIndex)
            oCtlDataNav.AttachEnquiry(oCommonEnquiryTbl, 3)
        End If
        ' Marks the tab as set up, so later tab switches leave its enquiry and the user's filter
        ' alone.
        GetTabPage(nTabIndex).Tag = "1"
        Return True


    End Function
    ''' <summary>
    ''' Handles the tab's print-panel buttons: 1 re-queries with the current filter, 2 exports the
    ''' grid to Excel and 3 opens the print preview. All run inside one DB task, and errors are
    ''' shown in a message box.
    ''' </summary>
    Private Sub OnClickButton(ByVal sender As Object, ByVal nButtonIndex As Integer)

        Dim nTabIndex As Integer = GetCurTabIndex()

        Try
            g_App.DB.BeginTask()
            Select Case nButtonIndex
                Case 1 '查
                    Dim oCtlDataNav As CtlDataNavigate = GetCtlDataNavigate(nTabIndex)

                    Dim oCommonEnquiryTbl As lbnDataAccess.TEnquiryBase = oCtlDataNav.GetCurEnquiry
                    ' The filter is rebuilt from the controls so that edits made since the last
                    ' query take effect, then the enquiry is restarted and the navigator reloads.
                    oCommonEnquiryTbl.UserFilterWhere = GetUserFilterWhere(nTabIndex)
                    oCommonEnquiryTbl.NewEnquiry()
                    If Not oCtlDataNav Is Nothing Then oCtlDataNav.RefreshEnquiry()
                Case 2
                    Dim oGrd As NetGrid = GetNetGrid(nTabIndex)
                    If Not oGrd Is Nothing Then
                        g_App.GridOP.ExportGridToExcel(oGrd, True)
                    End If
                Case 3
                    ShowPreviewForm(nTabIndex)
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' A preset range sets the end to the enquiry end of today and the start to the enquiry start
    ''' of the date CalcRecentDate derives from today, then locks both editors. CustomRange leaves
    ''' the values alone and enables editing. Tabs without date editors are ignored.
    ''' </summary>
    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As lbnDataAccess.CDateRangeSelectedArgs)
        Dim oDateFrom As lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbnDataAccess.CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex(), oDateFrom, oDateTo)
        If Not oDateFrom Is Nothing Then
            If e.DateRangeIndex <> lbnDataAccess.lbeRecentDateRange.CustomRange Then
                Dim dToday As Date = Now()
                oDateTo.EditorValue = CFormat.GetEnquiryEndDate(dToday)
                oDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dToday))
            End If
            Dim bEnabled As Boolean = IIf(e.DateRangeIndex = lbnDataAccess.lbeRecentDateRange.CustomRange, True, False)
            oDateFrom.Enabled = bEnabled
            oDateTo.Enabled = bEnabled
        End If
    End Sub
    ''' <summary>
    ''' A month button sets the editors to the first and last day of the chosen month and locks
    ''' them, so only a date-range button can unlock them.
    ''' </summary>
    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateFrom As lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbnDataAccess.CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex(), oDateFrom, oDateTo)
        If Not oDateFrom Is Nothing Then
            oDateFrom.EditorValue = Sys.CPerioTbl.gMonthStart(nYearID, nMonthID)
            oDateTo.EditorValue = Sys.CPerioTbl.gMonthEnd(nYearID, nMonthID)
            oDateFrom.Enabled = False
            oDateTo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gives the date editors of tabs 0 and 1 and Nothing for any other index; callers check the
    ''' From editor before using either.
    ''' </summary>
    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As lbnDataAccess.CtlTextEditor, ByRef oDateTo As lbnDataAccess.CtlTextEditor)
        Select Case nTabIndex
            Case 0
                oDateFrom = Me.txtOrderDateFrom0
                oDateTo = Me.txtOrderDateTo0
            Case 1
                oDateFrom = Me.txtOrderDateFrom1
                oDateTo = Me.txtOrderDateTo1
            Case Else
                oDateFrom = Nothing
                oDateTo = Nothing
        End Select
    End Sub


#End Region

#Region "IFormEnquiryReport接口定义..."
    ''' <summary>
    ''' Export is done through OnClickButton (button 2), not through this member.
    ''' </summary>
    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements IFormEnquiryReport.ExportToExcel

    End Function

    ''' <summary>
    ''' Indexes other than 0 and 1 fall back to tab 0's navigator; GetNetGrid, GetTabPage and
    ''' GetCtlPrintButtons do the same.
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

    Public Function GetTabPage(ByVal nTabIndex As Integer) As TabPage Implements IFormEnquiryReport.GetTabPage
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
    ''' Unlike the other lookups, this returns Nothing for unknown indexes, and callers check for
    ''' it.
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
    ''' Builds the shared lists once, then resets the given tab: footers shown, dates set to the
    ''' current period and the shop combo refilled. ExecEnquiry calls this only on a tab's first
    ''' visit, so user edits are not overwritten on later visits.
    ''' </summary>
    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ReadLastSettingValues
        Dim bCurUserIsADirector As Boolean = g_App.CurrentUser.IsRegistryUser()

        If m_ShopComboBoxItems Is Nothing Then
            m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
            ' Registry users keep entry 0 of the shop list; for everyone else SafeRemove(0) takes
            ' it out.
            If Not bCurUserIsADirector Then
                m_ShopComboBoxItems.SafeRemove(0)
            End If

        End If
        If m_GradeCombBoxItems Is Nothing Then
            Dim oMemberGradeTbl As New Sales.CMemberGradeTbl(g_App)
            m_GradeCombBoxItems = oMemberGradeTbl.GradeIDComboBoxFillItems(True)
        End If
        If m_GroupByComboItems Is Nothing Then
            m_GroupByComboItems = Sales.Order.CMemberTotalEnquiry.GroupByComboBoxItems()
        End If
        If m_GroupByMonthComboItems Is Nothing Then
            m_GroupByMonthComboItems = Sales.Order.CMemberTotalByMonthEnquiry.GroupByComboBoxItems()
        End If
        If m_MonthKeyList Is Nothing Then
            m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        End If
        Dim oGrd As NetGrid = GetNetGrid(nTabIndex)
        Dim oDateRange As lbnDataAccess.CtlDateRange = GetCtlDataRange(nTabIndex)
        ' Only tabs with a date-range control get the month list and the current month key.
        If Not oDateRange Is Nothing Then
            oDateRange.AddMonths(m_MonthKeyList)
            oDateRange.CurMonthKey = g_App.ObjectManager.GetCurMonthKey()
        End If
        If m_StoredAmountOpComboItems Is Nothing Then
            m_StoredAmountOpComboItems = New TIntKeyValueList(TIntKeyValueList.SortByMode.ByKey, False)
            m_StoredAmountOpComboItems.Add(0, ">=", "")
            m_StoredAmountOpComboItems.Add(1, "<=", "")
            m_StoredAmountOpComboItems.Add(2, "=", "")
        End If
        Select Case nTabIndex
            Case 0

                oGrd.ColumnFooters.Visible = True
                ' Dates are normalized by GetEnquiryStartDate and GetEnquiryEndDate, the same
                ' helpers the filter builder applies again.
                txtOrderDateFrom0.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateTo0.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
                m_ShopComboBoxItems.FillComboBox(Me.txtShopID0, True)

            Case 1

                oGrd.ColumnFooters.Visible = True
                txtOrderDateFrom1.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateTo1.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
                m_ShopComboBoxItems.FillComboBox(Me.txtShopID1, True)
        End Select


    End Sub

    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.SaveSettingValues

    End Sub

    ''' <summary>
    ''' The preview prints from this form through the IFormEnquiryReport members for the given tab.
    ''' </summary>
    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ShowPreviewForm
        Printing.RptGridPrint.ShowPreview(Me, nTabIndex)
    End Sub

    ''' <summary>
    ''' Builds the WHERE clause for tab 0 or 1: a StoreTime range from the date editors, quoted by
    ''' AddC; then a card/name/phone LIKE clause if the card box has text; then a shop condition if
    ''' the shop key is above 0. Each part is joined with the header table's MergeWhere_And. For
    ''' example, with shop key 3 and card text entered, all three parts are merged, ending in
    ''' a.ShopID=3. Other tab indexes return an empty string.
    ''' </summary>
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements IFormEnquiryReport.GetUserFilterWhere
        Dim sUserFilter As String = ""
        Dim nShopID As Integer = 0
        Dim nStoredAmountOp As Integer = 0
        Dim sStoredAmount As String = ""
        Dim oCtlDateFrom As CtlTextEditor = Nothing
        Dim oCtlDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(nTabIndex, oCtlDateFrom, oCtlDateTo)
        Select Case nTabIndex
            Case 0

                ' The dates are run through GetEnquiryStartDate and GetEnquiryEndDate again here,
                ' so typed-in values are normalized the same way as preset ones.
                sUserFilter = "(a.StoreTime between" + g_App.DB.AddC(CFormat.GetEnquiryStartDate(oCtlDateFrom.EditorValue)) + " and  " + g_App.DB.AddC(CFormat.GetEnquiryEndDate(oCtlDateTo.EditorValue)) + ")"

                If Not Me.txtCardNo0.ValueIsEmpty Then
                    sUserFilter = m_SalesOrderHeaderTbl.MergeWhere_And(sUserFilter, pGetCardNoUserWhere(Me.txtCardNo0))
                End If

                nShopID = m_ShopComboBoxItems.GetKey(txtShopID0.EditorValue)
                If nShopID > 0 Then
                    sUserFilter = m_SalesOrderHeaderTbl.MergeWhere_And(sUserFilter, "a.ShopID=" & nShopID)
                End If
            Case 1
                sUserFilter = "(a.StoreTime between" + g_App.DB.AddC(CFormat.GetEnquiryStartDate(oCtlDateFrom.EditorValue)) + " and  " + g_App.DB.AddC(CFormat.GetEnquiryEndDate(oCtlDateTo.EditorValue)) + ")"

                If Not Me.txtCardNo1.ValueIsEmpty Then
                    sUserFilter = m_SalesOrderHeaderTbl.MergeWhere_And(sUserFilter, pGetCardNoUserWhere(Me.txtCardNo1))
                End If

                nShopID = m_ShopComboBoxItems.GetKey(txtShopID1.EditorValue)
                If nShopID > 0 Then
                    sUserFilter = m_SalesOrderHeaderTbl.MergeWhere_And(sUserFilter, "a.ShopID=" & nShopID)
                End If

        End Select

        Return sUserFilter
    End Function

    ''' <summary>
    ''' Uses tab 0's card box by default. Returns the same clause as pGetCardNoUserWhere, or an
    ''' empty string when the box is empty.
    ''' </summary>
    Private Function GetCardNoWhere(ByVal nTabIndex As Integer) As String
        Dim oCardNo As CtlTextEditor = Me.txtCardNo0
        Select Case nTabIndex
            Case 0
                oCardNo = Me.txtCardNo0
            Case 1
                oCardNo = Me.txtCardNo1
        End Select
        If Not oCardNo Is Nothing Then
            If Not oCardNo.ValueIsEmpty Then
                Return pGetCardNoUserWhere(oCardNo)
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Matches the one entered text against card number, member name and mobile phone in the table
    ''' with alias b. The name uses AddNCLike while the others use AddCLike.
    ''' </summary>
    Private Function pGetCardNoUserWhere(ByVal oCardNoTextEditor As CtlTextEditor) As String
        Dim s As String = oCardNoTextEditor.EditorValue
        Return "(b.CardNo like " + g_App.DB.AddCLike(s) + _
                " or b.MemberName like " + g_App.DB.AddNCLike(s) + _
                " or b.MobilePhoneNo like " + g_App.DB.AddCLike(s) + ")"

    End Function

    ''' <summary>
    ''' The selected tab decides which controls the print, date-range and page handlers work on.
    ''' </summary>
    Public Function GetCurTabIndex() As Integer Implements IFormEnquiryReport.GetCurTabIndex
        Return TabControl1.SelectedIndex
    End Function
    ''' <summary>
    ''' Returns the enquiry currently attached to the tab's navigator.
    ''' </summary>
    Public Function GetEnquiry(ByVal nTabIndex As Integer) As lbDataAccessHelper.lbnDataAccess.IEnquiry Implements IFormEnquiryReport.GetEnquiry
        Dim oCtlDataNav As CtlDataNavigate = GetCtlDataNavigate(nTabIndex)
        Return oCtlDataNav.GetCurEnquiry
    End Function
    ''' <summary>
    ''' Adds the report's derived data after every page fill; an empty grid or one without columns
    ''' is left as it is. Tab 0 inserts computed columns and fills them row by row, while tab 1 only
    ''' adds footer totals. Both need a StoreTime column and return early without one.
    ''' </summary>
    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.AfterFillGrid
        Dim oGrd As NetGrid = GetNetGrid(nTabIndex)
        If oGrd.Rows.Count < 1 OrElse oGrd.Columns.Count < 1 Then
            Return
        End If
        Dim fTotalValue As Decimal
        Dim fTotalInterest As Decimal
        With oGrd
            .BeginUpdate()
            Select Case nTabIndex
                Case 0
                    If Not .Columns.Contains("StoreTime") Then
                        Return
                    End If
                    Dim oTbl As New Sales.CMemberInvestHistoryTbl(g_App)
                    Dim oRec As Sales.CMemberInvestHistoryTbl.CMemberInvestHistoryRecord
                    Dim oDetailRow As lbnCommon.ExportedRow
                    Dim oColumn As lbnCommon.ExportedColumn = Nothing
                    ' CutOffDate is shown here, and its width is set back to the default after
                    ' AutoResizeColumns further down.
                    .Columns("CutOffDate").Visible = True
                    oColumn = .Columns("StoreTime")
                    ' The computed columns are inserted on every call; due days go right after
                    ' StoreTime.
                    oColumn = .Columns.Insert("TempDueDays", oColumn.Index + 1)
                    oColumn.Text = "到期天数"
                    oColumn.HorizontalAlignment = Enums.HorizontalAlignment.Center
                    oColumn = .Columns("StoredValueAmount")
                    oColumn = .Columns.Insert("TempStoredDays", oColumn.Index + 1)
                    oColumn.Text = "储值天数"
                    oColumn.HorizontalAlignment = Enums.HorizontalAlignment.Center
                    ' oColumn now refers to TempStoredDays, so interest is inserted right after
                    ' it, giving StoredValueAmount, stored days, interest.
                    oColumn = .Columns.Insert("TempInterestAmount", oColumn.Index + 1)
                    oColumn.Text = "利息金额"
                    oColumn.HorizontalAlignment = Enums.HorizontalAlignment.Center

                    ' A single Now is taken so every row's days and interest are worked out
                    ' against the same instant.
                    Dim dNow As Date = Now()
                    Dim i As Integer
                    For i = 0 To .Rows.UBound
                        oDetailRow = .Rows(i)
                        oRec = CType(oTbl.NewRecord(), Sales.CMemberInvestHistoryTbl.CMemberInvestHistoryRecord)
                        ' Each grid row is loaded into a fresh history record so CalcTempInterest
                        ' can derive due days, stored days and interest from its values.
                        oRec.GetValuesFromGridRow(oDetailRow, False)
                        oRec.CalcTempInterest(dNow, False)
                        oDetailRow("TempDueDays").Value = oRec.TempDueDays
                        ' Zero or negative due days replace the number with the red, underlined
                        ' text 已到期.
                        If oRec.TempDueDays <= 0 Then
                            oDetailRow("TempDueDays").Value = "已到期"
                            oDetailRow("TempDueDays").ForeColor = Color.Red
                            oDetailRow("TempDueDays").FontStyle = FontStyle.Underline
                        End If
                        oDetailRow("TempStoredDays").Value = oRec.TempStoredDays
                        oDetailRow("TempInterestAmount").Value = oRec.TempInterestAmount
                    Next
                    .ColumnFooters.Visible = True
                    .ColumnFooters.Text("StoreTime") = "合计："
                    ' Decimal keeps the cents of large totals, so a total such as 1234567.89
                    ' is shown in full.
                    fTotalValue = .Columns("StoredValueAmount").CalcTotalVal
                    fTotalInterest = .Columns("TempInterestAmount").CalcTotalVal
                    .ColumnFooters.Text("StoredValueAmount") = CFormat.FormatMoney(fTotalValue)
                    .ColumnFooters.Text("TempInterestAmount") = CFormat.FormatMoney(fTotalInterest)
                    .ColumnFooters.Text("IncomeRatePerYear") = "汇总："
                    ' The RuleName footer shows principal plus interest; for example, 1000 stored
                    ' and 25.5 interest give FormatMoney(1025.5).
                    .ColumnFooters.Text("RuleName") = CFormat.FormatMoney(fTotalValue + fTotalInterest)
                    .AutoResizeColumns()
                    oColumn = .Columns("StoredValueAmount")
                    ' Money columns are widened by 10 after auto-resizing so the formatted footer
                    ' totals fit.
                    oColumn.Width = oColumn.Width + 10
                    .Columns("CutOffDate").Width = .Columns.DefaultColumnWidth
                Case 1
                    If Not .Columns.Contains("StoreTime") Then
                        Return
                    End If

                    Dim oColumn As lbnCommon.ExportedColumn = Nothing
                    .ColumnFooters.Visible = True
                    .ColumnFooters.Text("StoreTime") = "合计："
                    fTotalValue = .Columns("StoredValueAmount").CalcTotalVal
                    ' Tab 1's interest comes from the enquiry's own InterestAmount column; no
                    ' per-row calculation is done here.
                    fTotalInterest = .Columns("InterestAmount").CalcTotalVal
                    .ColumnFooters.Text("StoredValueAmount") = CFormat.FormatMoney(fTotalValue)
                    .ColumnFooters.Text("InterestAmount") = CFormat.FormatMoney(fTotalInterest)
                    .ColumnFooters.Text("ClosedAmount") = CFormat.FormatMoney(.Columns("ClosedAmount").CalcTotalVal)
                    .AutoResizeColumns()
                    oColumn = .Columns("StoredValueAmount")
                    oColumn.Width = oColumn.Width + 10
                    oColumn = .Columns("InterestAmount")
                    oColumn.Width = oColumn.Width + 10
                    oColumn = .Columns("ClosedAmount")
                    oColumn.Width = oColumn.Width + 10
                    .Columns("CutOffDate").Width = .Columns.DefaultColumnWidth
            End Select
            .EndUpdate(False)
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Builds the tables the tabs enquire on, hooks the tab controls' events, then queries the
    ''' first tab (as frmPurchReport does); m_BeginUpdating holds off events meanwhile.
    ''' </summary>
    Public Sub OnMyFormLoad()
        ' The tables are created before SafeAddHandlers, because handler removal only runs once
        ' m_SalesOrderHeaderTbl exists and the filter and formatting code use it. Tab 0's enquiry
        ' is then run directly.
        m_BeginUpdating = True
        m_SalesOrderHeaderTbl = New Sales.Order.CSalesOrderHeaderTbl(g_App)
        m_MemberTbl = New Sales.CMemberTbl(g_App, True, False)
        SafeAddHandlers()
        m_BeginUpdating = False
        ExecEnquiry(0)
    End Sub

End Class
