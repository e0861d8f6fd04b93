' Shows a two-tab warning window: tab 0 lists members whose birthdays fall within a chosen number
' of days, and tab 1 lists product warnings filtered by shop. Each tab pairs a CtlDataNavigate
' pager with a NetGrid. The pager's Tag holds its grid so that shared handlers can answer its
' rows-per-page request and refill the grid on each page event, after which AfterFillGrid styles
' it. ExecEnquiry attaches a tab's enquiry once and marks the TabPage Tag with "1"; later combo
' changes rebuild the filter on the attached enquiry and refresh it. Loading runs inside a DB
' task, and closing removes the handlers that loading added.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon

Imports VIPCardLibrary
Imports VIPCardLibrary.DataCommon
Imports VIPCardLibrary.DataCommon.lbeUserCardTypeID
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Sys.Msg
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sales.CMemberTbl
Imports VIPCardLibrary.CGridFormat
Imports VIPCardLibrary.CEnumFormat
Imports System.Runtime.InteropServices

Public Class frmWarning
    Implements VIPCardLibrary.IFormEnquiryReport
    Public Const C_FuncKey As String = "memBirthdayNotify"
    Public Const C_FuncOperation As String = "mnuOperation"

    Private m_BeginUpdating As Boolean
    ''' <summary>
    ''' Birthday enquiry for tab 0, created at load. Its being non-Nothing is what
    ''' SafeRemoveHandlers and OnGrd_CellFormatting test before acting.
    ''' </summary>
    Private m_MemberBirthdayTbl As CMemberBirthdayTbl
    Private m_ShopComboBoxItems As lbnDataAccess.TIntKeyValueList
    ''' <summary>
    ''' Day-window choices for the tab 0 combo, keyed 0 to 7 and built lazily in
    ''' ReadLastSettingValues.
    ''' </summary>
    Private m_DaysCountItems As lbnDataAccess.TIntKeyValueList
    ''' <summary>
    ''' Last twelve history months, fetched once and cached for every later ReadLastSettingValues
    ''' call.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer)
    ''' <summary>
    ''' Tab to open on load, taken from the constructor argument.
    ''' </summary>
    Private m_curTblIdx As Integer

    ''' <summary>
    ''' Creates the birthday table before adding handlers, so the formatting handler already has
    ''' field metadata when the first page fills.
    ''' </summary>
    Public Sub OnMyFormLoad()
        m_BeginUpdating = True
        m_MemberBirthdayTbl = New CMemberBirthdayTbl(g_App)
        SafeAddHandlers()
        m_BeginUpdating = False
        ' If this changes the selected tab, TabControl1_SelectedIndexChanged runs ExecEnquiry for
        ' that tab.
        TabControl1.SelectedIndex = m_curTblIdx
        ' Tab 0 is normally already selected, so setting SelectedIndex to 0 raises no change event
        ' and the enquiry must be started here.
        If m_curTblIdx = 0 Then ExecEnquiry(m_curTblIdx)
    End Sub

    ''' <summary>
    ''' Wires both tabs. Storing each grid in its pager's Tag lets the shared page handlers find the
    ''' grid from the sender alone.
    ''' </summary>
    Private Sub SafeAddHandlers()
        Dim oDateRange As CtlDataNavigate
        Dim I As Integer
        Dim oGrid As NetGrid
        Dim oTabPage As TabPage

        For I = 0 To TabControl1.TabCount - 1
            oGrid = GetNetGrid(I)
            oTabPage = GetTabPage(I)
            oDateRange = GetCtlDataNavigate(I)
            oDateRange.Tag = oGrid
            AddHandler oDateRange.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
            AddHandler oDateRange.EnquiryPageEvent, AddressOf OnEnquiryPageEvent

            AddHandler oGrid.CellFormatting, AddressOf OnGrd_CellFormatting
            AddHandler oGrid.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
        Next I
    End Sub
    ''' <summary>
    ''' Runs only while the birthday table exists and then clears it, so a second call does nothing.
    ''' Clearing it also makes later CellFormatting events no-ops.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        Dim oDateRange As CtlDataNavigate
        Dim I As Integer
        Dim oGrid As NetGrid
        Dim oTabPage As TabPage

        If Me.m_MemberBirthdayTbl IsNot Nothing Then
            For I = 0 To TabControl1.TabCount - 1
                oGrid = GetNetGrid(I)
                oTabPage = GetTabPage(I)
                oDateRange = GetCtlDataNavigate(I)
                oDateRange.Tag = oGrid
                RemoveHandler oDateRange.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                RemoveHandler oDateRange.EnquiryPageEvent, AddressOf OnEnquiryPageEvent

                RemoveHandler oGrid.CellFormatting, AddressOf OnGrd_CellFormatting
                RemoveHandler oGrid.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            Next I
            Me.m_MemberBirthdayTbl = Nothing
        End If
    End Sub

    Private Sub pEnableControls(ByVal bEnabled As Boolean)
    End Sub

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
        End Set
    End Property

    Private Sub frmWarning_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' The starting tab is stored before InitializeComponent and is applied later in OnMyFormLoad.
    ''' </summary>
    Sub New(ByVal nCurTabIdx As Integer)
        m_BeginUpdating = False
        Me.m_MonthKeyList = Nothing
        Me.m_curTblIdx = 0
        Me.m_MemberTbl = Nothing

        m_curTblIdx = nCurTabIdx

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub

    Private Sub frmWarning_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then Me.Close()
    End Sub

    ''' <summary>
    ''' BeginTask and EndTask bracket all database work done during loading, and Finally keeps them
    ''' paired even on error. A failure disables every control on the form and shows the message
    ''' instead of leaving a half-loaded window.
    ''' </summary>
    Private Sub frmWarning_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        g_App.DB.BeginTask()
        Try
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Refills one page of a grid with rows nEnquiryStartRowNbr to nEnquiryEndRowNbr from the
    ''' pager's current enquiry, then tries to put the cursor back where it was.
    ''' </summary>
    Protected Sub OnFillGrid(ByVal oCtlDataNav As CtlDataNavigate, _
     ByVal grd As NetGrid, _
     ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nOldRow As Integer
        Dim nOldCol As Integer

        nOldRow = grd.CurrentRowIndex
        nOldCol = grd.CurrentColumnIndex
        ' A current row of 0 or less falls back to a row saved in a global value keyed by grid
        ' name, for example "grd0.NetGrid".
        If nOldRow <= 0 Then
            nOldRow = CInt(g_App.AppService.GlobalValue(grd.Name & ".NetGrid"))
        End If

        grd.BeginUpdate()
        grd.Clear()
        oCtlDataNav.GetCurEnquiry.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
        ' Both the old row and column are restored when both exist after the refill. Otherwise
        ' only whichever one is still valid is kept, so a page with fewer rows still keeps the
        ' column position.
        If grd.RowIsValid(nOldRow) AndAlso grd.ColumnIsValid(nOldCol) Then
            grd.CurrentCell = grd.Cells(nOldRow, nOldCol)
        Else
            If grd.RowIsValid(nOldRow) Then
                grd.CurrentRowIndex = nOldRow
            ElseIf grd.ColumnIsValid(nOldCol) Then
                grd.CurrentColumnIndex = nOldCol
            End If
        End If
        grd.EndUpdate()
    End Sub

    ''' <summary>
    ''' Answers the pager's question about how many rows one page holds, using the visible row
    ''' capacity of the grid stored in its Tag.
    ''' </summary>
    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs)
        Dim oGrid As NetGrid
        Dim oCtlDataNav As CtlDataNavigate

        oCtlDataNav = CType(sender, CtlDataNavigate)
        oGrid = CType(oCtlDataNav.Tag, NetGrid)
        e.GridRowsPerPage = oGrid.RowsCountPerPage
    End Sub

    ''' <summary>
    ''' Fills the requested page, then applies the per-tab styling in AfterFillGrid using the tab
    ''' selected at that moment.
    ''' </summary>
    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs)
        Dim oGrid As NetGrid
        Dim oCtlDataNav As CtlDataNavigate

        oCtlDataNav = CType(sender, CtlDataNavigate)
        oGrid = CType(oCtlDataNav.Tag, NetGrid)
        OnFillGrid(oCtlDataNav, oGrid, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        Me.AfterFillGrid(GetCurTabIndex)
    End Sub

    ''' <summary>
    ''' Turns stored integer codes into display text. A system fill list for the column name takes
    ''' priority; otherwise, on tab 0 only, the birthday table field's combo items are used. Cells
    ''' with neither are left as they are.
    ''' </summary>
    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs)
        Dim oFillItems As TIntKeyValueList
        Dim oField As lbnDataAccess.TField

        If Me.m_MemberBirthdayTbl IsNot Nothing Then
            oFillItems = g_App.GetSysFillItems(e.Cell.Column.Name)
            If oFillItems IsNot Nothing Then
                e.Value = oFillItems.GetValue(CInt(e.Value))
            Else
                oField = Nothing
                Select Case Me.TabControl1.SelectedIndex
                    Case 0
                        If Me.m_MemberBirthdayTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                            If oField.HasComboBoxFillItems Then
                                e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
                            End If
                        End If
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the member details dialog for the double-clicked row. It needs a valid row, a MemberID
    ''' column and an ID above 0, and it disposes the dialog after it closes.
    ''' </summary>
    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs)
        Dim oGrid As NetGrid = CType(sender, NetGrid)
        Dim nMemberID As Integer
        Dim oRow As ExportedRow
        Dim oData As frmMemberInfo

        If Not oGrid.RowIsValid(e.RowIndex) Then Exit Sub
        If Not oGrid.Columns.Contains("MemberID") Then Exit Sub
        oRow = CType(oGrid.Rows(e.RowIndex), ExportedRow)
        nMemberID = CType(oRow.Item("MemberID").Value, Integer)
        If nMemberID > 0 Then
            oData = New frmMemberInfo(nMemberID)
            oData.ShowDialog()
            oData.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Member table used only to build records for the send-message dialog, created on first use.
    ''' </summary>
    Private m_MemberTbl As CMemberTbl
    ''' <summary>
    ''' Despite its name, this takes every row of grd0, not a checked subset. For each row it
    ''' creates a record in the rsModified state, sets its MemberID and loads its details, so each
    ''' row costs one detail fetch.
    ''' </summary>
    Private Function GetSelectedMemberList() As List(Of CMemberRecord)
        Dim oList As New List(Of CMemberRecord)
        Dim oGrid As NetGrid = Me.grd0
        Dim oMember As CMemberRecord
        Dim nRow As Integer
        Dim oRow As ExportedRow

        If Me.m_MemberTbl Is Nothing Then
            Me.m_MemberTbl = New CMemberTbl(g_App, False, False)
        End If
        For nRow = 0 To oGrid.Rows.UBound
            oRow = CType(oGrid.Rows(nRow), ExportedRow)
            oMember = CType(Me.m_MemberTbl.NewRecord(lbnDataAccess.lbeRecordState.rsModified), CMemberRecord)
            oMember.MemberID = CInt(oRow.Item("MemberID").Value)
            oMember.GetDetail()
            oList.Add(oMember)
        Next nRow
        GetSelectedMemberList = oList
    End Function

    ''' <summary>
    ''' Runs the enquiry for the newly shown tab. ExecEnquiry returns at once for a tab that already
    ''' has one attached.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ExecEnquiry(GetCurTabIndex)
    End Sub

    Private Function GetGroupByOption(ByVal nTabIndex As Integer) As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Attaches the enquiry for a tab the first time only and returns False if the TabPage Tag is
    ''' already "1". Combo defaults are filled first so that the filter is built from them. Tab 1
    ''' gets a product warning enquiry limited by shop, and any other index gets the birthday
    ''' enquiry.
    ''' </summary>
    Public Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
        Dim oCtlDateRange As CtlDataNavigate
        Dim oEnquiry As lbnDataAccess.TEnquiryBase
        Dim oGrid As NetGrid
        Dim nShopID As Integer
        Dim oProductTbl As CProductTbl
        Dim nDaysCount As Integer

        If GetTabPage(nTabIndex).Tag = "1" Then
            Return False
        End If

        ReadLastSettingValues(nTabIndex)
        oGrid = CType(GetNetGrid(nTabIndex), NetGrid)
        CGridFormat.InitNetGrid(oGrid)
        oCtlDateRange = CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
        oEnquiry = Nothing

        Select Case nTabIndex
            Case 1
                oProductTbl = New CProductTbl(g_App, lbeProductType.Product, False)
                ' The product grid is shown read-only, without a leading check column.
                With oProductTbl.GridOpArgs
                    .InsertCheckedColumnAtFirst = False
                    .EditableCheckedColumn = False
                End With
                oEnquiry = New CProductWarningEnquiry(oProductTbl)
                nShopID = g_App.AllShopComboBoxFillItems.GetKey(txtShopID1.EditorValue)
                ' A shop key above 0 restricts rows to that shop through "c.ShopID=<id>". Any
                ' other key gives an empty filter, so no shop restriction is applied.
                If nShopID > 0 Then
                    oEnquiry.UserFilterWhere = "c.ShopID=" & nShopID
                Else
                    oEnquiry.UserFilterWhere = ""
                End If
                oCtlDateRange.AttachEnquiry(oEnquiry, CtlDateRange.lbeAttachEnquiryOp.cstGridQuery)
            Case Else
                ' The chosen day window is clamped to at least 1 here: the default key 1 stays 1,
                ' and a key of 0 ("当天") becomes 1. The birthday filter is then generated from the
                ' current time.
                nDaysCount = m_DaysCountItems.GetKey(txtDaysCount0.EditorValue)
                If nDaysCount < 1 Then
                    nDaysCount = 1
                End If
                m_MemberBirthdayTbl.UserFilterWhere = m_MemberBirthdayTbl.GenUserFilterWhere(Now, nDaysCount)
                oCtlDateRange.AttachEnquiry(m_MemberBirthdayTbl, CtlDateRange.lbeAttachEnquiryOp.cstGridQuery)
        End Select

        ' Marks the tab so that later tab switches do not re-attach or reset its enquiry.
        GetTabPage(nTabIndex).Tag = "1"
        Return True
    End Function

    Private Sub OnClickButton(ByVal sender As System.Object, ByVal nButtonIndex As Integer)
        Dim nTabIndex As Integer
        Dim oEnquiry As lbnDataAccess.TEnquiryBase
        Dim oDateRange As CtlDataNavigate
        Dim oGrid As NetGrid

        nTabIndex = Me.GetCurTabIndex
        Select Case nButtonIndex
            ' Query replaces the enquiry's filter with GetUserFilterWhere, which returns an empty
            ' string here. It then resets the enquiry and has the pager reload it.
            Case CtlDateRange.lbeDataRangeButton.cstQuery
                oDateRange = CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
                oEnquiry = oDateRange.GetCurEnquiry
                oEnquiry.UserFilterWhere = GetUserFilterWhere(nTabIndex)
                oEnquiry.NewEnquiry()
                If oDateRange IsNot Nothing Then
                    oDateRange.RefreshEnquiry()
                End If
            Case CtlDateRange.lbeDataRangeButton.cstExportToExcel
                oGrid = CType(GetNetGrid(nTabIndex), NetGrid)
                If oGrid IsNot Nothing Then
                    g_App.GridOP.ExportGridToExcel(oGrid)
                End If
            Case CtlDateRange.lbeDataRangeButton.cstPrint
        End Select
    End Sub

    ''' <summary>
    ''' For a preset range, the end date is set to today's enquiry end and the start date to the
    ''' range's computed date. Only a custom range leaves the two date editors editable.
    ''' </summary>
    Private Sub OnClickDateRangeButton(ByVal sender As System.Object, ByVal e As CDateRangeSelectedArgs)
        Dim oDateFrom As lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbnDataAccess.CtlTextEditor = Nothing

        GetDateFromToCtls(GetCurTabIndex, oDateFrom, oDateTo)
        If oDateFrom IsNot Nothing Then
            If e.DateRangeIndex <> lbeRecentDateRange.CustomRange Then
                Dim oDate As Date = Now
                oDateTo.EditorValue = CFormat.GetEnquiryEndDate(oDate)
                oDateFrom.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(oDate))
            End If
            oDateFrom.Enabled = IIf(e.DateRangeIndex = lbeRecentDateRange.CustomRange, True, False)
            oDateTo.Enabled = IIf(e.DateRangeIndex = lbeRecentDateRange.CustomRange, True, False)
        End If
    End Sub
    ''' <summary>
    ''' Sets the date editors to the first and last day of the chosen month and locks them against
    ''' editing.
    ''' </summary>
    Private Sub OnClickMonthRangeButton(ByVal sender As System.Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)
        Dim oDateFrom As lbnDataAccess.CtlTextEditor = Nothing
        Dim oDateTo As lbnDataAccess.CtlTextEditor = Nothing

        GetDateFromToCtls(GetCurTabIndex, oDateFrom, oDateTo)
        If oDateFrom IsNot Nothing Then
            oDateFrom.EditorValue = CPerioTbl.gMonthStart(nYearID, nMonthID)
            oDateTo.EditorValue = CPerioTbl.gMonthEnd(nYearID, nMonthID)
            oDateFrom.Enabled = False
            oDateTo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears both outputs. Callers skip all date-editor work whenever the From editor comes back
    ''' Nothing.
    ''' </summary>
    Private Sub GetDateFromToCtls(ByVal nTabIndex As Integer, _
     ByRef oDateFrom As lbnDataAccess.CtlTextEditor, ByRef oDateTo As lbnDataAccess.CtlTextEditor)
        oDateFrom = Nothing
        oDateTo = Nothing
    End Sub

    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements IFormEnquiryReport.ExportToExcel
    End Function

    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataRange
        Return Nothing
    End Function
    ''' <summary>
    ''' Any index other than 0 or 1 falls back to tab 0's control; GetNetGrid and GetTabPage do the
    ''' same.
    ''' </summary>
    Public Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlDataNavigate
        Select Case nTabIndex
            Case 0
                Return Me.CtlDataNavigate0
            Case 1
                Return Me.CtlDataNavigate1
        End Select
        Return Me.CtlDataNavigate0
    End Function
    Public Function GetNetGrid(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetNetGrid
        Select Case nTabIndex
            Case 0
                Return Me.grd0
            Case 1
                Return Me.grd1
        End Select
        Return Me.grd0
    End Function
    Public Function GetTabPage(ByVal nTabIndex As Integer) As System.Windows.Forms.TabPage Implements IFormEnquiryReport.GetTabPage
        Select Case nTabIndex
            Case 0
                Return Me.TabPage0
            Case 1
                Return Me.TabPage1
        End Select
        Return Me.TabPage0
    End Function
    Public Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object Implements IFormEnquiryReport.GetCtlPrintButtons
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads the shared combo sources on first use, then sets each tab's defaults. Month ranges are
    ''' added only when GetCtlDataRange supplies a control.
    ''' </summary>
    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ReadLastSettingValues
        Dim oCtlDateRangeFrom As CtlDateRange
        Dim oGrid As NetGrid

        If m_ShopComboBoxItems Is Nothing Then
            m_ShopComboBoxItems = g_App.UserShopComboBoxFillItems(False)
        End If
        If Me.m_DaysCountItems Is Nothing Then
            Me.m_DaysCountItems = New lbnDataAccess.TIntKeyValueList()
            ' Keys are day counts from 0 (the same day) up to 7 (one week), and the text is what
            ' the combo shows.
            With Me.m_DaysCountItems
                .Add(0, "当天")
                .Add(1, "一天")
                .Add(2, "二天")
                .Add(3, "三天")
                .Add(4, "四天")
                .Add(5, "五天")
                .Add(6, "六天")
                .Add(7, "一周")
            End With
        End If
        If Me.m_MonthKeyList Is Nothing Then
            m_MonthKeyList = g_App.ObjectManager.GetHistoryMonths(12)
        End If

        oCtlDateRangeFrom = CType(GetCtlDataRange(nTabIndex), CtlDateRange)
        If oCtlDateRangeFrom IsNot Nothing Then
            oCtlDateRangeFrom.AddMonths(m_MonthKeyList)
            oCtlDateRangeFrom.CurMonthKey = 0
        End If

        oGrid = CType(GetNetGrid(nTabIndex), NetGrid)
        Select Case nTabIndex
            Case 0  '生日
                oGrid.ColumnFooters.Visible = False
                m_DaysCountItems.FillComboBox(Me.txtDaysCount0)
                ' The default window is key 1, which is one day.
                txtDaysCount0.EditorValue = m_DaysCountItems.GetValue(1)
            Case 1
                oGrid.ColumnFooters.Visible = False
                '店铺
                m_ShopComboBoxItems.FillComboBox(Me.txtShopID1, True)
                ' Tab 1 defaults to the operating shop, shown using the text from the all-shops
                ' list.
                txtShopID1.EditorValue = g_App.AllShopComboBoxFillItems.GetValue(g_App.OpShopID)
        End Select
    End Sub
    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.SaveSettingValues
    End Sub

    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.ShowPreviewForm
    End Sub

    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements IFormEnquiryReport.GetUserFilterWhere
        Return ""
    End Function

    Public Function GetCurTabIndex() As Integer Implements IFormEnquiryReport.GetCurTabIndex
        Return Me.TabControl1.SelectedIndex
    End Function

    Public Function GetEnquiry(ByVal nTabIndex As Integer) As lbnDataAccess.IEnquiry Implements IFormEnquiryReport.GetEnquiry
        Dim oDateRange As CtlDataNavigate
        oDateRange = CType(GetCtlDataNavigate(nTabIndex), CtlDataNavigate)
        Return oDateRange.GetCurEnquiry
    End Function

    ''' <summary>
    ''' Skips grids with no rows or no columns. Tab 1 colours Quantity red and asks the grid to
    ''' merge cells in the ProductCode and ProductName columns; tab 0 is left as filled.
    ''' </summary>
    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements IFormEnquiryReport.AfterFillGrid
        Dim oGrid As NetGrid = CType(GetNetGrid(nTabIndex), NetGrid)

        If oGrid.Rows.Count < 1 OrElse oGrid.Columns.Count < 1 Then Return
        Select Case nTabIndex
            Case 0
            Case 1
                If oGrid.Columns.Contains("Quantity") Then
                    oGrid.Columns("Quantity").ForeColor = Color.Red
                End If
                If oGrid.Columns.Contains("ProductCode") Then
                    oGrid.MergeColumnsAutomatically("ProductCode", "ProductName")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the birthday filter when the day window changes. It returns when no birthday
    ''' enquiry is attached to tab 0's pager.
    ''' </summary>
    Private Sub txtDaysCount0_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDaysCount0.EditorSelectedIndexChanged
        Dim oCtlDateRange As CtlDataNavigate
        Dim oMemberEnquiry As CMemberBirthdayTbl
        Dim nIndex As Integer

        '确定控件
        oCtlDateRange = CType(GetCtlDataNavigate(0), CtlDataNavigate)
        oMemberEnquiry = CType(oCtlDateRange.GetCurEnquiry, CMemberBirthdayTbl)
        If oMemberEnquiry Is Nothing Then Return

        nIndex = m_DaysCountItems.GetKey(txtDaysCount0.EditorValue)
        ' Unlike ExecEnquiry, which raises values below 1 to 1, this only raises negative keys to
        ' 0, so choosing "当天" passes 0 to GenUserFilterWhere.
        If nIndex < 0 Then
            nIndex = 0
        End If
        oMemberEnquiry.UserFilterWhere = oMemberEnquiry.GenUserFilterWhere(Now, nIndex)
        ' The enquiry is reset before the pager refreshes, so the grid reloads its first page
        ' under the new filter.
        oMemberEnquiry.NewEnquiry()
        oCtlDateRange.RefreshEnquiry()
    End Sub

    ''' <summary>
    ''' Applies the same shop rule as ExecEnquiry to the attached product enquiry and reloads it. It
    ''' returns when tab 1 has no enquiry attached yet.
    ''' </summary>
    Private Sub txtShopID1_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShopID1.EditorSelectedIndexChanged
        Dim oCtlDateRange As CtlDataNavigate
        Dim oEnquiry As CProductWarningEnquiry
        Dim nShopID As Integer

        '确定控件
        oCtlDateRange = CType(GetCtlDataNavigate(1), CtlDataNavigate)
        oEnquiry = CType(oCtlDateRange.GetCurEnquiry, CProductWarningEnquiry)
        If oEnquiry Is Nothing Then Return

        nShopID = g_App.AllShopComboBoxFillItems.GetKey(txtShopID1.EditorValue)
        If nShopID > 0 Then
            oEnquiry.UserFilterWhere = "c.ShopID=" & nShopID
        Else
            oEnquiry.UserFilterWhere = ""
        End If
        oEnquiry.NewEnquiry()
        oCtlDateRange.RefreshEnquiry()
    End Sub


    ''' <summary>
    ''' Passes every member row in grd0, each with its details loaded, to the send-message dialog
    ''' and disposes the dialog after it closes.
    ''' </summary>
    Private Sub btnSendMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendMsg.Click
        Dim oMsgSender As CMsgSender
        Dim oDialog As frmSendMsg
        oMsgSender = New CMsgSender(g_App)
        oDialog = New frmSendMsg(GetSelectedMemberList(), Nothing)
        oDialog.ShowDialog()
        oDialog.Dispose()
    End Sub
End Class
