' Shows a sales-order report, built by CCalcBobiEnquiry, in a grid on a tab page, filtered by an
' order-date range and a group-by choice. On load, inside a database task, the form creates the
' sales order header table, hooks grid, print-button and date-range events for each tab, and runs
' the first enquiry. ExecEnquiry fills the date editors and group-by combo with defaults, builds
' the enquiry, passes it the date filter, fills the grid and relabels the headers. It then marks
' the tab page so that the enquiry is built only once. Later refreshes and Excel export come from
' the print buttons, and closing the form detaches the handlers. Every per-tab accessor returns
' the first tab's controls, whatever index it is given.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports beldeLio
Imports beldeLio.Enums
Imports beldeLio.lbnCommon


Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Document
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Summary


Public Class frmBobiReport
    Implements VIPCardLibrary.IFormEnquiryReport
    Public Const C_FuncKey As String = "rptBobiReport"
    Private m_BeginUpdating As Boolean = False

    ''' <summary>
    ''' Set in OnMyFormLoad and cleared in SafeRemoveHandlers, so it is non-Nothing only while the
    ''' handlers are attached. OnGrd_CellFormatting and SafeRemoveHandlers both check it for that
    ''' reason.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl

    Private m_WorkerComboBoxItems As TIntKeyValueList
    ''' <summary>
    ''' Loaded once from CCalcBobiEnquiry.GroupByComboBoxItems in ReadLastSettingValues. It must be
    ''' loaded before GetUserFilterWhere maps the combo text back to a key.
    ''' </summary>
    Private m_GroupByComboItems As TIntKeyValueList    '分组类型
    Private m_SalesOrderTypeItems As TIntKeyValueList

    ''' <summary>
    ''' Nothing until the first ReadLastSettingValues call, which caches 12 history months. Later
    ''' calls reuse the cached list.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer) = Nothing

    Private Sub SafeAddHandlers()
        Dim oGrid As beldeLio.NetGrid
        Dim oTabPage As System.Windows.Forms.TabPage
        Dim oCtlDataNav As CtlDataNavigate
        Dim oCtlPrintButtons As CtlPrintButtons
        Dim oCtlDataRange As lbDataAccessHelper.lbnDataAccess.CtlDateRange

        ' Each accessor maps any index to the same controls, so each pass of this loop hooks the
        ' first tab's grid, buttons and date-range control.
        For nTabIndex As Integer = 0 To TabControl1.TabCount - 1
            oGrid = GetNetGrid(nTabIndex)
            oTabPage = GetTabPage(nTabIndex)
            oCtlDataNav = GetCtlDataNavigate(nTabIndex)
            oCtlPrintButtons = GetCtlPrintButtons(nTabIndex)
            oCtlDataRange = GetCtlDataRange(nTabIndex)

            ' GetCtlDataNavigate returns Nothing for every tab, so the paging handlers here are
            ' not attached. The grid is stored in the navigator's Tag so paging handlers can find
            ' it from the sender.
            If oCtlDataNav IsNot Nothing Then
                oCtlDataNav.Tag = oGrid
                AddHandler oCtlDataNav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                AddHandler oCtlDataNav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
            End If

            AddHandler oGrid.CellFormatting, AddressOf OnGrd_CellFormatting
            AddHandler oGrid.CellDoubleClick, AddressOf OnGrd_CellDoubleClick

            AddHandler oCtlPrintButtons.ClickButton, AddressOf OnClickButton

            If oCtlDataRange IsNot Nothing Then
                AddHandler oCtlDataRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                AddHandler oCtlDataRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
            End If
        Next
    End Sub

    Private Sub SafeRemoveHandlers()
        Dim oGrid As beldeLio.NetGrid
        Dim oTabPage As System.Windows.Forms.TabPage
        Dim oCtlDataNav As CtlDataNavigate
        Dim oCtlPrintButtons As CtlPrintButtons
        Dim oCtlDataRange As lbDataAccessHelper.lbnDataAccess.CtlDateRange

        ' This runs only if OnMyFormLoad got as far as creating the table, which happens before
        ' the handlers are added. Clearing the field at the end turns any second call into a
        ' no-op.
        If m_SalesOrderHeaderTbl IsNot Nothing Then

            For nTabIndex As Integer = 0 To TabControl1.TabCount - 1
                oGrid = GetNetGrid(nTabIndex)
                oTabPage = GetTabPage(nTabIndex)
                oCtlDataNav = GetCtlDataNavigate(nTabIndex)
                oCtlPrintButtons = GetCtlPrintButtons(nTabIndex)
                oCtlDataRange = GetCtlDataRange(nTabIndex)

                If oCtlDataNav IsNot Nothing Then
                    oCtlDataNav.Tag = oGrid
                    RemoveHandler oCtlDataNav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                    RemoveHandler oCtlDataNav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
                End If

                RemoveHandler oGrid.CellFormatting, AddressOf OnGrd_CellFormatting
                RemoveHandler oGrid.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                RemoveHandler oCtlPrintButtons.ClickButton, AddressOf OnClickButton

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

    Private Sub frmBobiReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SafeRemoveHandlers()
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmBobiReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmBobiReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' BeginTask and EndTask bracket the whole load, including the first enquiry. EndTask
            ' sits in Finally so it runs even when loading throws; on failure the form stays open
            ' with its controls disabled.
            g_App.DB.BeginTask()
            Me.OnMyFormLoad()
        Catch ex As Exception
            EnabledFormControls(Me, False)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    ''' <summary>
    ''' Refills one page of rows and keeps the user's position. A row index of 0 or less falls back
    ''' to a global value stored under the grid name plus ".NetGrid".
    ''' </summary>
    Protected Sub OnFillGrid(ByVal oCtlDataNav As CtlDataNavigate, ByVal grd As NetGrid, ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nCurRowIdx As Integer
        Dim nCurColumnIdx As Integer

        With grd
            nCurRowIdx = .CurrentRowIndex
            nCurColumnIdx = .CurrentColumnIndex

            If nCurRowIdx <= 0 Then
                nCurRowIdx = g_App.AppService.GlobalValue(.Name & ".NetGrid")
            End If

            ' BeginUpdate and EndUpdate wrap the clear-and-refill so the grid does not redraw once
            ' per row.
            .BeginUpdate()
            .Clear()
            oCtlDataNav.GetCurEnquiry.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            ' Restores as much of the old cell as still exists after the refill. If RowIsValid
            ' rejects the row but the column is valid, only the column is restored.
            If .RowIsValid(nCurRowIdx) AndAlso .ColumnIsValid(nCurColumnIdx) Then
                .CurrentCell = .Cells(nCurRowIdx, nCurColumnIdx)
            ElseIf .RowIsValid(nCurRowIdx) Then
                .CurrentRowIndex = nCurRowIdx
            ElseIf .ColumnIsValid(nCurColumnIdx) Then
                .CurrentColumnIndex = nCurColumnIdx
            End If

            .EndUpdate(True)
        End With
    End Sub

    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs)
        Dim oGrid As beldeLio.NetGrid
        Dim oCtlDataNav As CtlDataNavigate = sender
        oGrid = oCtlDataNav.Tag
        ' Reports how many rows the grid shows per page, so the navigator can work out page
        ' boundaries.
        e.GridRowsPerPage = oGrid.RowsCountPerPage
    End Sub

    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs)
        Dim oGrid As beldeLio.NetGrid

        Dim oCtlDataNav As CtlDataNavigate = sender
        oGrid = oCtlDataNav.Tag
        Me.OnFillGrid(oCtlDataNav, oGrid, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        ' AfterFillGrid currently does nothing, but it is the hook that runs after every page
        ' refill.
        Me.AfterFillGrid(GetCurTabIndex())
    End Sub

    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs)
        Dim oKeyValueItems As TIntKeyValueList

        If m_SalesOrderHeaderTbl Is Nothing Then Exit Sub

        ' Columns whose name has a system key/value list show the list's display value in place of
        ' the stored key. Other columns are left as they are.
        oKeyValueItems = g_App.GetSysFillItems(e.Cell.Column.Name)
        If oKeyValueItems IsNot Nothing Then
            e.Value = oKeyValueItems.GetValue(e.Value)
        End If
    End Sub

    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            g_App.DB.BeginTask()
            ' Runs the selected tab's enquiry inside a database task. ExecEnquiry returns at once
            ' for a tab that has already been queried.
            Me.ExecEnquiry(TabControl1.SelectedIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 for every tab. The grouping actually used comes from the group-by combo in
    ''' GetUserFilterWhere.
    ''' </summary>
    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
        Return 0
    End Function

    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        Dim oCtlDataNav As CtlDataNavigate
        Dim oEnquiry As TEnquiryBase
        Dim oGrid As beldeLio.NetGrid

        ' The tab page's Tag "1" marks an enquiry that was already built, so switching tabs does
        ' not rebuild it. Fresh queries go through the print button instead.
        If GetTabPage(nTabIndex).Tag = "1" Then Return False

        ' Must run before GetUserFilterWhere. It puts the period dates into the editors and loads
        ' m_GroupByComboItems, which GetUserFilterWhere reads.
        Me.ReadLastSettingValues(nTabIndex)
        oGrid = GetNetGrid(nTabIndex)

        CGridFormat.InitNetGrid(oGrid)

        oCtlDataNav = GetCtlDataNavigate(nTabIndex)

        oEnquiry = Nothing
        ' Both branches build the same enquiry with SalesOrder grouping.
        Select Case nTabIndex
            Case 0
                oEnquiry = New CCalcBobiEnquiry(m_SalesOrderHeaderTbl, CCalcBobiEnquiry.lbeGroupByOption.SalesOrder)
            Case Else
                oEnquiry = New CCalcBobiEnquiry(m_SalesOrderHeaderTbl, CCalcBobiEnquiry.lbeGroupByOption.SalesOrder)
        End Select


        ' m_Enquiry is set before GetUserFilterWhere is called because that function sets
        ' GroupByOption on whatever GetEnquiry returns, which is this new enquiry.
        m_Enquiry = oEnquiry
        If oEnquiry IsNot Nothing Then
            oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
            ' Passing 0 and 0 as the row numbers fills the grid without a paging window from a
            ' navigator.
            oEnquiry.FillGrid(oGrid, 0, 0)
            pFormatGrdHeader(oGrid)
        End If
        ' The tab is marked as queried even when no enquiry was built.
        GetTabPage(nTabIndex).Tag = "1"

        Return True
    End Function

    Private Sub OnClickButton(ByVal sender As Object, ByVal nButtonIndex As Integer)
        Dim nCurTabIndex As Integer = GetCurTabIndex()
        Dim oEnquiry As TEnquiryBase
        Dim oGrid As beldeLio.NetGrid

        Try
            g_App.DB.BeginTask()
            ' Button indexes start at 1. Button 1 re-runs the query with the current filter,
            ' button 2 exports the grid to Excel, and button 3 does nothing.
            Select Case nButtonIndex - 1
                Case 0
                    oEnquiry = GetEnquiry(nCurTabIndex)
                    ' The filter is assigned before NewEnquiry, so the date range and group-by
                    ' option the user just changed apply to the refreshed results.
                    oEnquiry.UserFilterWhere = GetUserFilterWhere(nCurTabIndex)
                    oEnquiry.NewEnquiry()
                    oEnquiry.FillGrid(GetNetGrid(nCurTabIndex), 0, 0)
                    Me.pFormatGrdHeader(GetNetGrid(nCurTabIndex))
                Case 1
                    oGrid = GetNetGrid(nCurTabIndex)
                    If oGrid IsNot Nothing Then
                        g_App.GridOP.ExportGridToExcel(oGrid, True)
                    End If
                Case 2
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces a column's caption with the text that m_BobiFormatTbl holds for its field name,
    ''' where such an entry exists. Every column and header is centred, whether or not it was
    ''' renamed.
    ''' </summary>
    Private Sub pFormatGrdHeader(ByVal oGrid As beldeLio.NetGrid)
        Dim nColIdx As Integer
        Dim oCol As ExportedColumn

        For nColIdx = 0 To oGrid.Columns.UBound
            oCol = oGrid.Columns(nColIdx)
            If m_BobiFormatTbl.Fields.ContainsKey(oCol.FieldName) Then
                oCol.Text = m_BobiFormatTbl.Fields(oCol.FieldName).Text
            End If
            oCol.HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Center
            oGrid.ColumnHeaders(nColIdx).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Center
        Next
    End Sub

    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As CDateRangeSelectedArgs)
        Dim oDateFrom As lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbnDataAccess.CtlTextEditor = Nothing

        ' Only tab 0 has date editors. For any other tab both stay Nothing and the click changes
        ' nothing.
        GetDateFromToCtls(GetCurTabIndex(), oDateFrom, oDateTo)

        If oDateFrom IsNot Nothing Then
            ' For a preset range, the end is set to the end of today and the start is worked out
            ' back from now. The CustomRange choice keeps whatever the user has typed.
            If e.DateRangeIndex <> lbeRecentDateRange.CustomRange Then
                Dim dNow As Date = Now()
                oDateTo.EditorValue = CFormat.GetEnquiryEndDate(dNow)
                oDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dNow))
            End If

            ' The editors can be edited only under CustomRange. For a preset range they are locked
            ' so they keep showing the values computed above.
            Dim bEnabled As Boolean = IIf(e.DateRangeIndex = lbeRecentDateRange.CustomRange, True, False)
            oDateFrom.Enabled = bEnabled
            oDateTo.Enabled = bEnabled
        End If
    End Sub

    ''' <summary>
    ''' Takes the year and month IDs chosen on the date-range control. CPerioTbl supplies that
    ''' month's first and last dates.
    ''' </summary>
    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateFrom As lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbnDataAccess.CtlTextEditor = Nothing

        GetDateFromToCtls(GetCurTabIndex(), oDateFrom, oDateTo)

        If oDateFrom IsNot Nothing Then

            ' A month choice fixes both ends to that month's bounds and locks the editors.
            ' Choosing CustomRange unlocks them again.
            oDateFrom.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthStart(nYearID, nMonthID)
            oDateTo.EditorValue = VIPCardLibrary.Sys.CPerioTbl.gMonthEnd(nYearID, nMonthID)

            oDateFrom.Enabled = False
            oDateTo.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Returns the tab's from/to date editors through ByRef parameters. Both are Nothing for tabs
    ''' without a date filter.
    ''' </summary>
    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As lbnDataAccess.CtlTextEditor, ByRef oDateTo As lbnDataAccess.CtlTextEditor)
        Select Case nTabIndex
            Case 0
                oDateFrom = Me.txtOrderDateFrom1
                oDateTo = Me.txtOrderDateTo1

            Case Else
                oDateFrom = Nothing
                oDateTo = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' Has no body, so it returns False. Export actually runs through print button 2.
    ''' </summary>
    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements IFormEnquiryReport.ExportToExcel
    End Function

    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlDataRange
        Select Case nTabIndex
            Case 0
                Return Me.CtlDateRange1
            Case Else
                Return Me.CtlDateRange1
        End Select
    End Function

    ''' <summary>
    ''' Returns Nothing for every tab, so the form has no page navigator. SafeAddHandlers and
    ''' SafeRemoveHandlers skip their paging handlers because of this.
    ''' </summary>
    Public Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlDataNavigate
        Return Nothing
    End Function

    Public Function GetNetGrid(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetNetGrid
        Select Case nTabIndex
            Case 0
                Return Me.grd1
            Case Else
                Return Me.grd1
        End Select
    End Function

    Public Function GetTabPage(ByVal nTabIndex As Integer) As TabPage Implements VIPCardLibrary.IFormEnquiryReport.GetTabPage
        Select Case nTabIndex
            Case 0
                Return Me.TabPage1
            Case Else
                Return Me.TabPage1
        End Select
    End Function

    Public Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlPrintButtons
        Select Case nTabIndex
            Case 0
                Return Me.CtlPrintButtons1
            Case Else
                Return Me.CtlPrintButtons1
        End Select
    End Function

    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.ReadLastSettingValues
        Dim oCtlDateRange As CtlDateRange
        Dim oGrid As NetGrid

        If m_MonthKeyList Is Nothing Then
            ' Loads the 12 history months only on the first call. Later calls add the cached list
            ' to the date-range control again.
            m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        End If


        oCtlDateRange = GetCtlDataRange(nTabIndex)

        If oCtlDateRange IsNot Nothing Then
            oCtlDateRange.AddMonths(m_MonthKeyList)
            oCtlDateRange.CurMonthKey = g_App.ObjectManager.GetCurMonthKey()
        End If

        If m_GroupByComboItems Is Nothing Then
            m_GroupByComboItems = CCalcBobiEnquiry.GroupByComboBoxItems
        End If

        oGrid = GetNetGrid(nTabIndex)

        ' Despite the method's name, tab 0's defaults come from the current period in
        ' g_App.CurPerio, not from saved settings. The start and end dates pass through the
        ' enquiry start- and end-date formatters.
        Select Case nTabIndex
            Case 0
                oGrid.ColumnFooters.Visible = True
                txtOrderDateFrom1.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateTo1.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
                m_GroupByComboItems.FillComboBox(Me.txtGroupBy1, False)

            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Has no body, so nothing is saved between sessions.
    ''' </summary>
    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.SaveSettingValues

    End Sub

    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.ShowPreviewForm
    End Sub

    ''' <summary>
    ''' Builds an OrderDate BETWEEN clause for tab 0 and returns an empty string for other tabs. As
    ''' a side effect it copies the group-by combo's selected key into the current enquiry's
    ''' GroupByOption.
    ''' </summary>
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements VIPCardLibrary.IFormEnquiryReport.GetUserFilterWhere
        Dim sUserFilterWhere As String = ""
        Dim nOrderBy As Integer
        Dim nSearchFieldIdx As Integer
        Dim nKeyWordByIdx As Integer
        Dim oDateFrom As lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbnDataAccess.CtlTextEditor = Nothing
        Dim oCalcBobiEnquiry As CCalcBobiEnquiry
        Dim oEnquiry As lbDataAccessHelper.lbnDataAccess.IEnquiry

        nOrderBy = 0
        nSearchFieldIdx = 0
        nKeyWordByIdx = 0

        GetDateFromToCtls(nTabIndex, oDateFrom, oDateTo)

        Select Case nTabIndex
            Case 0
                ' The editor values are normalised by GetEnquiryStartDate and GetEnquiryEndDate
                ' and passed through g_App.DB.AddC before being joined into the SQL text.
                sUserFilterWhere = "(a.OrderDate between " & g_App.DB.AddC(CFormat.GetEnquiryStartDate(txtOrderDateFrom1.EditorValue)) _
                    & " and  " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(txtOrderDateTo1.EditorValue)) & ")"
            Case Else
        End Select

        oEnquiry = GetEnquiry(nTabIndex)
        ' The cast leaves Nothing when no enquiry exists yet, as before the first ExecEnquiry, and
        ' the group-by step is then skipped.
        oCalcBobiEnquiry = oEnquiry
        If oCalcBobiEnquiry IsNot Nothing Then
            oCalcBobiEnquiry.GroupByOption = m_GroupByComboItems.GetKey(txtGroupBy1.EditorValue)
        End If

        Return sUserFilterWhere
    End Function

    Public Function GetCurTabIndex() As Integer Implements VIPCardLibrary.IFormEnquiryReport.GetCurTabIndex
        Return TabControl1.SelectedIndex
    End Function


    ''' <summary>
    ''' Maps a field name to the header text that pFormatGrdHeader shows for that column.
    ''' </summary>
    Private m_BobiFormatTbl As CBobiFormatTbl
    ''' <summary>
    ''' Holds the enquiry most recently built by ExecEnquiry. GetEnquiry returns it for every tab
    ''' index.
    ''' </summary>
    Private m_Enquiry As TEnquiryBase

    Public Function GetEnquiry(ByVal nTabIndex As Integer) As lbnDataAccess.IEnquiry Implements VIPCardLibrary.IFormEnquiryReport.GetEnquiry
        Return m_Enquiry
    End Function

    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.AfterFillGrid
    End Sub

    ''' <summary>
    ''' Builds the tables the tabs enquire on, hooks the tab controls' events, then queries the
    ''' first tab (as frmPurchReport does); m_BeginUpdating holds off events meanwhile.
    ''' </summary>
    Public Sub OnMyFormLoad()
        ' m_BeginUpdating stays True while the table is created and the handlers are attached.
        m_BeginUpdating = True
        ' The table is created before SafeAddHandlers so that SafeRemoveHandlers, which checks
        ' this field, detaches the handlers on close.
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
        SafeAddHandlers()
        m_BeginUpdating = False
        ' Queries the first tab while still inside the database task that the Load handler opened.
        ExecEnquiry(0)
    End Sub

End Class
