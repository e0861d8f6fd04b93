' Shows a dialog that charts worker mention totals by month for a chosen date range and shop,
' using the worker list handed to its constructor. Loading the form creates the order header
' table, hooks each tab's enquiry button and date range control, then runs ExecEnquiry for tab 0,
' which fills the shop list and month keys once per tab page and marks that page's Tag. The
' enquiry button builds an order WHERE text and a period filter from the two date editors, loads
' the matching periods, and passes the enquiry to a chart report shown in a modal print form.
' Closing unhooks the handlers and drops the order header table.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Enquiry
Imports VIPCardLibrary.HumanResources
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Sys

Partial Public Class frmWorkerMentionReportDlg
  Implements IChartEnquiryReport
  ''' <summary>
  ''' Worker records keyed by integer, handed to each month enquiry built in OnClickButton;
  ''' F_ChangeCondition can replace the list after construction, and the next button click uses the
  ''' new one.
  ''' </summary>
  Protected m_WorkerRecordList As SortedList(Of Integer, VIPCardLibrary.HumanResources.CWorkerTbl.CWorkerRecord)

#Region "自定义公共变量"
  Public Const C_FuncKey As String = "wkTotalReport"
    Public Const C_FuncOperation As String = "mnuOperation"

    ''' <summary>
    ''' Created in OnMyFormLoad; while it is not Nothing it also marks the tab handlers as hooked,
    ''' since SafeAddHandlers and SafeRemoveHandlers both test it and SafeRemoveHandlers clears it.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl
  Private m_BeginUpdating As Boolean
  Private m_MemberStoredValHistoryTbl As CMemberStoredValHistoryTbl

  ''' <summary>
  ''' Filled lazily by ReadLastSettingValues; GetUserFilterWhere maps the shop text back to its key
  ''' through it, so it must be loaded before a filter is built.
  ''' </summary>
  Private m_ShopComboBoxItems As TIntKeyValueList
  Private m_GradeCombBoxItems As TIntKeyValueList
  Private m_GroupByComboItems As TIntKeyValueList
  Private m_SalesTotalFormatTbl As CSalesTotalFormatTbl
  ''' <summary>
  ''' History month keys requested with a count of 12, fetched once and fed to each tab's date range
  ''' control.
  ''' </summary>
  Private m_MonthKeyList As List(Of Integer)
#End Region
#Region "自定义公共函数"
  ''' <summary>
  ''' Created on the first call and reused afterwards.
  ''' </summary>
  Public Function GetSalesTotalFormatTbl() As CSalesTotalFormatTbl
    If m_SalesTotalFormatTbl Is Nothing Then
      m_SalesTotalFormatTbl = New CSalesTotalFormatTbl(CType(g_App, TCommonApplicationLib))
    End If
    GetSalesTotalFormatTbl = m_SalesTotalFormatTbl
  End Function
  Private Function GetSalesOrderHeaderTbl() As CSalesOrderHeaderTbl
    GetSalesOrderHeaderTbl = m_SalesOrderHeaderTbl
  End Function

  ''' <summary>
  ''' Does nothing until OnMyFormLoad has created the order header table; a tab whose lookups return
  ''' Nothing for the date range control or the enquiry button gets no handler for it.
  ''' </summary>
  Private Sub SafeAddHandlers()
    If m_SalesOrderHeaderTbl IsNot Nothing Then
      Dim nTabIndex As Integer
      Dim oTabPage As TabPage
      Dim oCtlDateRange As CtlDateRange
      Dim oBtnEnquiry As Button
      For nTabIndex = 0 To (TabControl1.TabCount - 1)
        oTabPage = GetTabPage(nTabIndex)

        oCtlDateRange = CType(GetCtlDataRange(nTabIndex), CtlDateRange)
        oBtnEnquiry = CType(GetEnquiryButton(nTabIndex), Button)
        If oBtnEnquiry IsNot Nothing Then
          AddHandler oBtnEnquiry.Click, AddressOf OnClickButton
        End If
        If oCtlDateRange IsNot Nothing Then
          AddHandler oCtlDateRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
          AddHandler oCtlDateRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
        End If
      Next
    End If
  End Sub
  ''' <summary>
  ''' Mirrors SafeAddHandlers; clearing the table at the end makes a second call do nothing, so the
  ''' handlers are never removed twice.
  ''' </summary>
  Private Sub SafeRemoveHandlers()
    If m_SalesOrderHeaderTbl IsNot Nothing Then
      Dim nTabIndex As Integer
      Dim oTabPage As TabPage
      Dim oCtlDateRange As CtlDateRange
      Dim oBtnEnquiry As Button
      For nTabIndex = 0 To (TabControl1.TabCount - 1)
        oTabPage = GetTabPage(nTabIndex)

        oCtlDateRange = CType(GetCtlDataRange(nTabIndex), CtlDateRange)
        oBtnEnquiry = CType(GetEnquiryButton(nTabIndex), Button)
        If oBtnEnquiry IsNot Nothing Then
          RemoveHandler oBtnEnquiry.Click, AddressOf OnClickButton
        End If
        If oCtlDateRange IsNot Nothing Then
          RemoveHandler oCtlDateRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
          RemoveHandler oCtlDateRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
        End If
      Next
      m_SalesOrderHeaderTbl = Nothing
    End If
  End Sub
#End Region
#Region "私有函数"
  Private Sub pEnableControls(ByVal bEnabled As Boolean)
  End Sub
#End Region
#Region "重写系统函数"
  Public Overrides Property BackColor() As System.Drawing.Color
    Get
      Return MyBase.BackColor
    End Get
    Set(ByVal value As System.Drawing.Color)
      MyBase.BackColor = value
    End Set
  End Property
  ''' <summary>
  ''' Runs only on a real close; when FormClosing cancels and hides the form, the handlers stay
  ''' hooked.
  ''' </summary>
  Private Sub frmWorkerMentionReportDlg_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    SafeRemoveHandlers()
  End Sub

#End Region
#Region "命令及属性"

#End Region
#Region "属性修改"
  Friend Sub F_ChangeCondition(ByVal oWorkerRecordList As SortedList(Of Integer, VIPCardLibrary.HumanResources.CWorkerTbl.CWorkerRecord))
    m_WorkerRecordList = oWorkerRecordList

  End Sub
#End Region
  ''' <summary>
  ''' Only the worker list is kept here; the tables are built later in OnMyFormLoad.
  ''' </summary>
  Sub New(ByVal oWorkerRecordList As SortedList(Of Integer, VIPCardLibrary.HumanResources.CWorkerTbl.CWorkerRecord))
    m_SalesOrderHeaderTbl = Nothing
    m_BeginUpdating = False
    m_MonthKeyList = Nothing
    m_WorkerRecordList = oWorkerRecordList

    ' 此调用是 Windows 窗体设计器所必需的。
    InitializeComponent()
  End Sub
  Private Sub frmWorkerMentionReportDlg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Select Case e.CloseReason
      ' System, owner and application shutdowns let the close go through untouched.
      Case CloseReason.WindowsShutDown, CloseReason.MdiFormClosing, CloseReason.TaskManagerClosing, CloseReason.FormOwnerClosing, CloseReason.ApplicationExitCall
      Case Else
        ' Under Mono a modal form hidden here leaves the windows its ShowDialog disabled disabled (Mono enables
        ' them in OnFormClosed only): a modal close goes through, ShowDialog hides the form and Load hooks it again.
        If Me.Modal Then Exit Sub
        ' Any other close of a modeless form is cancelled and the form hidden, so it can be shown
        ' again with its state.
        e.Cancel = True
        Me.Hide()
    End Select
  End Sub

  Private Sub frmWorkerMentionReportDlg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    ' Escape键关闭该窗体
    If e.KeyCode = Keys.Escape Then
      ' Goes through FormClosing, so a modeless form is hidden rather than closed.
      Me.Close()
    End If
  End Sub

  Private Sub frmWorkerMentionReportDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    OnMyFormLoad()
  End Sub

  Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
    ' The first visit to a tab page loads its settings; later visits return early from
    ' ExecEnquiry.
    ExecEnquiry(TabControl1.SelectedIndex)
  End Sub
  Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
    Return 0
  End Function

  Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean Implements IChartEnquiryReport.ExecEnquiry
    ' A Tag of "1" marks the page as already set up, so settings are read once per page;
    ' GetTabPage maps every index to TabPage0, so they all share that one mark.
    If GetTabPage(nTabIndex).Tag = "1" Then
      Return False
    End If
    ReadLastSettingValues(nTabIndex)
    Dim oEnquiryBase As TEnquiryBase = Nothing

    Select Case nTabIndex
      Case 0
    End Select
    GetTabPage(nTabIndex).Tag = "1"
    Return True
  End Function

#Region "时间日期控件事件处理"
  Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As CDateRangeSelectedArgs)
    Dim oTxtDateFrom As CtlTextEditor = Nothing
    Dim oTxtDateTo As CtlTextEditor = Nothing
    ' Uses the selected tab rather than the sender; for any tab but 0 no editors come back and
    ' nothing changes.
    GetDateFromToCtls(GetCurTabIndex, oTxtDateFrom, oTxtDateTo)
    If oTxtDateFrom IsNot Nothing Then
      ' The custom range leaves the dates as they are and keeps them editable, so the user can
      ' type them. Every other preset fills both ends from the same moment and locks
      ' them.
      If e.DateRangeIndex <> lbeRecentDateRange.CustomRange Then
        Dim dtNow As Date = Now
        oTxtDateTo.EditorValue = CFormat.GetEnquiryEndDate(dtNow)
        oTxtDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dtNow))
      End If
      Dim bEnabled As Boolean = IIf(e.DateRangeIndex = lbeRecentDateRange.CustomRange, True, False)
      oTxtDateFrom.Enabled = bEnabled
      oTxtDateTo.Enabled = bEnabled
    End If
  End Sub
  ''' <summary>
  ''' 处理点击月份范围按钮，计算月份的起始结束日期
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="nYearID"></param>
  ''' <param name="nMonthID"></param>
  ''' <remarks></remarks>
  Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
    Dim oTxtDateFrom As CtlTextEditor = Nothing
    Dim oTxtDateTo As CtlTextEditor = Nothing
    GetDateFromToCtls(GetCurTabIndex(), oTxtDateFrom, oTxtDateTo)
    If oTxtDateFrom IsNot Nothing Then
      ' Unlike the custom date range, a chosen month always locks both editors to its start and
      ' end.
      oTxtDateFrom.EditorValue = CPerioTbl.gMonthStart(nYearID, nMonthID)
      oTxtDateTo.EditorValue = CPerioTbl.gMonthEnd(nYearID, nMonthID)
      oTxtDateFrom.Enabled = False
      oTxtDateTo.Enabled = False
    End If
  End Sub
#End Region

#Region "公共接口 显示查询的条件到控件上"
  '在控件上显示的最后一次的设置值
  Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor, ByRef oDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor)
    ' Only tab 0 has date editors; callers must check the ByRef results for Nothing.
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
      Case Else
        Return Nothing
    End Select
  End Function
  Public Function GetTabPage(ByVal nTabIndex As Integer) As TabPage Implements IChartEnquiryReport.GetTabPage
    Select Case nTabIndex
      Case 0
        Return TabPage0
      Case Else
        ' Any index falls back to TabPage0, so this lookup never returns Nothing.
        Return TabPage0
    End Select

  End Function
  Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IChartEnquiryReport.ReadLastSettingValues
    If m_ShopComboBoxItems Is Nothing Then
      m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
    End If
    If m_MonthKeyList Is Nothing Then
      m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
    End If
    Dim oCtlDateRange As CtlDateRange = Me.GetCtlDataRange(nTabIndex)
    If oCtlDateRange IsNot Nothing Then
      ' The month keys are added each time this runs; ExecEnquiry calls it once per page because
      ' of the Tag guard.
      oCtlDateRange.AddMonths(m_MonthKeyList)
      oCtlDateRange.CurMonthKey = 0
    End If
    Select Case nTabIndex
      Case 0
        Me.m_ShopComboBoxItems.FillComboBox(Me.txtShopID0, True)
    End Select
  End Sub
  Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IChartEnquiryReport.SaveSettingValues

  End Sub
#End Region

#Region "查询语法"
  ''' <summary>
  ''' 返回查询的Where语法
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements IChartEnquiryReport.GetUserFilterWhere
    Dim strFilterWhere As String = ""
    Dim nShopID As Integer = 0
    Dim bDifferent As Boolean = 0
    Dim oTxtDateFrom As CtlTextEditor = Nothing
    Dim oTxtDateTo As CtlTextEditor = Nothing
    GetDateFromToCtls(nTabIndex, oTxtDateFrom, oTxtDateTo)
    Select Case nTabIndex
      Case 0
        ' Dates are normalised by the enquiry start and end helpers and quoted by AddC before
        ' going into the BETWEEN test on a.OrderDate.
        strFilterWhere = "(a.OrderDate between" & g_App.DB.AddC(CFormat.GetEnquiryStartDate(txtOrderDateFrom0.EditorValue)) & " and  " & _
        g_App.DB.AddC(CFormat.GetEnquiryEndDate(txtOrderDateTo0.EditorValue)) & ")"
        nShopID = m_ShopComboBoxItems.GetKey(CStr(txtShopID0.EditorValue))
        ' A key of 0 or less keeps every shop; a key such as 5 adds a.ShopID=5 to the date test
        ' through MergeWhere_And, which needs the order header table created on load.
        If nShopID > 0 Then
          strFilterWhere = m_SalesOrderHeaderTbl.MergeWhere_And(strFilterWhere, "a.ShopID=" & nShopID)
        End If
    End Select

    Return strFilterWhere
  End Function
  Private Function pGetCardNoUserWhere(ByVal oCardNoTextEditor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor) As String
    Dim strCardNo As String = CStr(oCardNoTextEditor.EditorValue)
    ' The same text is tested against card number, member name and mobile number, and a row
    ' matching any one passes; card and phone go through AddCLike while the name goes through
    ' AddNC.
    Return "(b.CardNo like " & g_App.DB.AddCLike(strCardNo) _
          & " or b.MemberName like " & g_App.DB.AddNC(strCardNo) _
          & " or b.MobilePhoneNo like " & g_App.DB.AddCLike(strCardNo) & ")"
  End Function
#End Region

  Public Function GetCurTabIndex() As Integer Implements IChartEnquiryReport.GetCurTabIndex
    Return TabControl1.SelectedIndex
  End Function

  Public Function GetEnquiry(ByVal nTabIndex As Integer) As lbDataAccessHelper.lbnDataAccess.IEnquiry Implements IChartEnquiryReport.GetEnquiry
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

  Private Sub OnClickButton(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim nTabIndex As Integer = Me.GetCurTabIndex()
    Dim oTxtDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
    Dim oTxtDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor = Nothing
    Me.GetDateFromToCtls(nTabIndex, oTxtDateFrom, oTxtDateTo)
    Select Case nTabIndex
      Case 0
        Dim oSalesOrderHeaderTbl As CSalesOrderHeaderTbl = Me.GetSalesOrderHeaderTbl
        ' The enquiry shares the form's order header table and its current worker list.
        Dim oMemberMonthEnquiry As New CWorkerMentionTotalByMonthEnquiry(oSalesOrderHeaderTbl, False, m_WorkerRecordList)

        oMemberMonthEnquiry.UserFilterWhere = Me.GetUserFilterWhere(nTabIndex)
        ' The period table is filtered on PeriodStart over the same range as the order filter.
        oMemberMonthEnquiry.PeriodTbl.UserFilterWhere = "(PeriodStart between " & g_App.DB.AddC(CFormat.GetEnquiryStartDate(oTxtDateFrom.EditorValue)) _
          & " and " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(oTxtDateTo.EditorValue)) & ")"
        oMemberMonthEnquiry.PeriodTbl.LoadFromTable()
        ' For example, a range from 1 January to 31 March that matches three period rows gives
        ' IsSingleMonth False; one matching row, or none, gives True.
        If oMemberMonthEnquiry.PeriodTbl.Rows.Count > 1 Then
          oMemberMonthEnquiry.IsSingleMonth = False
        Else
          oMemberMonthEnquiry.IsSingleMonth = True
        End If
        Dim oDrawPrint As New Printing.RptWKMetionTotalByMonthChart(g_App, oMemberMonthEnquiry)
        Dim strCondition As String
        strCondition = "日期范围： " & CFormat.FormatDate(CDate(oTxtDateFrom.EditorValue)) & " 至 " & CFormat.FormatDate(CDate(oTxtDateTo.EditorValue))
        oDrawPrint.AddCondtionText(strCondition)
        ' The shop key for the caption and SetCondition comes from the list of all shops, not from
        ' the user shop list used in the WHERE text; a key below 1 is shown as all shops.
        Dim nShopID As Integer = g_App.AllShopComboBoxFillItems().GetKey(CStr(txtShopID0.EditorValue))
        If nShopID < 1 Then
          strCondition = "店铺选择： " & "所有店面"
        Else
          strCondition = "店铺选择： " & txtShopID0.EditorValue
        End If
        oDrawPrint.AddCondtionText(strCondition)
        oDrawPrint.SetCondition(nShopID, CFormat.GetEnquiryStartDate(oTxtDateFrom.EditorValue), CFormat.GetEnquiryEndDate(oTxtDateTo.EditorValue))
        ' The print form is modal and is disposed when it closes.
        Using oFrmPrint As New frmCommonDrawPrint(oDrawPrint)
          oFrmPrint.ShowDialog()
        End Using
    End Select

  End Sub

    ''' <summary>
    ''' Builds the tables the tabs enquire on, hooks the tab controls' events, then queries the
    ''' first tab (as frmPurchReport does); m_BeginUpdating holds off events meanwhile.
    ''' </summary>
    Private Sub OnMyFormLoad()
        m_BeginUpdating = True
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
        m_MemberStoredValHistoryTbl = New CMemberStoredValHistoryTbl(g_App, Nothing, Nothing)
        ' Must follow the table creation above, since SafeAddHandlers does nothing while the table
        ' is Nothing.
        SafeAddHandlers()
        m_BeginUpdating = False
        ' Sets up tab 0 directly, even if TabControl1.SelectedIndexChanged never fires for it.
        ExecEnquiry(0)
    End Sub

End Class
