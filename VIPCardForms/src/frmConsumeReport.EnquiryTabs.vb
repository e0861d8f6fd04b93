Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Products
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon

''' <summary>
''' The consumption report's tabs: 0 consumption orders, 1 count-consumption orders, 2/3 product
''' sales totals (by month), 4 product sales lines; written as frmPurchReport and frmMemberReport.
''' </summary>
Partial Public Class frmConsumeReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IFormEnquiryReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub OnMyFormLoad()
        m_BeginUpdating = True
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.Consume)
        SafeAddHandlers()
        m_BeginUpdating = False
        ExecEnquiry(0)
    End Sub

    Private Sub frmConsumeReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    Private Sub frmConsumeReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            g_App.DB.BeginTask()
            ExecEnquiry(TabControl1.SelectedIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Public Function GetTabPage(ByVal nTabIndex As Integer) As TabPage Implements IFormEnquiryReport.GetTabPage
        Return CType(Choose(nTabIndex + 1, TabPage0, TabPage1, TabPage2, TabPage3, TabPage4), TabPage)
    End Function
    Public Function GetNetGrid(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetNetGrid
        Return Choose(nTabIndex + 1, grd0, grd1, grd2, grd3, grd4)
    End Function
    Public Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataNavigate
        Return Choose(nTabIndex + 1, CtlDataNavigate0, CtlDataNavigate1, CtlDataNavigate2, CtlDataNavigate3, CtlDataNavigate4)
    End Function
    Public Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlPrintButtons
        Return Choose(nTabIndex + 1, CtlPrintButtons0, CtlPrintButtons1, CtlPrintButtons2, CtlPrintButtons3, CtlPrintButtons4)
    End Function
    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataRange
        Return Choose(nTabIndex + 1, CtlDateRange0, CtlDateRange1, CtlDateRange2, CtlDateRange3, CtlDateRange4)
    End Function

    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As CtlTextEditor, ByRef oDateTo As CtlTextEditor)
        oDateFrom = CType(Choose(nTabIndex + 1, txtOrderDateFrom, txtOrderDateFrom1, txtOrderDateFrom2, txtOrderDateFrom3, txtOrderDateFrom4), CtlTextEditor)
        oDateTo = CType(Choose(nTabIndex + 1, txtOrderDateTo, txtOrderDateTo1, txtOrderDateTo2, txtOrderDateTo3, txtOrderDateTo4), CtlTextEditor)
    End Sub

    ''' <summary>Tabs 2 and 3 read their group-by editor; the others have none (0).</summary>
    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
        Dim oEditor As CtlTextEditor = Nothing
        If nTabIndex = 2 Then oEditor = txtGroupBy2
        If nTabIndex = 3 Then oEditor = txtGroupBy3
        If oEditor Is Nothing OrElse oEditor.ValueIsEmpty Then Return 0
        Return m_GroupByComboItems.GetKey(CStr(oEditor.EditorValue))
    End Function

    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        If GetTabPage(nTabIndex).Tag = "1" Then
            Return False
        End If
        ReadLastSettingValues(nTabIndex)
        ' Tab 1 lists the count-consumption orders, the others the consumption orders.
        If nTabIndex = 1 Then
            m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.计次消费单)
        Else
            m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.Consume)
        End If
        CGridFormat.InitNetGrid(CType(GetNetGrid(nTabIndex), NetGrid))
        Dim oEnquiry As TEnquiryBase
        Select Case nTabIndex
            Case 2
                oEnquiry = New CSalesTotalEnquiry(m_SalesOrderHeaderTbl, GetGroupByOption(nTabIndex))
            Case 3
                oEnquiry = New CSalesTotalByMonthEnquiry(m_SalesOrderHeaderTbl, GetGroupByOption(nTabIndex))
            Case 4
                oEnquiry = New CProdSalesOrderDetailEnquiry(m_SalesOrderHeaderTbl)
            Case Else
                oEnquiry = New CSalesOrderHeaderEnquiry(m_SalesOrderHeaderTbl)
        End Select
        oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
        CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate).AttachEnquiry(oEnquiry, lbeCheckOpenMode.CheckOpen)
        GetTabPage(nTabIndex).Tag = "1"
        Return True
    End Function

    Protected Sub OnFillGrid(ByVal oCtlDataNav As CtlDataNavigate, ByVal grd As NetGrid, ByVal nStartRow As Long, ByVal nEndRow As Long)
        Dim nRowIdx As Integer = grd.CurrentRowIndex
        Dim nColIdx As Integer = grd.CurrentColumnIndex
        grd.BeginUpdate()
        grd.Clear()
        oCtlDataNav.GetCurEnquiry.FillGrid(grd, CInt(nStartRow), CInt(nEndRow))
        If grd.RowIsValid(nRowIdx) AndAlso grd.ColumnIsValid(nColIdx) Then grd.CurrentCell = grd.Cells(nRowIdx, nColIdx)
        grd.EndUpdate(True)
    End Sub

    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs)
        e.GridRowsPerPage = CType(CType(sender, CtlDataNavigate).Tag, NetGrid).RowsCountPerPage
    End Sub

    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs)
        Dim oNav As CtlDataNavigate = CType(sender, CtlDataNavigate)
        OnFillGrid(oNav, CType(oNav.Tag, NetGrid), e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        AfterFillGrid(GetCurTabIndex)
    End Sub

    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs)
        If m_SalesOrderHeaderTbl Is Nothing Then Return
        Dim oDict As TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
        If oDict IsNot Nothing Then
            e.Value = oDict.GetValue(CInt(e.Value))
        Else
            Dim oField As TField = Nothing
            If m_SalesOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) AndAlso oField.HasComboBoxFillItems Then
                e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub

    ''' <summary>Opens the order of the row (grids with an OrderID column).</summary>
    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs)
        pShowOrder(CType(sender, NetGrid), e.RowIndex)
    End Sub

    Private Sub OnGrd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As PositionPreviewKeyDownArgs)
        If e.KeyData = Keys.Enter Then pShowOrder(CType(sender, NetGrid), e.RowIndex)
    End Sub

    Private Sub pShowOrder(ByVal grd As NetGrid, ByVal nRowIndex As Integer)
        If Not grd.RowIsValid(nRowIndex) OrElse Not grd.Columns.Contains("OrderID") Then Exit Sub
        Dim rec As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsModified), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        rec.OrderID = CInt(grd.Rows(nRowIndex)("OrderID").Value)
        m_SalesOrderHeaderTbl.CurRecord = rec
        If rec.GetDetail() Then
            Dim f As New frmSalesOrderDetail(rec)
            f.ShowDialog(Me)
        End If
    End Sub

    Private Sub OnClickButton(ByVal sender As Object, ByVal nButtonIndex As Integer)
        Dim nTabIndex As Integer = GetCurTabIndex()
        Try
            g_App.DB.BeginTask()
            Select Case nButtonIndex
                Case 1  'Query
                    Dim oNav As CtlDataNavigate = CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
                    Dim oEnquiry As TEnquiryBase = CType(oNav.GetCurEnquiry, TEnquiryBase)
                    oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
                    oEnquiry.NewEnquiry()
                    If nTabIndex = 2 Then CType(oEnquiry, CSalesTotalEnquiry).GroupByOption = GetGroupByOption(nTabIndex)
                    If nTabIndex = 3 Then CType(oEnquiry, CSalesTotalByMonthEnquiry).GroupByOption = GetGroupByOption(nTabIndex)
                    oNav.RefreshEnquiry()
                Case 2
                    ExportToExcel(nTabIndex)
                Case 3  'Print
                    ShowPreviewForm(nTabIndex)
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As CDateRangeSelectedArgs)
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex, oDateFrom, oDateTo)
        If oDateFrom Is Nothing Then Exit Sub
        If e.DateRangeIndex <> lbeRecentDateRange.All Then
            Dim dtNow As Date = Now
            oDateTo.EditorValue = CFormat.GetEnquiryEndDate(dtNow)
            oDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dtNow))
        End If
        oDateFrom.Enabled = (e.DateRangeIndex = lbeRecentDateRange.All)
        oDateTo.Enabled = oDateFrom.Enabled
    End Sub

    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        GetDateFromToCtls(GetCurTabIndex, oDateFrom, oDateTo)
        If oDateFrom Is Nothing Then Exit Sub
        oDateFrom.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthStart(nYearID, nMonthID)
        oDateTo.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthEnd(nYearID, nMonthID)
        oDateFrom.Enabled = False
        oDateTo.Enabled = False
    End Sub

    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements IFormEnquiryReport.ExportToExcel
        g_App.GridOP.ExportGridToExcel(CType(GetNetGrid(nTabIndex), NetGrid), True)
        Return True
    End Function

    ''' <summary>The rows shown in the tab's grid in the print preview, with the texts the grid shows.</summary>
    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ShowPreviewForm
        Printing.RptGridPrint.ShowPreview(Me, nTabIndex)
    End Sub

    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ReadLastSettingValues
        If m_ShopComboBoxItems Is Nothing Then m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
        If m_GradeCombBoxItems Is Nothing Then m_GradeCombBoxItems = g_App.GradeIDComboBoxFillItems
        If m_GroupByComboItems Is Nothing Then m_GroupByComboItems = CSalesTotalEnquiry.GroupByComboBoxItems
        If m_MonthKeyList Is Nothing Then m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        Dim dr As CtlDateRange = CType(GetCtlDataRange(nTabIndex), CtlDateRange)
        dr.AddMonths(m_MonthKeyList)
        dr.CurMonthKey = g_App.ObjectManager.GetCurMonthKey
        Dim oFrom As CtlTextEditor = Nothing
        Dim oTo As CtlTextEditor = Nothing
        GetDateFromToCtls(nTabIndex, oFrom, oTo)
        oFrom.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
        oTo.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
        CType(GetNetGrid(nTabIndex), NetGrid).ColumnFooters.Visible = True
        m_ShopComboBoxItems.FillComboBox(CType(Choose(nTabIndex + 1, txtShopID, txtShopID1, txtShopID2, txtShopID3, txtShopID4), CtlTextEditor), True)
        Select Case nTabIndex
            Case 0 : m_GradeCombBoxItems.FillComboBox(txtMemberGrade, True)
            Case 1 : m_GradeCombBoxItems.FillComboBox(txtMemberGrade1, True)
            Case 2 : m_GroupByComboItems.FillComboBox(txtGroupBy2, False)
            Case 3 : m_GroupByComboItems.FillComboBox(txtGroupBy3, False)
        End Select
    End Sub

    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.SaveSettingValues
    End Sub
End Class
