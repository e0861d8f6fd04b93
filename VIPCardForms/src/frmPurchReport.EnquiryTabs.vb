' A docked purchase report form with four tab pages, indexed 0 to 3. Each page has its own grid,
' data navigator, date range control, filter editors and print buttons, and the GetXxx lookups
' find them by tab index. The first time a tab is selected, ExecEnquiry fills that page's filter
' controls, rebuilds the shared purchase order header table and attaches an enquiry to the page's
' navigator. From then on, navigator page events refill the grid through OnFillGrid, and cell
' formatting turns stored integer codes into display text. Button clicks re-run the query, export
' to Excel or open a print preview, and each database action is wrapped in a paired
' BeginTask/EndTask.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon

Imports VIPCardLibrary
Imports VIPCardLibrary.Purchase
Imports VIPCardLibrary.Sys

Partial Public Class frmPurchReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements VIPCardLibrary.IFormEnquiryReport

#Region "Common header"
    Private Sub LoadTabPageContent(ByVal sTabPageName As String)
        ' m_PurchOrderHeaderTbl is only created by ExecEnquiry, so this does nothing until a tab
        ' has been loaded.
        If m_PurchOrderHeaderTbl Is Nothing Then
            Exit Sub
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

            Case Else

        End Select

    End Sub

#End Region

#Region " Enquiry operation "
    Private m_BeginUpdating As Boolean = False
#End Region


#Region "Window form event"
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.BackColor = Value
        End Set
    End Property

    Private Sub frmPurchReport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SafeRemoveHandlers()
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmPurchReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Global shortcut key
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmPurchReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EndTask sits in Finally so every BeginTask gets its matching EndTask, even when loading
        ' throws. On failure the form's controls are disabled and the error is shown, so the user
        ' cannot work with a half-loaded form.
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
    ''' Replaces the grid contents with one page of enquiry rows and tries to keep the user's
    ''' current cell. Start and end row numbers arrive as Long and are narrowed with CInt, which
    ''' throws OverflowException above Integer.MaxValue. Example: the cursor is on row 5, column 3,
    ''' and the new page holds only 4 rows. Row 5 is invalid and column 3 is valid, so only the
    ''' column is restored.
    ''' </summary>
    Protected Sub OnFillGrid(ByVal oCtlDataNav As CtlDataNavigate, ByVal grd As NetGrid, _
                             ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nRowIdx As Integer
        Dim nColIdx As Integer

        With grd
            nRowIdx = .CurrentRowIndex
            nColIdx = .CurrentColumnIndex
            ' A row index of 0 or less means no usable current row. In that case the position is
            ' read from the application's GlobalValue store under the key "<grid name>.NetGrid",
            ' and CInt requires that value to be numeric.
            If nRowIdx <= 0 Then
                nRowIdx = CInt(g_App.AppService.GlobalValue(.Name & ".NetGrid"))
            End If
            ' BeginUpdate and EndUpdate bracket Clear and the refill, so the grid is not redrawn
            ' for every intermediate change.
            .BeginUpdate()
            .Clear()
            'Fill the enquiry content into control grid
            oCtlDataNav.GetCurEnquiry.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))

            If .RowIsValid(nRowIdx) AndAlso .ColumnIsValid(nColIdx) Then
                .CurrentCell = .Cells(nRowIdx, nColIdx)
            Else
                If .RowIsValid(nRowIdx) Then
                    .CurrentRowIndex = nRowIdx
                ElseIf .ColumnIsValid(nColIdx) Then
                    .CurrentColumnIndex = nColIdx
                End If
            End If
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' The navigator asks how many rows one page should hold, and the answer comes from the grid's
    ''' visible row count. The grid is found through the navigator's Tag, so that Tag must hold this
    ''' tab's NetGrid; any other object makes CType throw.
    ''' </summary>
    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs)
        Dim oCtlDataNav As CtlDataNavigate = CType(sender, CtlDataNavigate)
        Dim grd As NetGrid = CType(oCtlDataNav.Tag, NetGrid)

        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    ''' <summary>
    ''' Runs when the navigator moves to a page. It refills the grid for the requested row range
    ''' first, then passes the current tab index to AfterFillGrid so post-fill work sees the new
    ''' rows.
    ''' </summary>
    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs)
        Dim oCtlDataNav As CtlDataNavigate = CType(sender, CtlDataNavigate)
        Dim grd As NetGrid = CType(oCtlDataNav.Tag, NetGrid)

        OnFillGrid(oCtlDataNav, grd, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        AfterFillGrid(GetCurTabIndex)
    End Sub

    ''' <summary>
    ''' Replaces a raw integer cell value with its display text. A system-wide fill list keyed by
    ''' column name takes precedence. Otherwise the shared header table's field of the same name is
    ''' used, but only if it has combo box items. Columns matched by neither keep their raw value.
    ''' CInt(e.Value) throws if the cell value is not numeric.
    ''' </summary>
    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)

        ' Before any tab has been loaded there is no table to look fields up in, so values are
        ' shown unchanged.
        If m_PurchOrderHeaderTbl Is Nothing Then
            Return
        End If

        Dim oDict As TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
        If Not oDict Is Nothing Then
            e.Value = oDict.GetValue(CInt(e.Value))
        Else
            Dim oField As TField = Nothing
            If m_PurchOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                If oField.HasComboBoxFillItems Then
                    e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If

    End Sub

#End Region

#Region " IFormEnquiryReport implements"

    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs)
    End Sub

    Private Sub OnGrd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As lbnCommon.PositionPreviewKeyDownArgs)
    End Sub

    ''' <summary>
    ''' Switching tabs loads that tab's enquiry inside a database task. ExecEnquiry returns straight
    ''' away for tabs that were loaded before, so returning to a tab keeps its results.
    ''' </summary>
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

    ''' <summary>
    ''' Only tabs 2 and 3 have a group-by editor, and every other tab gets 0. An empty editor means
    ''' None. Otherwise the displayed text is looked up in m_GroupByComboItems to get its key. Both
    ''' tabs use that one list, built from CPurchToalEnquiry, so the key for tab 3 is cast to the
    ''' monthly enquiry's enum by its number. The result is returned as Integer and callers cast it
    ''' back to the matching enum.
    ''' </summary>
    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
        Select Case nTabIndex
            Case 2
                Dim lbeGroupByOption As CPurchToalEnquiry.lbeGroupByOption = CPurchToalEnquiry.lbeGroupByOption.None
                If Not txtGroupBy2.ValueIsEmpty Then
                    lbeGroupByOption = m_GroupByComboItems.GetKey(CStr(txtGroupBy2.EditorValue))
                End If
                Return lbeGroupByOption
            Case 3
                Dim lbeGroupByOption As CPurchTotalByMonthEnquiry.lbeGroupByOption = CPurchTotalByMonthEnquiry.lbeGroupByOption.None
                If Not txtGroupBy3.ValueIsEmpty Then
                    lbeGroupByOption = m_GroupByComboItems.GetKey(CStr(txtGroupBy3.EditorValue))
                End If
                Return lbeGroupByOption
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Builds and attaches the enquiry for one tab, at most once. It returns False when the tab
    ''' page's Tag already says "1" (loaded), and True after a new enquiry has been attached.
    ''' </summary>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        If GetTabPage(nTabIndex).Tag = "1" Then
            Return False
        End If

        ' This must run before the enquiry is built, because GetGroupByOption reads the group-by
        ' combos that this call fills.
        ReadLastSettingValues(nTabIndex)
        ' Tab 0 queries purchase adjustments and every other index queries orders. The shared
        ' m_PurchOrderHeaderTbl is replaced on each load, so cell formatting for all grids uses
        ' the table of the tab loaded most recently.
        Select Case nTabIndex
            Case 0
                m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, Enums.lbePurchOrderType.PurchAdjustment, False)
            Case 1
                m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, Enums.lbePurchOrderType.Order, False)
            Case 2
                m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, Enums.lbePurchOrderType.Order, False)
            Case 3
                m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, Enums.lbePurchOrderType.Order, False)
            Case Else
                m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, Enums.lbePurchOrderType.Order, False)
        End Select

        Dim grd As NetGrid = CType(GetNetGrid(nTabIndex), NetGrid)
        ' The grid is initialised before the enquiry is attached, so the navigator's first fill
        ' goes into a freshly set-up grid.
        CGridFormat.InitNetGrid(grd)

        Dim oCtlDataNav As CtlDataNavigate = CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
        Dim oEnquiry As TEnquiryBase = Nothing
        ' Tab 2 gets a grouped totals enquiry and tab 3 a totals-by-month enquiry. Every other
        ' index gets a flow enquiry that is given the tab index itself.
        Select Case nTabIndex
            Case 2
                oEnquiry = New CPurchToalEnquiry(m_PurchOrderHeaderTbl, CType(GetGroupByOption(nTabIndex), CPurchToalEnquiry.lbeGroupByOption))
            Case 3
                oEnquiry = New CPurchTotalByMonthEnquiry(m_PurchOrderHeaderTbl, CType(GetGroupByOption(nTabIndex), CPurchTotalByMonthEnquiry.lbeGroupByOption))
            Case Else
                oEnquiry = New CPurchFlowEnquiry(m_PurchOrderHeaderTbl, nTabIndex)
        End Select

        If Not oEnquiry Is Nothing Then
            ' The user filter is set before AttachEnquiry, so the first fetch already honours the
            ' filter controls.
            oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
            oCtlDataNav.AttachEnquiry(oEnquiry, VIPCardLibrary.Enums.lbeCheckOpenMode.CheckOpen)
        End If
        ' Marks the page as loaded. This is the flag checked at the top of this function.
        GetTabPage(nTabIndex).Tag = "1"

        Return True
    End Function
#End Region

    ''' <summary>
    ''' Handles the tab's print button bar. Button 1 re-runs the query, button 2 exports the grid to
    ''' Excel and button 3 opens a print preview. All of this runs inside one database task on the
    ''' current tab.
    ''' </summary>
    Private Sub OnClickButton(ByVal sender As Object, ByVal nButtonIndex As Integer)
        Dim nTabIndex As Integer = GetCurTabIndex()
        Try
            g_App.DB.BeginTask()
            Select Case nButtonIndex
                Case 1  'Query button clicked
                    Dim oCtlNavigate As CtlDataNavigate = CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
                    ' The cast relies on ExecEnquiry having already attached an enquiry to this
                    ' tab's navigator.
                    Dim oEnquiry As TEnquiryBase = CType(oCtlNavigate.GetCurEnquiry, TEnquiryBase)
                    oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
                    oEnquiry.NewEnquiry()

                    ' The group-by option is copied into the enquiry before RefreshEnquiry, so the
                    ' refresh groups by the value currently in the combo. The casts match the
                    ' enquiry types that ExecEnquiry creates for tabs 2 and 3.
                    Select Case nTabIndex
                        Case 2
                            Dim oTotalEnq As CPurchToalEnquiry = CType(oEnquiry, CPurchToalEnquiry)
                            oTotalEnq.GroupByOption = CType(GetGroupByOption(nTabIndex), CPurchToalEnquiry.lbeGroupByOption)
                        Case 3
                            Dim oTotalEnq As CPurchTotalByMonthEnquiry = CType(oEnquiry, CPurchTotalByMonthEnquiry)
                            oTotalEnq.GroupByOption = CType(GetGroupByOption(nTabIndex), CPurchTotalByMonthEnquiry.lbeGroupByOption)
                    End Select

                    If Not oCtlNavigate Is Nothing Then
                        oCtlNavigate.RefreshEnquiry()
                    End If

                Case 2
                    Dim grd As NetGrid = CType(GetNetGrid(nTabIndex), NetGrid)
                    If Not grd Is Nothing Then
                        g_App.GridOP.ExportGridToExcel(grd, True)
                    End If
                Case 3  'Print preview
                    ShowPreviewForm(nTabIndex)
                Case Else
            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Applies a preset recent-date range to the current tab's date editors. For any preset other
    ''' than All, the To date becomes the enquiry end of today and the From date the enquiry start
    ''' of the date returned by e.CalcRecentDate(now).
    ''' </summary>
    Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As CDateRangeSelectedArgs)
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        Me.GetDateFromToCtls(GetCurTabIndex, oDateFrom, oDateTo)
        If Not oDateFrom Is Nothing Then
            If e.DateRangeIndex <> lbeRecentDateRange.All Then
                Dim dtNow As Date = Now
                'Set the values before the dateFrom/dateTo enable status, or when values of 
                'dateTo/dateFrom are modified, will enabled them due to the OnEditValueChanged 
                'event of the ctldataRange control(CtlDateRange1_OnEditValueChanged), so values 
                'set here did not work. (Set after the enable status can solve the previous bug)
                oDateTo.EditorValue = CFormat.GetEnquiryEndDate(dtNow)
                oDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dtNow))
            End If

            ' The editors stay editable only for All, because a preset range defines both dates
            ' itself.
            Dim bEnabled As Boolean = CBool(IIf(e.DateRangeIndex = lbeRecentDateRange.All, True, False))
            oDateFrom.Enabled = bEnabled
            oDateTo.Enabled = bEnabled
        End If
    End Sub

    ''' <summary>
    ''' Fills the date editors with the first and last day of the chosen period from CPerioTbl, then
    ''' locks them so the month range is not edited by hand.
    ''' </summary>
    Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateFrom As CtlTextEditor = Nothing
        Dim oDateTo As CtlTextEditor = Nothing
        Me.GetDateFromToCtls(GetCurTabIndex, oDateFrom, oDateTo)
        If Not oDateFrom Is Nothing Then
            oDateFrom.EditorValue = CPerioTbl.gMonthStart(nYearID, nMonthID)
            oDateTo.EditorValue = CPerioTbl.gMonthEnd(nYearID, nMonthID)

            oDateFrom.Enabled = False
            oDateTo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Maps a tab index to its pair of date editors. Any other index sets both to Nothing, which is
    ''' why callers test oDateFrom before using them.
    ''' </summary>
    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, ByRef oDateFrom As CtlTextEditor, ByRef oDateTo As CtlTextEditor)
        Select Case nTabIndex
            Case 0
                oDateFrom = Me.txtOrderDateFrom
                oDateTo = Me.txtOrderDateTo
            Case 1
                oDateFrom = Me.txtOrderDateFrom1
                oDateTo = Me.txtOrderDateTo1
            Case 2
                oDateFrom = Me.txtOrderDateFrom2
                oDateTo = Me.txtOrderDateTo2
            Case 3
                oDateFrom = Me.txtOrderDateFrom3
                oDateTo = Me.txtOrderDateTo3
            Case Else
                oDateFrom = Nothing
                oDateTo = Nothing
        End Select
    End Sub

#Region " IFormEnquiryReport implements"


    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements VIPCardLibrary.IFormEnquiryReport.ExportToExcel

    End Function

    ''' <summary>
    ''' This lookup, like the navigator, grid, tab page and print button lookups below, falls back
    ''' to tab 0's control for any index outside 0 to 3. A wrong index therefore silently acts on
    ''' the first tab instead of failing.
    ''' </summary>
    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlDataRange
        Select Case nTabIndex
            Case 0
                Return CtlDateRange0
            Case 1
                Return CtlDateRange1
            Case 2
                Return CtlDateRange2
            Case 3
                Return CtlDateRange3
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
            Case 2
                Return CtlDataNavigate2
            Case 3
                Return CtlDataNavigate3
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
            Case 2
                Return grd2
            Case 3
                Return grd3
            Case Else
                Return grd0
        End Select
    End Function

    ''' <summary>
    ''' The returned page's Tag is the loaded flag that ExecEnquiry reads and sets.
    ''' </summary>
    Public Function GetTabPage(ByVal nTabIndex As Integer) As System.Windows.Forms.TabPage Implements VIPCardLibrary.IFormEnquiryReport.GetTabPage
        Select Case nTabIndex
            Case 0
                Return TabPage0
            Case 1
                Return TabPage1
            Case 2
                Return TabPage2
            Case 3
                Return TabPage3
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
            Case 2
                Return CtlPrintButtons2
            Case 3
                Return CtlPrintButtons3
            Case Else
                Return CtlPrintButtons0
        End Select
    End Function

    ''' <summary>
    ''' Lists that do not depend on the tab are built once and kept in fields: shops, vendors,
    ''' quantity operators, history months and group-by items. They are reused by every tab. The
    ''' tab-specific part then resets that tab's dates and fills its combos.
    ''' </summary>
    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.ReadLastSettingValues
        If m_ShopComboBoxItems Is Nothing Then
            m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
        End If
        If m_VendorComboItems Is Nothing Then
            Dim oVendorTbl As New CVendorTbl(g_App, Enums.lbeVendorType.Purchase, True)
            m_VendorComboItems = oVendorTbl.VerdorComboBoxFillItems(True)
        End If

        If m_PurchQtyComboItems Is Nothing Then
            ' The quantity comparison operators use keys 0, 1 and 2 for ">=", "<=" and "=", kept
            ' sorted by key.
            m_PurchQtyComboItems = New TIntKeyValueList(TIntKeyValueList.SortByMode.ByKey, False)
            m_PurchQtyComboItems.Add(0, ">=", "")
            m_PurchQtyComboItems.Add(1, "<=", "")
            m_PurchQtyComboItems.Add(2, "=", "")
        End If

        If m_MonthKeyList Is Nothing Then
            ' Twelve history months are fetched once. Each tab's date range control gets them
            ' added, and the current month is selected.
            m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        End If
        Dim oCtlDateRange As CtlDateRange = CType(Me.GetCtlDataRange(nTabIndex), CtlDateRange)
        If Not oCtlDateRange Is Nothing Then
            oCtlDateRange.AddMonths(m_MonthKeyList)
            oCtlDateRange.CurMonthKey = g_App.ObjectManager.GetCurMonthKey
        End If

        If m_GroupByComboItems Is Nothing Then
            m_GroupByComboItems = CPurchToalEnquiry.GroupByComboBoxItems
        End If

        Dim grd As NetGrid = CType(GetNetGrid(nTabIndex), NetGrid)
        ' Each tab's date editors start at the current period's start and end. ExecEnquiry calls
        ' this only while the tab has not been loaded, so these defaults are not reapplied on
        ' later visits.
        Select Case nTabIndex
            Case 0
                grd.ColumnFooters.Visible = True
                txtOrderDateFrom.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateTo.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
                m_ShopComboBoxItems.FillComboBox(txtAdjustInShopID, True)
                m_ShopComboBoxItems.FillComboBox(txtAdjustOutShopID, True)
                m_PurchQtyComboItems.FillComboBox(txtQtyOrderedOP, False)
            Case 1
                grd.ColumnFooters.Visible = True
                txtOrderDateFrom1.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateTo1.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
                m_ShopComboBoxItems.FillComboBox(txtShopID1, True)
                m_VendorComboItems.FillComboBox(txtVendorID1, False)
                m_PurchQtyComboItems.FillComboBox(txtQtyOrderedOP1, False)
            Case 2
                grd.ColumnFooters.Visible = True
                txtOrderDateFrom2.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateTo2.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
                m_ShopComboBoxItems.FillComboBox(txtShopID2, True)
                m_VendorComboItems.FillComboBox(txtVendorID2, False)
                m_GroupByComboItems.FillComboBox(txtGroupBy2, False)
            Case 3
                grd.ColumnFooters.Visible = True
                txtOrderDateFrom3.EditorValue = CFormat.GetEnquiryStartDate(g_App.CurPerio.PeriodStart)
                txtOrderDateTo3.EditorValue = CFormat.GetEnquiryEndDate(g_App.CurPerio.PeriodEnd)
                m_ShopComboBoxItems.FillComboBox(txtShopID3, True)
                m_VendorComboItems.FillComboBox(txtVendorID3, False)
                m_GroupByComboItems.FillComboBox(txtGroupBy3, False)
        End Select
    End Sub

    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.SaveSettingValues

    End Sub

    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.ShowPreviewForm
        ' Preview is delegated to RptGridPrint together with the form and tab index, so the report
        ' printer works out which tab's grid to print.
        Printing.RptGridPrint.ShowPreview(Me, nTabIndex)
    End Sub
#End Region

End Class
