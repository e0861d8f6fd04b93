' A single-tab summary report form: loading creates the sales-order table and wires the enquiry
' button and date-range control on each tab. Each tab's first enquiry fills its shop and operator
' combo boxes and month list. The enquiry button validates the date range, fills a
' CSummaryReportTbl record with shop, operator and start/end times, and shows the report in a
' modal print dialog with a caption of the chosen conditions. GetUserFilterWhere turns the same
' controls into a SQL where clause. Closing the form by hand only hides it, so its filled controls
' are reused on the next show, and FormClosed detaches the wired events.
Imports VIPCardLibrary
Imports VIPCardLibrary.Common
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper.lbnDataAccess
Imports lbNetDataGrid.lbnDataGrid
Imports System.Windows.Forms
Imports VIPCardLibrary.Summary
Imports VIPCardForms.Printing

Public Class frmSummaryReport
    Implements IChartEnquiryReport


    Public Const C_FuncKey As String = "rptSummaryReport"
    Public Const C_FuncOperation As String = "mnuOperation"

    ''' <summary>
    ''' Created in OnMyFormLoad. While it is not Nothing, the tab events count as wired:
    ''' SafeAddHandlers and SafeRemoveHandlers both check it, and removal resets it.
    ''' GetUserFilterWhere calls MergeWhere_And on it, so that method needs the form loaded and not
    ''' yet closed.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl = Nothing
    ''' <summary>
    ''' The default mtAll adds no member condition in GetUserFilterWhere. mtMember adds
    ''' MemberID&gt;0 and mtNormal adds MemberID&lt;1.
    ''' </summary>
    Private m_MemberType As Enums.lbeMemberType = Enums.lbeMemberType.mtAll
    ''' <summary>
    ''' Set to True only while OnMyFormLoad creates tables and wires handlers.
    ''' </summary>
    Private m_BeginUpdating As Boolean = False

    Private m_MemberStoredValHistoryTbl As CMemberStoredValHistoryTbl

    ''' <summary>
    ''' Built on the first ReadLastSettingValues call and kept for the form's lifetime. For users
    ''' who are not registry users, SafeRemove(0) is applied once at build time.
    ''' </summary>
    Private m_ShopComboBoxItems As TIntKeyValueList
    ''' <summary>
    ''' Sorted by value and built once, with an extra key-0 placeholder, so an operator box left on
    ''' the placeholder yields key 0.
    ''' </summary>
    Private m_UserCombBoxItems As TIntKeyValueList
    Private m_SalesTotalFormatTbl As CSalesTotalFormatTbl

    ''' <summary>
    ''' Loaded once with the last 12 history months and shared by every tab's date-range control.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer) = Nothing

    ''' <summary>
    ''' Creates the table lazily on the first call; later calls return the same instance.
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
    '--------------------------------------------------------------------------------
    Private Sub SafeAddHandlers()
        Dim nTabIndex As Integer
        Dim oTabPage As TabPage
        Dim oCtlDateRange As CtlDateRange
        Dim oEnquiryBtn As Button

        ' Wires only after OnMyFormLoad has created the table. Tabs with no button or date-range
        ' control get Nothing back from the lookups and are skipped.
        If m_SalesOrderHeaderTbl IsNot Nothing Then
            For nTabIndex = 0 To TabControl1.TabCount - 1
                oTabPage = GetTabPage(nTabIndex)
                oCtlDateRange = GetCtlDataRange(nTabIndex)
                oEnquiryBtn = GetEnquiryButton(nTabIndex)
                If oEnquiryBtn IsNot Nothing Then
                    AddHandler oEnquiryBtn.Click, AddressOf OnClickButton
                End If
                If oCtlDateRange IsNot Nothing Then
                    AddHandler oCtlDateRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                    AddHandler oCtlDateRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
                End If
            Next
        End If
    End Sub

    Private Sub SafeRemoveHandlers()
        Dim nTabIndex As Integer
        Dim oTabPage As TabPage
        Dim oCtlDateRange As CtlDateRange
        Dim oEnquiryBtn As Button

        ' Runs only while the table exists. Clearing it at the end makes a second call, such as a
        ' second FormClosed, do nothing, so removals stay paired with the adds.
        If m_SalesOrderHeaderTbl IsNot Nothing Then
            For nTabIndex = 0 To TabControl1.TabCount - 1
                oTabPage = GetTabPage(nTabIndex)
                oCtlDateRange = GetCtlDataRange(nTabIndex)
                oEnquiryBtn = GetEnquiryButton(nTabIndex)

                If oEnquiryBtn IsNot Nothing Then
                    RemoveHandler oEnquiryBtn.Click, AddressOf OnClickButton
                End If

                If oCtlDateRange IsNot Nothing Then
                    RemoveHandler oCtlDateRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                    RemoveHandler oCtlDateRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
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

    Private Sub frmSummaryReport_FormClosed(ByVal sender As Object, _
              ByVal e As System.Windows.Forms.FormClosedEventArgs) _
              Handles Me.FormClosed

        ' Detaches the tab events wired at load. It also drops the sales-order table, so
        ' GetUserFilterWhere can't be used after this point.
        SafeRemoveHandlers()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmSummaryReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The listed close reasons (application exit, owner or MDI parent closing, Task Manager,
        ' Windows shutdown) let the close proceed. Any other reason, such as the user closing or
        ' Escape calling Close, goes to Case Else.
        Select Case e.CloseReason
            Case CloseReason.ApplicationExitCall
            Case CloseReason.FormOwnerClosing
            Case CloseReason.MdiFormClosing
            Case CloseReason.TaskManagerClosing
            Case CloseReason.WindowsShutDown
            Case Else
                ' Under Mono a modal form hidden here leaves the windows its ShowDialog disabled disabled (Mono enables
                ' them in OnFormClosed only): a modal close goes through, ShowDialog hides the form and Load hooks it again.
                If Me.Modal Then Exit Sub
                ' Cancelling and hiding keeps the form with its filled combos and the tab Tag
                ' marks. A later Show then reuses them, and ExecEnquiry returns False for tabs
                ' already enquired.
                e.Cancel = True
                Me.Hide()
        End Select

    End Sub

    Private Sub frmSummaryReport_KeyDown(ByVal sender As Object, _
              ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape goes through Close, so FormClosing decides whether the form is hidden or actually
        ' closed.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmSummaryReport_Load(ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' BeginTask and EndTask bracket the whole load; Finally runs EndTask even when
            ' OnMyFormLoad throws. On failure the form stays open with its controls turned off and
            ' the error shown.
            g_App.DB.BeginTask()

            Me.OnMyFormLoad()

        Catch ex As Exception
            'lbEnable on Control
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Fires an enquiry for the newly selected tab. After the first time, the Tag mark makes
        ' repeats return at once.
        ExecEnquiry(TabControl1.SelectedIndex)
    End Sub

    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
        Return 0
    End Function

    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean Implements IChartEnquiryReport.ExecEnquiry
        Dim oEnquiry As TEnquiryBase
        Dim nGroupByOption As Integer

        ' The Tag "1" mark makes each tab's enquiry run once. For example, OnMyFormLoad's
        ' ExecEnquiry(0) marks TabPage0, so reselecting tab 0 returns False without refilling
        ' combos or re-adding months. GetTabPage falls back to TabPage0, so every index shares
        ' that one mark.
        If GetTabPage(nTabIndex).Tag = "1" Then
            Return False
        End If

        ReadLastSettingValues(nTabIndex)

        oEnquiry = Nothing
        nGroupByOption = 0
        Select Case nTabIndex
            Case 0
        End Select

        'Mark this tab page as already enquired
        GetTabPage(nTabIndex).Tag = "1"
        Return True
    End Function

    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CDateRangeSelectedArgs)
        Dim oOrderDateFrom As CtlTextEditor = Nothing
        Dim oOrderDateTo As CtlTextEditor = Nothing

        GetDateFromToCtls(GetCurTabIndex(), oOrderDateFrom, oOrderDateTo)
        If oOrderDateFrom IsNot Nothing Then

            ' For a preset range, the end is the enquiry end of today and the start is the enquiry
            ' start of the date the event computes back from now. A custom range keeps whatever
            ' the editors already hold.
            If e.DateRangeIndex <> lbeRecentDateRange.CustomRange Then
                Dim dtNow As Date
                dtNow = Now()
                oOrderDateTo.EditorValue = CFormat.GetEnquiryEndDate(dtNow)
                oOrderDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dtNow))
            End If
            Dim bEnabled As Boolean
            ' The editors are editable only for a custom range; every preset locks them to the
            ' values set above.
            bEnabled = IIf(e.DateRangeIndex = lbeRecentDateRange.CustomRange, True, False)
            oOrderDateFrom.Enabled = bEnabled
            oOrderDateTo.Enabled = bEnabled

        End If
    End Sub

    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oOrderDateFrom As CtlTextEditor = Nothing
        Dim oOrderDateTo As CtlTextEditor = Nothing

        ' A month button fills the first and last day of that month from CPerioTbl. It locks both
        ' editors until a custom range is picked again.
        GetDateFromToCtls(GetCurTabIndex(), oOrderDateFrom, oOrderDateTo)
        If oOrderDateFrom IsNot Nothing Then
            oOrderDateFrom.EditorValue = CPerioTbl.gMonthStart(nYearID, nMonthID)
            oOrderDateTo.EditorValue = CPerioTbl.gMonthEnd(nYearID, nMonthID)

            oOrderDateFrom.Enabled = False
            oOrderDateTo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only tab 0 has date editors; every other index returns Nothing for both. Callers check
    ''' oDateFrom before touching either editor.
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
                Return CtlDateRange0
        End Select
        Return Nothing
    End Function

#Region "IChartEnquiryForm Members"

    ''' <summary>
    ''' Never returns Nothing: unknown indexes fall back to TabPage0. ExecEnquiry relies on this
    ''' when it reads and writes Tag.
    ''' </summary>
    Public Function GetTabPage(ByVal nTabIndex As Integer) As System.Windows.Forms.TabPage Implements IChartEnquiryReport.GetTabPage
        Select Case nTabIndex
            Case 0
                Return TabPage0
        End Select
        Return TabPage0
    End Function

    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IChartEnquiryReport.ReadLastSettingValues
        ' Registry users keep the full shop list. For other users, SafeRemove(0) is applied once
        ' when the list is first built.
        Dim bAdmin As Boolean = g_App.CurrentUser.IsRegistryUser
        If m_ShopComboBoxItems Is Nothing Then
            m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
            If Not bAdmin Then
                m_ShopComboBoxItems.SafeRemove(0)
            End If
        End If
      
        If m_MonthKeyList Is Nothing Then
            m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        End If
        Dim oCtlDateRange As CtlDateRange = Me.GetCtlDataRange(nTabIndex)
        If oCtlDateRange IsNot Nothing Then
            ' Adds the cached months and selects the month-range mode on every call. ExecEnquiry's
            ' Tag mark limits this to the first enquiry of each tab.
            oCtlDateRange.AddMonths(m_MonthKeyList)
            oCtlDateRange.CurDateRangeIndex = lbeRecentDateRange.MonthRange
        End If

        If m_UserCombBoxItems Is Nothing Then
            m_UserCombBoxItems = New TIntKeyValueList(TIntKeyValueList.SortByMode.ByValue, False)
            m_UserCombBoxItems.AddFrom(g_App.AllUserComboBoxFillItems, True)
            ' The key-0 placeholder makes an operator box left unselected produce key 0, which
            ' GetUserFilterWhere treats as no operator filter.
            m_UserCombBoxItems.Add(0, "请选择...", "")
        End If

        Select Case nTabIndex
            Case 0
                m_ShopComboBoxItems.FillComboBox(txtShopID0, True)
                m_UserCombBoxItems.FillComboBox(txtOpUser0, False)
            Case Else
        End Select

    End Sub

    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IChartEnquiryReport.SaveSettingValues

    End Sub

    ''' <summary>
    ''' Returns an empty string for tabs other than 0. For tab 0, with dates D1 and D2, mtMember and
    ''' shop key 3, the result is the OrderDate between clause (start of D1 to end of D2), then "
    ''' and a.MemberID&gt;0", then MergeWhere_And with "a.ShopID=3". The operator condition is
    ''' merged the same way. CDate needs both editors to hold valid dates.
    ''' </summary>
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements IChartEnquiryReport.GetUserFilterWhere
        Dim oCardNumText As CtlTextEditor
        Dim oMemberNameText As CtlTextEditor
        Dim oMemberPhoneNoText As CtlTextEditor

        Dim sWhere1 As String = ""
        Dim nShopID As Integer = 0
        Dim nOpUserID As Integer = 0
        Dim bCensusCardToDate As Boolean
        Dim oOrderDateFrom As CtlTextEditor = Nothing
        Dim oOrderDateTo As CtlTextEditor = Nothing

        GetDateFromToCtls(nTabIndex, oOrderDateFrom, oOrderDateTo)

        Select Case nTabIndex
            Case 0
                sWhere1 = "(a.OrderDate between" & g_App.DB.AddC(CFormat.GetEnquiryStartDate(CDate(txtOrderDateFrom0.EditorValue))) & " and  " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(CDate(txtOrderDateTo0.EditorValue))) & ")"

                If m_MemberType = Enums.lbeMemberType.mtMember Then
                    sWhere1 = sWhere1 & " and a.MemberID>0"
                ElseIf m_MemberType = Enums.lbeMemberType.mtNormal Then
                    sWhere1 = sWhere1 & " and a.MemberID<1"
                End If

                ' Keys come from the form's own lists. A key of 0 or below, such as the operator
                ' placeholder, adds no condition.
                nShopID = m_ShopComboBoxItems.GetKey(txtShopID0.EditorValue)
                If nShopID > 0 Then
                    sWhere1 = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere1, "a.ShopID=" & nShopID)
                End If

                Dim nUserID As Integer
                nUserID = m_UserCombBoxItems.GetKey(txtOpUser0.EditorValue)
                If nUserID > 0 Then
                    sWhere1 = m_SalesOrderHeaderTbl.MergeWhere_And(sWhere1, "a.OpUserID=" & nUserID)
                End If

            Case Else

        End Select
        Return sWhere1
    End Function

    Private Function pGetCardNoUserWhere(ByVal oCardNoTextEditor As CtlTextEditor) As String
        Dim sCardNo As String = oCardNoTextEditor.EditorValue
        Dim sUserCondi As String

        ' Builds an OR of three conditions on the b alias from one typed value. Card number and
        ' phone go through AddCLike; the member name goes through AddNC.
        sUserCondi = "(b.CardNo like " & g_App.DB.AddCLike(sCardNo) _
                     & " or b.MemberName like " & g_App.DB.AddNC(sCardNo) _
                     & " or b.MobilePhoneNo like " & g_App.DB.AddCLike(sCardNo) _
                     & ")"
        Return sUserCondi
    End Function

    Public Function GetCurTabIndex() As Integer Implements IChartEnquiryReport.GetCurTabIndex
        ' Returns -1 when no tab is selected. Every per-tab lookup then takes its fallback branch.
        Return TabControl1.SelectedIndex
    End Function

    Public Function GetEnquiry(ByVal nTabIndex As Integer) As lbDataAccessHelper.lbnDataAccess.IEnquiry Implements IChartEnquiryReport.GetEnquiry
        ' Returns Nothing for every index; the report data come from CSummaryReportTbl in
        ' OnClickButton.
        Select Case nTabIndex
            Case 0
                Return Nothing
        End Select
        Return Nothing
    End Function

    Public Function GetEnquiryButton(ByVal nTabIndex As Integer) As Object Implements IChartEnquiryReport.GetEnquiryButton
        Select Case nTabIndex
            Case 0
                Return btnEnquiry0
        End Select
        Return Nothing
    End Function

    Private Sub OnClickButton(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim nCurTabIndex As Integer
        nCurTabIndex = GetCurTabIndex()
        Dim oOrderDateFrom As CtlTextEditor = Nothing
        Dim oOrderDateTo As CtlTextEditor = Nothing

        GetDateFromToCtls(nCurTabIndex, oOrderDateFrom, oOrderDateTo)

        ' A new table and a new added-state record are built on every click, so no report data
        ' carry over between clicks.
        Dim oSManager As New CSummaryReportTbl(g_App)
        Dim oRecord As CSummaryReportTbl.CSummaryReportRecord = oSManager.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
        Select Case nCurTabIndex
            Case 0
                ' Checked before any CDate call, so text that is not a date shows a message
                ' instead of throwing.
                If Not IsDate(oOrderDateFrom.EditorValue) OrElse Not IsDate(oOrderDateTo.EditorValue) Then
                    MsgBox("请输入有效的日期范围", MsgBoxStyle.Exclamation, g_App.MsgBoxTitle)
                    Return
                End If
                Dim oRpt As New VIPCardForms.Printing.RptSummaryReport(g_App, oRecord)
                Dim sDate As String = "日期范围： " & CFormat.FormatDate(CDate(oOrderDateFrom.EditorValue)) & " 至 " & CFormat.FormatDate(CDate(oOrderDateTo.EditorValue))
                ' Shop and operator keys are looked up in the global g_App lists, not in the
                ' form's cached lists. A key below 1 is captioned as all shops and is stored on
                ' the record unchanged.
                Dim nShopID As Integer = g_App.AllShopComboBoxFillItems.GetKey(txtShopID0.EditorValue)
                Dim nUserID As Integer = g_App.AllUserComboBoxFillItems.GetKey(txtOpUser0.EditorValue)
                If nShopID < 1 Then
                    sDate = sDate & "   店铺选择： 所有店面"
                Else
                    sDate = sDate & "   店铺选择： " & txtShopID0.EditorValue

                End If

                With oRecord
                    .ShopID = nShopID
                    .UserID = nUserID
                    ' Uses the same start-of-day and end-of-day helpers as GetUserFilterWhere, so
                    ' the report covers the same span as that filter. The record is filled before
                    ' GetSalesOrderHeaderDatas is called on it.
                    .StartTime = CFormat.GetEnquiryStartDate(CDate(oOrderDateFrom.EditorValue))
                    .EndTime = CFormat.GetEnquiryEndDate(CDate(oOrderDateTo.EditorValue))
                    .GetSalesOrderHeaderDatas()
                End With


                ' The operator caption is based on the looked-up user key. A key below 1 is
                ' reported as all operators.
                If nUserID < 1 Then
                    sDate = sDate & "   操作员： 所有"
                Else
                    sDate = sDate & "   操作员： " & txtOpUser0.EditorValue
                End If


                ' The caption joins the date range, shop choice and operator choice, each segment
                ' separated by three spaces.
                oRpt.AddCondtionText(sDate)
                Dim oForm As New frmCommonDrawPrint(oRpt)
                ' The print form is shown modally, so this handler returns only after it closes.
                oForm.ShowDialog()
            Case Else
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Builds the tables the tabs enquire on, hooks the tab controls' events, then queries the
    ''' first tab (as frmPurchReport does); m_BeginUpdating holds off events meanwhile.
    ''' </summary>
    Private Sub OnMyFormLoad()
        m_BeginUpdating = True
        ' Must be assigned before SafeAddHandlers, which wires nothing while this field is
        ' Nothing.
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
        m_MemberStoredValHistoryTbl = New CMemberStoredValHistoryTbl(g_App, Nothing, Nothing)
        SafeAddHandlers()
        m_BeginUpdating = False
        ' Runs tab 0's first enquiry directly, because SelectedIndexChanged does not fire for the
        ' tab already selected when the form loads.
        ExecEnquiry(0)
    End Sub

End Class
