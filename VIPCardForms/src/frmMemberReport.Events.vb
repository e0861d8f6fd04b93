' Runs a multi-tab member report. Each tab has a grid, a data navigator, print buttons and an
' optional date range. On load the form builds the sales-order and member tables, attaches one set
' of handlers to every tab's controls, and queries tab 0. After that, the navigator drives paging:
' it asks the grid for its page size, then fills the grid through OnFillGrid. Most database work
' is wrapped in g_App.DB.BeginTask/EndTask. The non-Nothing m_SalesOrderHeaderTbl marks that setup
' has finished: cell formatting and handler removal depend on it.
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.Sales.Order

Partial Public Class frmMemberReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IFormEnquiryReport

    ''' <summary>
    ''' Creates the table on the first call and caches it in m_SalesTotalFormatTbl, so every later
    ''' call returns that same instance.
    ''' </summary>
    Public Function GetSalesTotalFormatTbl() As CSalesTotalFormatTbl
        If m_SalesTotalFormatTbl Is Nothing Then
            m_SalesTotalFormatTbl = New CSalesTotalFormatTbl(g_App)
        End If
        Return m_SalesTotalFormatTbl
    End Function


    ''' <summary>
    ''' Runs once, from OnMyFormLoad. AddHandler does not skip duplicates, so a second call would
    ''' make each event fire twice.
    ''' </summary>
    Private Sub SafeAddHandlers()
        For i As Integer = 0 To Me.TabControl1.TabCount - 1
            Dim grd As NetGrid = GetNetGrid(i)

            Dim tp As TabPage = GetTabPage(i)
            Dim p As CtlDataNavigate = GetCtlDataNavigate(i)
            Dim pp As CtlPrintButtons = GetCtlPrintButtons(i)
            Dim dr As CtlDateRange = GetCtlDataRange(i)

            ' The grid is stored in the navigator's Tag so that the navigator handlers can find
            ' their grid from the sender alone.
            p.Tag = grd
            AddHandler p.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
            AddHandler p.EnquiryPageEvent, AddressOf OnEnquiryPageEvent


            AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            AddHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            AddHandler grd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown

            AddHandler pp.ClickButton, AddressOf OnClickButton
            ' Some tabs have no date-range control, so its handlers are attached only where it
            ' exists.
            If dr IsNot Nothing Then
                AddHandler dr.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                AddHandler dr.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors SafeAddHandlers. The m_SalesOrderHeaderTbl guard skips removal when load failed
    ''' before the tables were built.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        If m_SalesOrderHeaderTbl IsNot Nothing Then
            For i As Integer = 0 To Me.TabControl1.TabCount - 1
                Dim grd As NetGrid = GetNetGrid(i)

                Dim tp As TabPage = GetTabPage(i)
                Dim p As CtlDataNavigate = GetCtlDataNavigate(i)
                Dim pp As CtlPrintButtons = GetCtlPrintButtons(i)
                Dim dr As CtlDateRange = GetCtlDataRange(i)

                p.Tag = grd
                RemoveHandler p.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                RemoveHandler p.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
                RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
                RemoveHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                RemoveHandler grd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown

                RemoveHandler pp.ClickButton, AddressOf OnClickButton
                If dr IsNot Nothing Then
                    RemoveHandler dr.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                    RemoveHandler dr.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
                End If
            Next
            ' Clearing the table makes any later call a no-op. It also makes OnGrd_CellFormatting
            ' stop translating values.
            m_SalesOrderHeaderTbl = Nothing
        End If
    End Sub
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
    End Sub
    Private Sub LoadTabPageContent(ByVal sTabPageName As String)
        If m_SalesOrderHeaderTbl Is Nothing Then Exit Sub
        Select Case sTabPageName
            Case "tpMemberInfo"
            Case "tpExpand", _
                 "tpScoreHistory", _
                  "tpStoreValueHistory", _
                    "tpSysScoreHistory", _
                       "tpCountConsumeHis", _
                        "tpServicePlan", _
                           "tpPhoneHistory", _
                               "tpEPaper"

            Case Else

        End Select
    End Sub

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Detaches every tab's handlers when the form closes.
    ''' </summary>
    Private Sub frmMemberReport_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SafeRemoveHandlers()
    End Sub
    ''' <summary>
    ''' Resets the state fields before InitializeComponent creates the controls, so setup starts
    ''' from a known state.
    ''' </summary>
    Public Sub New()

        Me.m_SalesOrderHeaderTbl = Nothing
        Me.m_BeginUpdating = False
        Me.m_MonthKeyList = Nothing

        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()
    End Sub

    Private Sub frmMemberReport_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Any load error disables the form's controls and shows the message. The Finally block ends
    ''' the task even on failure.
    ''' </summary>
    Private Sub frmMemberReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            g_App.DB.BeginTask()
            Me.OnMyFormLoad()
        Catch ex As Exception
            Call TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Remembers the current cell and clears the grid. It then fills rows nEnquiryStartRowNbr
    ''' through nEnquiryEndRowNbr from the navigator's current enquiry and restores as much of the
    ''' old position as the new rows allow. For example, if the cursor was at row 5, column 2 and
    ''' the new page has 3 rows, only column 2 is restored.
    ''' </summary>
    Protected Sub OnFillGrid(ByVal oCtlDataNav As CtlDataNavigate, ByVal grd As NetGrid, _
        ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim i As Integer
        Dim j As Integer
        With grd
            i = .CurrentRowIndex
            j = .CurrentColumnIndex

            If i <= 0 Then
                ' When no row is selected, a row index saved globally under the grid's name plus
                ' ".NetGrid" is used instead.
                i = g_App.AppService.GlobalValue(grd.Name + ".NetGrid")
            End If
            ' BeginUpdate and EndUpdate bracket the refill, so the grid redraws once at the end.
            .BeginUpdate()
            .Clear()

            oCtlDataNav.GetCurEnquiry().FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            '======================================
            If .RowIsValid(i) AndAlso .ColumnIsValid(j) Then
                .CurrentCell = .Cells(i, j)
            Else
                If .RowIsValid(i) Then
                    .CurrentRowIndex = i
                ElseIf .ColumnIsValid(j) Then
                    .CurrentColumnIndex = j
                End If
            End If
            .EndUpdate(True)
        End With

    End Sub

    ''' <summary>
    ''' The navigator sizes its pages from the grid's visible row count, reached through the Tag set
    ''' in SafeAddHandlers.
    ''' </summary>
    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As System.Object, ByVal e As CEnquiryRowsPerPageArgs)
        Dim o As CtlDataNavigate = sender
        Dim grd As NetGrid = o.Tag
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub OnEnquiryPageEvent(ByVal sender As System.Object, ByVal e As CEnquiryPageArgs)
        Dim o As CtlDataNavigate = sender
        Dim grd As NetGrid = o.Tag

        Call OnFillGrid(o, grd, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        ' AfterFillGrid receives the selected tab's index, not an index derived from the sender.
        AfterFillGrid(GetCurTabIndex)
    End Sub
    ''' <summary>
    ''' Replaces a code with its display text. It first tries the system fill list for the column
    ''' name, then the combo fill items of a same-named field in the sales-order header table. The
    ''' first match wins; otherwise the value is left unchanged.
    ''' </summary>
    Private Sub OnGrd_CellFormatting(ByVal sender As System.Object, ByVal e As NetGridCellFormattingArgs)
        If m_SalesOrderHeaderTbl Is Nothing Then Exit Sub
        Dim lst As TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
        If lst IsNot Nothing Then
            e.Value = lst.GetValue(e.Value)
            Exit Sub
        End If

        Dim fld As lbDataAccessHelper.lbnDataAccess.TField = Nothing

        If m_SalesOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, fld) Then
            If fld.HasComboBoxFillItems Then
                e.Value = fld.ComboBoxFillItems.GetValue(e.Value)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Acts only on valid rows of grids that have an OrderID column. It copies the whole grid row
    ''' into a fresh header record and opens it modally in frmNormalOrderDetail.
    ''' </summary>
    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs)
        Dim grd As NetGrid = sender
        If Not grd.RowIsValid(e.RowIndex) Then Exit Sub
        If Not grd.Columns.Contains("OrderID") Then Exit Sub

        Dim r As ExportedRow = grd.Rows(e.RowIndex)
        Dim rec As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)

        rec.GetValuesFromGridRow(r, True)

        Dim f As New frmNormalOrderDetail(rec, frmNormalOrderDetail.enmViewMode.HidenMention)
        f.ShowDialog()
    End Sub
    ''' <summary>
    ''' Enter takes a different path than double-click. Only OrderID is copied, the record becomes
    ''' the table's CurRecord, and the detail form opens only if GetDetail succeeds.
    ''' </summary>
    Private Sub OnGrd_CellPreviewKeyDown(ByVal sender As System.Object, ByVal e As PositionPreviewKeyDownArgs)
        If e.KeyData = Keys.Enter Then
            Dim grd As NetGrid = CType(sender, NetGrid)

            If grd.RowIsValid(e.RowIndex) AndAlso grd.Columns.Contains("OrderID") Then
                Dim rec As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)

                rec.OrderID = grd.Rows(e.RowIndex)("OrderID").Value
                m_SalesOrderHeaderTbl.CurRecord = rec
                If Not rec.GetDetail Then
                    Exit Sub
                End If
                Dim f As New frmSalesOrderDetail(rec)
                f.ShowDialog(Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs re-runs that tab's enquiry inside a database task. Errors are shown in a
    ''' message box, not rethrown.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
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
    ''' Only tabs 0 and 1 have group-by editors. An empty editor gives option 0. Otherwise the tab's
    ''' combo list maps the editor's value to its enum key, which is returned as an Integer.
    ''' </summary>
    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
        Select Case nTabIndex
            Case 0
                Dim e As CMemberTotalEnquiry.lbeGroupByOption = 0
                If Not Me.txtGroupBy.ValueIsEmpty Then
                    e = m_GroupByComboItems.GetKey(Me.txtGroupBy.EditorValue)
                End If
                Return e
            Case 1
                Dim e1 As CMemberTotalByMonthEnquiry.lbeGroupByOption = 0
                If Not Me.txtGroupBy1.ValueIsEmpty Then
                    e1 = m_GroupByMonthComboItems.GetKey(Me.txtGroupBy1.EditorValue)
                End If
                Return e1
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Button 1 runs the enquiry, 2 exports the current tab's grid to Excel and 3 shows a print
    ''' preview. Other indexes do nothing.
    ''' </summary>
    Private Sub OnClickButton(ByVal sender As Object, ByVal nButtonIndex As Integer)
        Dim nTabIndex As Integer = GetCurTabIndex()
        Try
            g_App.DB.BeginTask()
            Select Case nButtonIndex
                Case 1  'Enquiry
                    Dim p As CtlDataNavigate = GetCtlDataNavigate(nTabIndex)

                    Dim oEnquiry As TTableBase = p.GetCurEnquiry

                    ' The filter and group-by option are set after NewEnquiry and before
                    ' RefreshEnquiry, so the refresh uses them.
                    oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
                    oEnquiry.NewEnquiry()

                    Select Case nTabIndex
                        Case 0
                            ' The shared enquiry is cast to the type that tab uses, so its
                            ' GroupByOption can be set.
                            Dim oMemberTotalEnquiry As CMemberTotalEnquiry = oEnquiry
                            oMemberTotalEnquiry.GroupByOption = GetGroupByOption(nTabIndex)
                        Case 1
                            Dim oMemberTotalByMonthEnquiry As CMemberTotalByMonthEnquiry = oEnquiry
                            oMemberTotalByMonthEnquiry.GroupByOption = GetGroupByOption(nTabIndex)
                    End Select


                    If p IsNot Nothing Then
                        p.RefreshEnquiry()
                    End If
                Case 2
                    Dim grd As NetGrid = GetNetGrid(nTabIndex)
                    If grd IsNot Nothing Then
                        g_App.GridOP.ExportGridToExcel(grd, True)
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
    ''' Range index 0 means manual entry: the date editors stay editable. Any other index sets the
    ''' To date from now and the From date from e.CalcRecentDate(now), then locks both editors. Tabs
    ''' without date editors are left alone.
    ''' </summary>
    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As CDateRangeSelectedArgs)
        Dim txtFromDate As CtlTextEditor = Nothing
        Dim txtToDate As CtlTextEditor = Nothing

        GetDateFromToCtls(GetCurTabIndex(), txtFromDate, txtToDate)

        If txtFromDate IsNot Nothing Then
            If e.DateRangeIndex <> 0 Then
                Dim dtNow As Date = Now
                txtToDate.EditorValue = CFormat.GetEnquiryEndDate(dtNow)
                txtFromDate.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dtNow))
            End If

            Dim bAllowSelect As Boolean = IIf(e.DateRangeIndex = 0, True, False)
            txtFromDate.Enabled = bAllowSelect
            txtToDate.Enabled = bAllowSelect
        End If
    End Sub

    ''' <summary>
    ''' Builds the tables the tabs enquire on, hooks the tab controls' events, then queries the
    ''' first tab (as frmPurchReport does); m_BeginUpdating holds off events meanwhile.
    ''' </summary>
    Public Sub OnMyFormLoad()
        ' m_BeginUpdating stays True while the tables and handlers are being set up.
        m_BeginUpdating = True
        m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App)
        m_MemberTbl = New VIPCardLibrary.Sales.CMemberTbl(g_App, True, False)
        SafeAddHandlers()
        m_BeginUpdating = False
        ' Tab 0 is queried only after the handlers are attached, so its navigator's page events
        ' can fill the grid.
        ExecEnquiry(0)
    End Sub

    ''' <summary>As the report forms' other number boxes: empty passes, a non-number is refused, cleared and cancelled.</summary>
    Private Sub txtStoredAmount8_EditorValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStoredAmount8.EditorValidating
        ' Len returns 0 for an empty or Nothing value, so a blank box passes the check.
        If Len(Me.txtStoredAmount8.EditorValue) > 0 AndAlso Not IsNumeric(Me.txtStoredAmount8.EditorValue) Then
            MsgBox("必须输入数字！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Me.txtStoredAmount8.EditorValue = ""
            e.Cancel = True
        End If
    End Sub

End Class
