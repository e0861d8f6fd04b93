' Shows a tabbed enquiry window that charts product sales totals by month for a chosen date range,
' shop, grouping and customer type. Loading creates the sales order header table, hooks each tab's
' query button and date-range control, then prepares the first tab. Preparing a tab fills its shop
' and grouping combos and month buttons, then marks the tab page's Tag so this happens only once.
' Date presets and month buttons write into the tab's from/to editors. The query button turns
' those editors and combos into a filter clause and period records on a
' CProdSalesTotalByMonthEnquiry, printed through a chart report in a modal preview.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Products

Partial Public Class frmProdSalesTotalByMonthEnquiry
    Implements IChartEnquiryReport

    ''' <summary>
    ''' Product records handed to each CProdSalesTotalByMonthEnquiry built by the query button; read
    ''' at click time, so a later F_ChangeCondition takes effect on the next query.
    ''' </summary>
    Protected m_ProductRecordList As SortedList(Of Integer, CProductTbl.CProductRecord)
    Public Const C_FuncKey = "pdTotalByMonth"
    Public Const C_FuncOperation = "mnuOperation"
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl = Nothing
    ''' <summary>
    ''' Customer filter that adds a MemberID condition to the where clause and a customer-type line
    ''' to the printed conditions.
    ''' </summary>
    Private m_MemberType As lbeMemberType = lbeMemberType.All
    ''' <summary>
    ''' Raised only while OnMyFormLoad builds tables and hooks handlers.
    ''' </summary>
    Private m_BeginUpdating As Boolean = False
    Private m_MemberStoredValHistoryTbl As CMemberStoredValHistoryTbl
    Private m_ShopComboBoxItems As TIntKeyValueList
    Private m_GradeCombBoxItems As TIntKeyValueList
    Private m_GroupByComboItems As TIntKeyValueList
    Private m_SalesTotalFormatTbl As CSalesTotalFormatTbl
    ''' <summary>
    ''' Month keys from GetHistoryMonths(12), fetched once and then offered to each tab's date-range
    ''' control as month buttons.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer) = Nothing


    ''' <summary>
    ''' Created on first request with the application object and reused after that.
    ''' </summary>
    Public Function GetSalesTotalFormatTbl() As CSalesTotalFormatTbl
        If m_SalesTotalFormatTbl Is Nothing Then
            m_SalesTotalFormatTbl = New CSalesTotalFormatTbl(g_App)
        End If
        Return m_SalesTotalFormatTbl
    End Function

    Private Function GetSalesOrderHeaderTbl() As CSalesOrderHeaderTbl
        Return m_SalesOrderHeaderTbl
    End Function

    ''' <summary>
    ''' Runs only once the header table exists, i.e. after OnMyFormLoad. Together with
    ''' SafeRemoveHandlers clearing that table, the table works as an "attached" flag, so adds and
    ''' removes stay paired and a second remove does nothing.
    ''' </summary>
    Private Sub SafeAddHandlers()
        If m_SalesOrderHeaderTbl IsNot Nothing Then
            Dim oTabPage As TabPage
            Dim oCtlDataRange As CtlDateRange
            Dim oEnquiryButton As Button
            For nnI As Integer = 0 To TabControl1.TabCount - 1
                oTabPage = GetTabPage(nnI)
                oCtlDataRange = GetCtlDataRange(nnI)
                oEnquiryButton = GetEnquiryButton(nnI)
                If oEnquiryButton IsNot Nothing Then
                    AddHandler oEnquiryButton.Click, AddressOf OnClickButton
                End If
                If oCtlDataRange IsNot Nothing Then
                    AddHandler oCtlDataRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                    AddHandler oCtlDataRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clearing the header table at the end makes a repeated call a no-op and lets the next Load
    ''' hook the handlers afresh.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        If m_SalesOrderHeaderTbl IsNot Nothing Then
            Dim oTabPage As TabPage
            Dim oCtlDataRange As CtlDateRange
            Dim oEnquiryButton As Button
            For nnI As Integer = 0 To TabControl1.TabCount - 1
                oTabPage = GetTabPage(nnI)
                oCtlDataRange = GetCtlDataRange(nnI)
                oEnquiryButton = GetEnquiryButton(nnI)
                If oEnquiryButton IsNot Nothing Then
                    RemoveHandler oEnquiryButton.Click, AddressOf OnClickButton
                End If
                If oCtlDataRange IsNot Nothing Then
                    RemoveHandler oCtlDataRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                    RemoveHandler oCtlDataRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
                End If
            Next
            m_SalesOrderHeaderTbl = Nothing
        End If
    End Sub

    Private Sub pEnableControls(ByVal bEnabled As Boolean)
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
    ''' FormClosed fires only when FormClosing did not cancel, so a hidden modeless form keeps its
    ''' handlers.
    ''' </summary>
    Private Sub frmProdSalesTotalByMonthEnquiry_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' Replaces the product list and customer type without requerying; both are read again only
    ''' when the query button is clicked.
    ''' </summary>
    Friend Sub F_ChangeCondition(ByVal oProductRecordList As SortedList(Of Integer, CProductTbl.CProductRecord), ByVal eMemberType As lbeMemberType)
        m_ProductRecordList = oProductRecordList
        m_MemberType = eMemberType
    End Sub

    Sub New(ByVal oProductRecordList As SortedList(Of Integer, CProductTbl.CProductRecord), Optional ByVal eMemberType As lbeMemberType = lbeMemberType.All)

        m_ProductRecordList = oProductRecordList
        m_MemberType = eMemberType

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' System-driven closes fall through and let the form close; any other close of a modeless form
    ''' is cancelled and the form hidden, so the same instance keeps its state and can be shown
    ''' again.
    ''' </summary>
    Private Sub frmProdSalesTotalByMonthEnquiry_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.ApplicationExitCall,
                CloseReason.FormOwnerClosing,
                CloseReason.MdiFormClosing,
                CloseReason.TaskManagerClosing,
                CloseReason.WindowsShutDown
            Case Else
                ' Under Mono a modal form hidden here leaves the windows its ShowDialog disabled disabled (Mono enables
                ' them in OnFormClosed only): a modal close goes through, ShowDialog hides the form and Load hooks it again.
                If Me.Modal Then Exit Sub
                e.Cancel = True
                Me.Hide()
        End Select
    End Sub

    Private Sub frmProdSalesTotalByMonthEnquiry_KeyDown(sender As Object, _
        e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape routes through Close, so FormClosing decides whether the window hides or really
        ' closes.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmProdSalesTotalByMonthEnquiry_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        OnMyFormLoad()
    End Sub

    ''' <summary>
    ''' Switching tabs prepares the newly selected tab; ExecEnquiry returns at once for a tab
    ''' already prepared.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ExecEnquiry(TabControl1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Maps the grouping combo's shown text back to its key and casts it to the enquiry's group-by
    ''' option; an empty editor or a tab other than 0 gives None.
    ''' </summary>
    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
        Dim eGroupByOption As CSalesTotalByMonthEnquiry.lbeGroupByOption
        Select Case nTabIndex
            Case 0
                eGroupByOption = CSalesTotalByMonthEnquiry.lbeGroupByOption.None
                If txtGroupBy0.ValueIsEmpty = False Then
                    eGroupByOption = CType(m_GroupByComboItems.GetKey(CStr(txtGroupBy0.EditorValue)), CSalesTotalByMonthEnquiry.lbeGroupByOption)
                End If
                Return eGroupByOption

            Case Else
                Return CSalesTotalByMonthEnquiry.lbeGroupByOption.None
        End Select
    End Function

    ''' <summary>
    ''' Tag "1" marks a tab as prepared, so later calls for it return early with the default False.
    ''' Only a first preparation fills the combos and month list and returns True.
    ''' </summary>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean Implements IChartEnquiryReport.ExecEnquiry
        If GetTabPage(nTabIndex).Tag = "1" Then
            Exit Function
        End If
        ReadLastSettingValues(nTabIndex)

        Dim oEnquiry As TEnquiryBase = Nothing
        Select Case nTabIndex
            Case 0


        End Select

        GetTabPage(nTabIndex).Tag = "1"
        ExecEnquiry = True
    End Function

    ''' <summary>
    ''' Fills the current tab's date editors from the chosen preset; for tabs without date editors
    ''' nothing happens.
    ''' </summary>
    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CDateRangeSelectedArgs)
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex(), oDateFrom, oDateTo)
        If oDateFrom IsNot Nothing Then
            ' Any preset other than the custom range recomputes both ends from the current time. The end is
            ' today's enquiry end, and the start is the preset's offset date as an enquiry start.
            If e.DateRangeIndex <> lbeRecentDateRange.CustomRange Then
                Dim dtToday As Date = Now
                oDateTo.EditorValue = CFormat.GetEnquiryEndDate(dtToday)
                oDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dtToday))
            End If
            ' The date editors stay editable only for the custom range. Every other preset locks them to the
            ' computed range.
            Dim bEnable As Boolean = IIf(e.DateRangeIndex = lbeRecentDateRange.CustomRange, True, False)
            oDateFrom.Enabled = bEnable
            oDateTo.Enabled = bEnable
        End If
    End Sub

    ''' <summary>
    ''' A month button fixes the range to that month's first and last day from the period table and
    ''' locks both editors so the range cannot be edited by hand.
    ''' </summary>
    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex(), oDateFrom, oDateTo)
        If oDateFrom IsNot Nothing Then
            oDateFrom.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthStart(nYearID, nMonthID)
            oDateTo.EditorValue = Sys.CPerioTbl.gMonthEnd(nYearID, nMonthID)
            oDateFrom.Enabled = False
            oDateTo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns both editors through ByRef parameters; callers test the from-editor for Nothing to
    ''' detect a tab without a date range.
    ''' </summary>
    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As CtlTextEditor, ByRef oDateTo As CtlTextEditor)
        Select Case nTabIndex
            Case 0
                oDateFrom = txtOrderDateFrom0
                oDateTo = txtOrderDateTo0

            Case Else
                oDateFrom = Nothing
                oDateTo = Nothing
        End Select
    End Sub

    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements IChartEnquiryReport.GetCtlDataRange
        Select Case nTabIndex
            Case 0
                Return Me.CtlDateRange0
            Case Else
                Return Nothing
        End Select
    End Function

    Public Function GetTabPage(ByVal nTabIndex As Integer) As TabPage Implements IChartEnquiryReport.GetTabPage
        Select Case nTabIndex
            Case 0
                Return TabPage0
            Case Else
                Return Me.TabPage0
        End Select
    End Function

    ''' <summary>
    ''' Shop items, month keys and grouping items are cached on first use. Every call adds the month
    ''' list to the tab's range control and resets it to the custom range, so both date editors
    ''' start out editable.
    ''' </summary>
    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IChartEnquiryReport.ReadLastSettingValues
        If m_ShopComboBoxItems Is Nothing Then
            m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
        End If

        If m_MonthKeyList Is Nothing Then
            m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        End If
        Dim oCtlDataRange As CtlDateRange = GetCtlDataRange(nTabIndex)
        If oCtlDataRange IsNot Nothing Then
            oCtlDataRange.AddMonths(m_MonthKeyList)
            oCtlDataRange.CurDateRangeIndex = lbeRecentDateRange.CustomRange
        End If

        If m_GroupByComboItems Is Nothing Then
            m_GroupByComboItems = CProdSalesTotalByMonthEnquiry.GroupByComboBoxItems
        End If

        Select Case nTabIndex
            Case 0
                ' The two boolean arguments differ between the shop combo and the grouping combo.
                m_ShopComboBoxItems.FillComboBox(txtShopID0, True)
                m_GroupByComboItems.FillComboBox(txtGroupBy0, False)

            Case Else

        End Select
    End Sub


    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IChartEnquiryReport.SaveSettingValues

    End Sub

    ''' <summary>
    ''' Builds the SQL condition on the order header alias "a". The dates pass through the same
    ''' enquiry start/end adjustment used by the presets before DB.AddC quotes them.
    ''' </summary>
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements IChartEnquiryReport.GetUserFilterWhere
        Dim cFilterWhere As String = ""
        Dim nShopID As Integer = 0
        Dim nMemberCardTypeOption As Integer = 0
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(nTabIndex, oDateFrom, oDateTo)
        Select Case nTabIndex
            Case 0
                cFilterWhere = "(a.OrderDate between" & _
                    g_App.DB.AddC(CFormat.GetEnquiryStartDate(txtOrderDateFrom0.EditorValue)) & _
                    " and  " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(txtOrderDateTo0.EditorValue)) & ")"

                ' Member keeps rows with MemberID above 0, Guest keeps MemberID 0 or below, and
                ' All adds nothing.
                If m_MemberType = lbeMemberType.Member Then
                    cFilterWhere &= " and a.MemberID>0"

                ElseIf m_MemberType = lbeMemberType.Guest Then
                    cFilterWhere &= " and a.MemberID<1"

                End If

                ' A key above 0 restricts to that shop; for example key 3 merges "a.ShopID=3" with
                ' an AND. A key of 0 or less leaves every shop in.
                nShopID = m_ShopComboBoxItems.GetKey(CStr(txtShopID0.EditorValue))
                If nShopID > 0 Then
                    cFilterWhere = m_SalesOrderHeaderTbl.MergeWhere_And(cFilterWhere,
                                                                "a.ShopID=" & CStr(nShopID))
                End If
            Case Else
        End Select
        Return cFilterWhere
    End Function

    ''' <summary>
    ''' Matches one typed value against card number, member name or mobile number on alias "b"; card
    ''' number and phone go through AddCLike, the name through AddNC.
    ''' </summary>
    Private Function pGetCardNoUserWhere(ByVal oCardNoTextEditor As CtlTextEditor) As String
        Dim cValue As String = CStr(oCardNoTextEditor.EditorValue)
        Return "(b.CardNo like " & g_App.DB.AddCLike(cValue) & _
              " or b.MemberName like " & g_App.DB.AddNC(cValue) & _
              " or b.MobilePhoneNo like " & g_App.DB.AddCLike(cValue) & ")"
    End Function

    Public Function GetCurTabIndex() As Integer Implements IChartEnquiryReport.GetCurTabIndex
        Return TabControl1.SelectedIndex
    End Function

    Public Function GetEnquiry(ByVal nTabIndex As Integer) As IEnquiry Implements IChartEnquiryReport.GetEnquiry
        Return Nothing
    End Function

    Public Function GetEnquiryButton(ByVal nTabIndex As Integer) As Object Implements IChartEnquiryReport.GetEnquiryButton
        Select Case nTabIndex
            Case 0
                Return Me.btnEnquiry0
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Only tab 0 builds a report. Both date editors must hold values CDate can convert, since they
    ''' feed the period records and the date condition line.
    ''' </summary>
    Private Sub OnClickButton(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim nTabIndex As Integer = GetCurTabIndex()
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(nTabIndex, oDateFrom, oDateTo)
        Dim oForm As frmCommonDrawPrint
        Dim oPrintBase As Printing.RptProdSalesTotalByMonthChart
        Dim oTbl As CSalesOrderHeaderTbl
        Dim cCondTitle As String
        Select Case nTabIndex
            Case 0
                oTbl = GetSalesOrderHeaderTbl()
                ' The grouping option goes to the constructor and is also set again on the
                ' property just below.
                Dim oProdLedgerEnquiry As New CProdSalesTotalByMonthEnquiry(oTbl,
                      GetGroupByOption(nTabIndex), m_ProductRecordList)

                oProdLedgerEnquiry.GroupByOption = GetGroupByOption(nTabIndex)
                oProdLedgerEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)

                ' Period records span the editor dates as entered, while the where clause uses the
                ' enquiry-adjusted start and end.
                oProdLedgerEnquiry.PeriodTbl.GenPeriodRecords(CDate(oDateFrom.EditorValue), CDate(oDateTo.EditorValue))

                oPrintBase = New Printing.RptProdSalesTotalByMonthChart(g_App, oProdLedgerEnquiry)
                cCondTitle = "日期范围： " & CFormat.FormatDate(CDate(oDateFrom.EditorValue)) & " 至 " & CFormat.FormatDate(CDate(oDateTo.EditorValue))
                oPrintBase.AddCondtionText(cCondTitle)
                ' An empty shop editor and the combo's placeholder prompt both print as the
                ' all-shops condition; any other value prints the shop's shown text.
                If txtShopID0.ValueIsEmpty Then
                    cCondTitle = "店铺选择： 所有店面"
                ElseIf txtShopID0.EditorValue = "请选择..." Then
                    cCondTitle = "店铺选择： 所有店面"
                Else
                    cCondTitle = "店铺选择： " & txtShopID0.EditorValue
                End If

                oPrintBase.AddCondtionText(cCondTitle)

                ' With no grouping chosen, the condition line reads as grouping by month.
                If txtGroupBy0.ValueIsEmpty Then
                    cCondTitle = "分组选择： 按月份"
                Else
                    cCondTitle = "分组选择： " & txtGroupBy0.EditorValue
                End If

                oPrintBase.AddCondtionText(cCondTitle)
                If m_MemberType = lbeMemberType.Guest Then
                    cCondTitle = "顾客类型： 散客"
                ElseIf m_MemberType = lbeMemberType.Member Then
                    cCondTitle = "顾客类型： 会员"
                Else
                    cCondTitle = "顾客类型： 所有"
                End If
                oPrintBase.AddCondtionText(cCondTitle)

                ' The preview is shown modally and disposed as soon as it closes, so each click
                ' builds a fresh report.
                oForm = New frmCommonDrawPrint(oPrintBase)
                oForm.ShowDialog()
                oForm.Dispose()
        End Select

    End Sub

    Private Sub btnEnquiry0_Click(sender As System.Object, e As System.EventArgs) Handles btnEnquiry0.Click

    End Sub

    ''' <summary>
    ''' Builds the tables the tabs enquire on, hooks the tab controls' events, then queries the
    ''' first tab (as frmPurchReport does); m_BeginUpdating holds off events meanwhile.
    ''' </summary>
    Private Sub OnMyFormLoad()
        ' The flag is raised before the tables are built and handlers attached, and cleared before
        ' the first tab is prepared.
        m_BeginUpdating = True
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
        m_MemberStoredValHistoryTbl = New CMemberStoredValHistoryTbl(g_App, Nothing, Nothing)
        SafeAddHandlers()
        m_BeginUpdating = False
        ExecEnquiry(0)
    End Sub

End Class
