Imports System.ComponentModel
Imports beldeLio.Enums
Imports beldeLio.elriRel
Imports beldeLio.lbnCommon
Imports beldeLio.lbnCommon.Editors
Imports beldeLio.lbnGCursor

''' <summary>
''' The NetGrid members that its fields, its other partial files and its callers imply: construction,
''' the designer properties, the row/column/cell events and their raisers, scrolling and the geometry
''' helpers (F_*).
''' </summary>
Partial Public Class NetGrid

#Region " Construction "
    Private m_ReadOnly As Boolean
    Private m_Changed As Boolean
    Private m_UpdateCount As Integer
    Private m_ExpandLastSecondColumnWidth As Boolean
    Private m_PointedColumnWidth As Integer
    Private m_VScrollVisible As Boolean
    Private m_HScrollVisible As Boolean

    Public Sub New()
        _zoom = 1.0!
        m_GdiManager = New GdiManager
        m_DefaultCellStyle = New Style(True)
        m_RowIndexColl = New RowIndexCollection(0)
        m_ColumnIndexColl = New ColumnIndexCollection(0)
        m_RowsInfo = New RowInfoCollection(Me, m_RowIndexColl)
        m_DeletedRowsInfo = New RowInfoCollection(Me, New RowIndexCollection(0))
        m_ColumnsInfo = New ColumnInfoCollection(Me, m_ColumnIndexColl)
        m_Cells = New Cells(Me, m_RowsInfo, m_ColumnsInfo, m_RowIndexColl, m_ColumnIndexColl)
        m_MergedRanges = New MergedRangeCollection(Me)
        m_AreaMgr = New RectAreaManager(Me)
        m_SelectionManager = New SelectionManager(Me)
        m_MouseMgr = New MouseManager(Me)
        m_EditorManager = New EditorManager(Me)
        m_KeyPressManager = New KeyPressManager(Me)
        m_CellErrors = New CellErrors(Me)
        m_ColumnHeaders = New ColumnHeaders(Me)
        m_ColumnFooters = New ColumnFooters(Me)
        m_GridFreeBodyAreaDrawer = New GridFreeBodyAreaDrawer(Me)
        m_RowHeaders = New RowHeaders(Me)
        m_TreeViewManager = New TreeViewManager(Me)
        m_ImageListManager = New ImageListManager(Me)
        m_DatabaseEngine = NetGridDBEngine.SQL
        m_DefaultDateFormat = "yyyy-MM-dd"
        m_FindMoreTriggerChar = "?"
        m_AllowToPopupErrors = True
        m_PrimaryColumnBackColor = Color.LightYellow
        m_ReadOnlyColumnBackColor = Color.WhiteSmoke

        InitializeComponent()
        DragCursor = New gCursor

        VS = New VScrollBar With {.Visible = False, .TabStop = False}
        HS = New HScrollBar With {.Visible = False, .TabStop = False}
        Controls.Add(VS)
        Controls.Add(HS)
        AddHandler VS.ValueChanged, AddressOf VS_ValueChanged
        AddHandler HS.ValueChanged, AddressOf HS_ValueChanged

        AddHandler MouseDown, AddressOf NetGrid_MouseDown
        AddHandler MouseMove, AddressOf NetGrid_MouseMove
        AddHandler MouseUp, AddressOf NetGrid_MouseUp
        AddHandler MouseDoubleClick, AddressOf NetGrid_MouseDoubleClick
        AddHandler KeyUp, AddressOf NetGrid_KeyUp
        AddHandler FontChanged, AddressOf NetGrid_FontChanged
        AddHandler DragOver, AddressOf NetGrid_DragOver
        AddHandler DragDrop, AddressOf NetGrid_DragDrop
        AddHandler DragEnter, AddressOf NetGrid_DragEnter
        AddHandler DragLeave, AddressOf NetGrid_DragLeave
        AddHandler GiveFeedback, AddressOf NetGrid_GiveFeedback

        SetControlBufferType(1)
        SetDefaultFont()
    End Sub

    ''' <summary>
    ''' Font and row height follow the control's Font.
    ''' </summary>
    Private Sub SetDefaultFont()
        With m_DefaultCellStyle.Font
            .FontName = Me.Font.Name
            .FontSize = CShort(Me.Font.Size)
            .FontStyle = Me.Font.Style
        End With
        m_DefaultEditorFont = Nothing
        m_RowsInfo.DefaultRowHeight = MeasureDefaultRowHeight()
    End Sub
#End Region

#Region " Designer properties "
    <DefaultValue(1.0!)> _
    Public Property Zoom() As Single
        Get
            Return _zoom
        End Get
        Set(ByVal value As Single)
            If value <= 0 OrElse value = _zoom Then Exit Property
            _zoom = value
            m_DefaultEditorFont = Nothing
            RefreshMe()
        End Set
    End Property

    Public Property [ReadOnly]() As Boolean
        Get
            Return m_ReadOnly
        End Get
        Set(ByVal value As Boolean)
            m_ReadOnly = value
            RefreshMe()
        End Set
    End Property

    Public Property EditMode() As NetGridEditMode
        Get
            Return m_EditorManager.EditMode
        End Get
        Set(ByVal value As NetGridEditMode)
            m_EditorManager.EditMode = value
        End Set
    End Property

    Public Property GridID() As String
        Get
            Return m_GridID
        End Get
        Set(ByVal value As String)
            m_GridID = value
        End Set
    End Property

    Public Property DatabaseEngine() As NetGridDBEngine
        Get
            Return m_DatabaseEngine
        End Get
        Set(ByVal value As NetGridDBEngine)
            m_DatabaseEngine = value
        End Set
    End Property

    Public Property DefaultDateFormat() As String
        Get
            Return m_DefaultDateFormat
        End Get
        Set(ByVal value As String)
            m_DefaultDateFormat = value
        End Set
    End Property

    Public Property PrimaryColumnBackColor() As Color
        Get
            Return m_PrimaryColumnBackColor
        End Get
        Set(ByVal value As Color)
            m_PrimaryColumnBackColor = value
        End Set
    End Property

    Public Property ReadOnlyColumnBackColor() As Color
        Get
            Return m_ReadOnlyColumnBackColor
        End Get
        Set(ByVal value As Color)
            m_ReadOnlyColumnBackColor = value
        End Set
    End Property

    Public Property AllowUserToAddRows() As Boolean
        Get
            Return m_SelectionManager.AllowUserToAddRows
        End Get
        Set(ByVal value As Boolean)
            m_SelectionManager.AllowUserToAddRows = value
        End Set
    End Property

    Public Property AllowUserToDeleteRows() As Boolean
        Get
            Return m_SelectionManager.AllowUserToDeleteRows
        End Get
        Set(ByVal value As Boolean)
            m_SelectionManager.AllowUserToDeleteRows = value
        End Set
    End Property

    Public Property AllowUserToDeleteColumns() As Boolean
        Get
            Return m_SelectionManager.AllowUserToDeleteColumns
        End Get
        Set(ByVal value As Boolean)
            m_SelectionManager.AllowUserToDeleteColumns = value
        End Set
    End Property

    Public Property AllowUserToResizeRows() As Boolean
        Get
            Return m_SelectionManager.AllowUserToResizeRows
        End Get
        Set(ByVal value As Boolean)
            m_SelectionManager.AllowUserToResizeRows = value
        End Set
    End Property

    Public Property AllowUserToResizeColumns() As Boolean
        Get
            Return m_SelectionManager.AllowUserToResizeColumns
        End Get
        Set(ByVal value As Boolean)
            m_SelectionManager.AllowUserToResizeColumns = value
        End Set
    End Property

    Public Property AllowUserToDragRow() As Boolean
        Get
            Return m_AllowUserToDragRow
        End Get
        Set(ByVal value As Boolean)
            m_AllowUserToDragRow = value
        End Set
    End Property

    Public Property AllowUserToDragColumn() As Boolean
        Get
            Return m_AllowUserToDragColumn
        End Get
        Set(ByVal value As Boolean)
            m_AllowUserToDragColumn = value
        End Set
    End Property

    Public Property ExpandLastColumnWidth() As Boolean
        Get
            Return m_ExpandLastColumnWidthOption = 1
        End Get
        Set(ByVal value As Boolean)
            m_ExpandLastColumnWidthOption = CByte(If(value, 1, 0))
            RefreshMe()
        End Set
    End Property

    Public Property ExpandLastSecondColumnWidth() As Boolean
        Get
            Return m_ExpandLastSecondColumnWidth
        End Get
        Set(ByVal value As Boolean)
            m_ExpandLastSecondColumnWidth = value
            RefreshMe()
        End Set
    End Property

    ''' <summary>
    ''' Merges, in each named column, the runs of rows with the same text; a run never crosses a
    ''' run boundary of a column named before it. A name may also hold several, comma-separated.
    ''' </summary>
    Public Sub MergeColumnsAutomatically(ByVal ParamArray asColumnNames() As String)
        Dim nRows As Integer = Me.Rows.Count
        Dim bRunStarts(nRows) As Boolean
        For Each sNames As String In asColumnNames
            For Each sName As String In sNames.Split(","c)
                Dim nCol As Integer = Me.Columns(Trim(sName)).Index
                Dim nStart As Integer = 0
                For r As Integer = 1 To nRows
                    If r = nRows OrElse bRunStarts(r) OrElse Me.Cells(r, nCol).Text <> Me.Cells(nStart, nCol).Text Then
                        bRunStarts(r) = True
                        If r - nStart > 1 Then Me.Merge(nStart, nCol, r - nStart, 1)
                        nStart = r
                    End If
                Next
            Next
        Next
    End Sub

    Public Property PointedColumnWidth() As Integer
        Get
            Return m_PointedColumnWidth
        End Get
        Set(ByVal value As Integer)
            m_PointedColumnWidth = value
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property SortedColumnIndex() As Integer
        Get
            Return m_ColumnHeaders.SortedColumnIndex
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property SortMode() As NetGridSortMode
        Get
            Return m_ColumnHeaders.SortMode
        End Get
    End Property
#End Region

#Region " Update batching, change mark "
    ''' <summary>
    ''' Stops repainting until the matching EndUpdate.
    ''' </summary>
    Public Sub BeginUpdate()
        m_UpdateCount += 1
        PauseDrawing()
    End Sub

    ''' <summary>
    ''' Ends one BeginUpdate; the last one resumes drawing and, with bRefresh, recalculates and repaints.
    ''' </summary>
    Public Sub EndUpdate(Optional ByVal bRefresh As Boolean = True)
        If m_UpdateCount > 0 Then m_UpdateCount -= 1
        If m_UpdateCount > 0 Then Exit Sub
        ResumeDrawing()
        If bRefresh Then Refresh()
    End Sub

    Public Sub SetChanged()
        m_Changed = True
    End Sub

    <Browsable(False)> _
    Public Property Changed() As Boolean
        Get
            Return m_Changed
        End Get
        Set(ByVal value As Boolean)
            m_Changed = value
        End Set
    End Property
#End Region

#Region " Sort, merge, ensure visible "
    ''' <summary>
    ''' Sorts all rows by one column (Default = ascending) and shows the sort mark in its header.
    ''' </summary>
    Public Sub Sort(ByVal vColumn As Object, ByVal eSortMode As NetGridSortMode)
        Dim nColumnIndex As Integer = m_ColumnsInfo.F_GetIndex(vColumn)
        If eSortMode = NetGridSortMode.Default Then eSortMode = NetGridSortMode.Ascending
        m_ColumnHeaders.SetSort(nColumnIndex, eSortMode, NetGridSortType.SortNone)
        Dim oSort As New QuickSort(Me, eSortMode <> NetGridSortMode.Descending)
        oSort.SortRows()
    End Sub

    ''' <summary>
    ''' Merges a block of cells starting at (RowIndex, ColumnIndex); the start cell's value shows over the block.
    ''' </summary>
    Public Sub Merge(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer, ByVal MergeRowsCount As Integer, ByVal MergeColumnsCount As Integer)
        If MergeRowsCount < 1 OrElse MergeColumnsCount < 1 Then Exit Sub
        Dim oRange As New MergedRange(Me, RowIndex, ColumnIndex, RowIndex + MergeRowsCount - 1, ColumnIndex + MergeColumnsCount - 1)
        oRange.Merged = True
        m_MergedRanges.Add(oRange)
        RefreshMe()
    End Sub

    Public Sub EnsureVisible(ByVal oCell As ExportedCell)
        If Not oCell.IsValid Then Exit Sub
        EnsureRowVisible(oCell.RowIndex)
        EnsureColumnVisible(oCell.ColumnIndex)
    End Sub
#End Region

#Region " Events and raisers "
    Public Event BeforeRowAdd As BeforeRowAddEventHandler
    Public Event AfterRowAdd As AfterRowAddEventHandler
    Public Event BeforeRowRemove As BeforeRowRemoveEventHandler
    Public Event AfterRowRemove As AfterRowRemoveEventHandler
    Public Event BeforeRowEnter As BeforeRowEnterEventHandler
    Public Event AfterRowEnter As AfterRowEnterEventHandler
    Public Event BeforeRowLeave As BeforeRowLeaveEventHandler
    Public Event AfterRowLeave As AfterRowLeaveEventHandler
    Public Event AfterMoveRow As AfterMoveRowEventHandler
    Public Event BeforeColumnAdd As BeforeColumnAddEventHandler
    Public Event AfterColumnAdd As AfterColumnAddEventHandler
    Public Event BeforeColumnRemove As BeforeColumnRemoveEventHandler
    Public Event AfterColumnRemove As AfterColumRemoveEventHandler
    Public Event BeforeColumnEnter As BeforeColumnEnterEventHandler
    Public Event AfterColumnEnter As AfterColumnEnterEventHandler
    Public Event BeforeColumnLeave As BeforeColumnLeaveEventHandler
    Public Event AfterColumnLeave As AfterColumnLeaveEventHandler
    Public Event AfterMoveColumn As AfterMoveColumnEventHandler
    Public Event BeforeCellEnter As lbnCommon.CellBeforeEventHandler
    Public Event AfterCellEnter As lbnCommon.CellAfterEventHandler
    Public Event BeforeCellLeave As lbnCommon.CellBeforeEventHandler
    Public Event AfterCellLeave As lbnCommon.CellAfterEventHandler
    Public Event RowValidating As RowValidatingEventHandler
    Public Event RowValidated As RowValidatedEventHandler
    Public Event CellFindMore As CellFindMoreEventHandler
    Public Event BindingDatasource As BindingDatasourceEventHandler
    Public Event BindedDatasource As BindedDatasourceEventHandler

    Friend Sub OnBeforeRowAdd(ByVal e As RowBeforeArgs)
        RaiseEvent BeforeRowAdd(Me, e)
    End Sub
    Friend Sub OnAfterRowAdd(ByVal e As RowAfterArgs)
        RaiseEvent AfterRowAdd(Me, e)
    End Sub
    Friend Sub OnBeforeRowRemove(ByVal e As RowBeforeArgs)
        RaiseEvent BeforeRowRemove(Me, e)
    End Sub
    Friend Sub OnAfterRowRemove(ByVal e As RowAfterArgs)
        RaiseEvent AfterRowRemove(Me, e)
    End Sub
    Friend Sub OnBeforeRowEnter(ByVal e As RowBeforeEnterArgs)
        RaiseEvent BeforeRowEnter(Me, e)
    End Sub
    Friend Sub OnAfterRowEnter(ByVal e As RowAfterArgs)
        RaiseEvent AfterRowEnter(Me, e)
    End Sub
    Friend Sub OnBeforeRowLeave(ByVal e As RowBeforeLeaveArgs)
        RaiseEvent BeforeRowLeave(Me, e)
    End Sub
    Friend Sub OnAfterRowLeave(ByVal e As RowAfterArgs)
        RaiseEvent AfterRowLeave(Me, e)
    End Sub
    Friend Sub OnAfterMoveRow(ByVal e As MoveRowArgs)
        RaiseEvent AfterMoveRow(Me, e)
    End Sub
    Friend Sub OnBeforeColumnAdd(ByVal e As ColumnBeforeArgs)
        RaiseEvent BeforeColumnAdd(Me, e)
    End Sub
    Friend Sub OnAfterColumnAdd(ByVal e As ColumnAfterArgs)
        RaiseEvent AfterColumnAdd(Me, e)
    End Sub
    Friend Sub OnBeforeColumnRemove(ByVal e As ColumnBeforeArgs)
        RaiseEvent BeforeColumnRemove(Me, e)
    End Sub
    Friend Sub OnAfterColumRemove(ByVal e As ColumnAfterArgs)
        RaiseEvent AfterColumnRemove(Me, e)
    End Sub
    Friend Sub OnBeforeColumnEnter(ByVal e As ColumnBeforeEnterArgs)
        RaiseEvent BeforeColumnEnter(Me, e)
    End Sub
    Friend Sub OnAfterColumnEnter(ByVal e As ColumnAfterArgs)
        RaiseEvent AfterColumnEnter(Me, e)
    End Sub
    Friend Sub OnBeforeColumnLeave(ByVal e As ColumnBeforeLeaveArgs)
        RaiseEvent BeforeColumnLeave(Me, e)
    End Sub
    Friend Sub OnAfterColumnLeave(ByVal e As ColumnAfterArgs)
        RaiseEvent AfterColumnLeave(Me, e)
    End Sub
    Friend Sub OnAfterMoveColumn(ByVal e As MoveColumnArgs)
        RaiseEvent AfterMoveColumn(Me, e)
    End Sub
    Friend Sub OnBeforeCellEnter(ByVal e As CellBeforeArgs)
        RaiseEvent BeforeCellEnter(Me, e)
    End Sub
    Friend Sub OnAfterCellEnter(ByVal e As CellAfterArgs)
        RaiseEvent AfterCellEnter(Me, e)
    End Sub
    Friend Sub OnBeforeCellLeave(ByVal e As CellBeforeArgs)
        RaiseEvent BeforeCellLeave(Me, e)
    End Sub
    Friend Sub OnAfterCellLeave(ByVal e As CellAfterArgs)
        RaiseEvent AfterCellLeave(Me, e)
    End Sub
    Public Sub OnCellValidated(ByVal e As CellEventArgs)
        RaiseEvent CellValidated(Me, e)
    End Sub
    Public Sub OnCellValueChanged(ByVal e As CellEventArgs)
        RaiseEvent CellValueChanged(Me, e)
    End Sub
    Public Sub OnCellBeginEdit(ByVal e As CellBeforeArgs)
        RaiseEvent CellBeginEdit(Me, e)
    End Sub
    Public Sub OnRowValidating(ByVal e As RowBeforeArgs)
        RaiseEvent RowValidating(Me, e)
    End Sub
    Public Sub OnRowValidated(ByVal e As RowAfterArgs)
        RaiseEvent RowValidated(Me, e)
    End Sub
    ''' <summary>
    ''' Raised when Enter follows the find-more trigger text in a cell; a handler that gives
    ''' e.DataSource gets the find-more popup on it.
    ''' </summary>
    Public Sub OnCellFindMore(ByVal e As FindMoreArgs)
        RaiseEvent CellFindMore(Me, e)
    End Sub
    Friend Sub OnBindingDatasource()
        RaiseEvent BindingDatasource()
    End Sub
    Friend Sub OnBindedDatasource()
        RaiseEvent BindedDatasource()
    End Sub

    ''' <summary>
    ''' Runs the column's validating trigger (if any) on a value the handlers accepted.
    ''' </summary>
    Private Sub InnerValidatingTriggers(ByVal e As ValidatingCellEventArgs)
        Dim oColumn As ExportedColumn = Columns(e.ColumnIndex)
        If oColumn.HasValidatingTrigger Then oColumn.ValidatingTrigger.ExecTask(e)
    End Sub

    ''' <summary>
    ''' True when a rejected cell value may still let the focus go (the grid's AutoValidate says so).
    ''' </summary>
    Friend Function F_AllowFocusChange() As Boolean
        Return Me.AutoValidate = AutoValidate.EnableAllowFocusChange
    End Function
#End Region

#Region " Scroll bars "
    Private Property VScrollVisible() As Boolean
        Get
            Return m_VScrollVisible
        End Get
        Set(ByVal value As Boolean)
            m_VScrollVisible = value
            SetScrollVisible(True, value)
        End Set
    End Property

    Private Property HScrollVisible() As Boolean
        Get
            Return m_HScrollVisible
        End Get
        Set(ByVal value As Boolean)
            m_HScrollVisible = value
            SetScrollVisible(False, value)
        End Set
    End Property

    Friend Function GetVScrollWidth() As Integer
        Return If(m_VScrollVisible, SystemInformation.VerticalScrollBarWidth, 0)
    End Function

    Friend Function GetHScrollHeight() As Integer
        Return If(m_HScrollVisible, SystemInformation.HorizontalScrollBarHeight, 0)
    End Function

    Private Sub PlaceScrolls()
        VS.Bounds = m_AreaMgr.RightVScrollArea.ClipRect
        HS.Bounds = m_AreaMgr.BottomHScrollArea.ClipRect
    End Sub

    Private Function MaxRowCountForPage() As Integer
        Return Math.Max(1, RowsCountPerPage())
    End Function

    Private Function MaxColumnCountForPage() As Integer
        Return Math.Max(1, m_ColumnsInfo.RightColumnIndex - m_ColumnsInfo.LeftColumnIndex + 1)
    End Function

    Friend Function GetVSMaxValue() As Integer
        Return Math.Max(m_RowsInfo.MinTopRowIdx, m_RowsInfo.MaxTopRowIdx)
    End Function

    Friend Function GetHSMaxValue() As Integer
        Return Math.Max(m_ColumnsInfo.MinLeftColumnIdx, m_ColumnsInfo.MaxLeftColumnIdx)
    End Function

    Friend ReadOnly Property MaximumVScroll() As Integer
        Get
            Return GetVSMaxValue()
        End Get
    End Property

    Friend Sub F_SetTopRowIndex(ByVal nTopRowIndex As Integer)
        nTopRowIndex = Math.Max(m_RowsInfo.MinTopRowIdx, Math.Min(nTopRowIndex, GetVSMaxValue()))
        m_RowsInfo.TopRowIndex = nTopRowIndex
        If m_VScrollVisible AndAlso nTopRowIndex >= VS.Minimum AndAlso nTopRowIndex <= VS.Maximum Then SetScrollValues(nTopRowIndex, -1)
    End Sub

    Friend Sub F_SetLeftColumnIndex(ByVal nLeftColumnIndex As Integer)
        nLeftColumnIndex = Math.Max(m_ColumnsInfo.MinLeftColumnIdx, Math.Min(nLeftColumnIndex, GetHSMaxValue()))
        m_ColumnsInfo.LeftColumnIndex = nLeftColumnIndex
        If m_HScrollVisible AndAlso nLeftColumnIndex >= HS.Minimum AndAlso nLeftColumnIndex <= HS.Maximum Then SetScrollValues(-1, nLeftColumnIndex)
    End Sub

    Private Sub VS_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If CStr(VS.Tag) = "1" Then Exit Sub
        Dim nOld As Integer = m_OldVScrollValue
        m_OldVScrollValue = VS.Value
        m_RowsInfo.TopRowIndex = VS.Value
        OnVScrollPositionChanged(New ScrollPositionChangedEventArgs(nOld, VS.Value))
    End Sub

    Private Sub HS_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If CStr(HS.Tag) = "1" Then Exit Sub
        Dim nOld As Integer = m_OldHScrollValue
        m_OldHScrollValue = HS.Value
        m_ColumnsInfo.LeftColumnIndex = HS.Value
        OnHScrollPositionChanged(New ScrollPositionChangedEventArgs(nOld, HS.Value))
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If m_VScrollVisible Then F_SetTopRowIndex(m_RowsInfo.TopRowIndex - Math.Sign(e.Delta) * 3)
    End Sub
#End Region

#Region " Mouse move / up "
    Private Sub NetGrid_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim bProcessEvent As Boolean = True
        pDoWithMouseMoveAction(True, e, bProcessEvent)
    End Sub

    ''' <summary>
    ''' Extends a mouse selection while the left button is held in the body, else raises CellMouseMove.
    ''' </summary>
    Private Sub pDoWithMouseMoveAction(ByVal bFromUI As Boolean, ByVal e As MouseEventArgs, ByRef bProcessEvent As Boolean)
        If InvokeRequired Then
            Dim b As Boolean = bProcessEvent
            Invoke(Sub() pDoWithMouseMoveAction(bFromUI, e, b))
            Exit Sub
        End If
        m_MouseMgr.MouseMovePt = e.Location
        Dim nRow As Integer = m_RowsInfo.YToRowIndex(e.Y, m_AreaMgr.LeftHeaderArea)
        Dim nCol As Integer = m_ColumnsInfo.XToColumnIndex(e.X, m_AreaMgr.TopHeaderArea)
        If m_MouseMgr.CurrentMouseAction = NGCurrentMouseAction.maMouseResizing Then
            ' the rubber line follows the mouse until the button is let go
            If m_MouseMgr.MouseSignal = NGMouseSignal.msColumnELResizing Then
                m_MouseMgr.RubberLine.DrawReversibleLine(e.X, 1, e.X, ClientRectangle.Bottom - 1)
            Else
                m_MouseMgr.RubberLine.DrawReversibleLine(1, e.Y, ClientRectangle.Right - 1, e.Y)
            End If
        ElseIf e.Button = MouseButtons.None Then
            ' a column's right edge in the header, or a row's lower edge in the row header, can be dragged
            Dim nResize As Integer = -1
            m_MouseMgr.MouseSignal = NGMouseSignal.msNoSignal
            If AllowUserToResizeColumns AndAlso m_AreaMgr.TopHeaderArea.ClipRect.Contains(e.Location) Then
                nResize = m_ColumnsInfo.XToResizeColumnIndex(e.X, m_AreaMgr.TopHeaderArea)
                If nResize > -1 Then m_MouseMgr.MouseSignal = NGMouseSignal.msColumnELResizing
            ElseIf AllowUserToResizeRows AndAlso m_AreaMgr.LeftHeaderArea.ClipRect.Contains(e.Location) Then
                nResize = m_RowsInfo.YToResizeRowIndex(e.Y, m_AreaMgr.LeftHeaderArea)
                If nResize > -1 Then m_MouseMgr.MouseSignal = NGMouseSignal.msRowTopResizing
            End If
            m_MouseMgr.ResizedRowCol = nResize
            Select Case m_MouseMgr.MouseSignal
                Case NGMouseSignal.msColumnELResizing : UpdateCursor(Cursors.SizeWE)
                Case NGMouseSignal.msRowTopResizing : UpdateCursor(Cursors.SizeNS)
                Case Else : UpdateCursor(Cursors.Default)
            End Select
        End If
        If m_MouseMgr.CurrentMouseAction = NGCurrentMouseAction.maMouseSelecting AndAlso e.Button = MouseButtons.Left Then
            If CellIsValid(nRow, nCol) AndAlso m_MouseMgr.MoveCellIsChange(nRow, nCol) Then
                m_MouseMgr.Row2 = nRow
                m_MouseMgr.Col2 = nCol
                SelectedCells.SetRange(m_MouseMgr.Row1, m_MouseMgr.Col1, nRow, nCol)
            End If
        ElseIf bFromUI AndAlso bProcessEvent AndAlso CellIsValid(nRow, nCol) Then
            OnCellMouseMove(New PositionMouseEventArgs(e, nRow, nCol))
        End If
    End Sub

    ''' <summary>
    ''' A left press in the body starts a mouse selection from the pressed cell.
    ''' </summary>
    Private Sub DoWithMouseDownAction(ByVal e As MouseEventArgs, ByRef bDoWithMouseDown As Boolean)
        If m_MouseMgr.ClickInWhereArea <> lbeAreaType.GridBody Then Exit Sub
        Dim nRow As Integer = m_RowsInfo.YToRowIndex(e.Y, m_AreaMgr.LeftHeaderArea)
        Dim nCol As Integer = m_ColumnsInfo.XToColumnIndex(e.X, m_AreaMgr.TopHeaderArea)
        If Not CellIsValid(nRow, nCol) Then Exit Sub
        m_MouseMgr.Row1 = nRow : m_MouseMgr.Col1 = nCol
        m_MouseMgr.Row2 = nRow : m_MouseMgr.Col2 = nCol
        m_MouseMgr.CurrentMouseAction = NGCurrentMouseAction.maMouseSelecting
    End Sub

    Private Sub NetGrid_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        If m_MouseMgr.CurrentMouseAction = NGCurrentMouseAction.maMouseResizing Then
            ' the dragged edge gives the new width or height (unzoomed)
            m_MouseMgr.RubberLine.RemoveReversibleLine()
            Dim n As Integer = m_MouseMgr.ResizedRowCol
            If m_MouseMgr.MouseSignal = NGMouseSignal.msColumnELResizing AndAlso m_ColumnsInfo.ColumnIsValid(n) Then
                Columns(n).Width = Math.Max(2, CInt((e.X - m_ColumnsInfo.ColumnToX(n, m_AreaMgr.TopHeaderArea) * _zoom) / _zoom))
            ElseIf m_MouseMgr.MouseSignal = NGMouseSignal.msRowTopResizing AndAlso m_RowsInfo.RowIsValid(n) Then
                Rows(n).Height = Math.Max(2, CInt((e.Y - m_RowsInfo.RowToY(n, m_AreaMgr.LeftHeaderArea) * _zoom) / _zoom))
            End If
            StopMouseAction()
            Exit Sub
        End If
        StopMouseAction()
        Dim nRow As Integer = m_RowsInfo.YToRowIndex(e.Y, m_AreaMgr.LeftHeaderArea)
        Dim nCol As Integer = m_ColumnsInfo.XToColumnIndex(e.X, m_AreaMgr.TopHeaderArea)
        Dim oArea As RectArea = m_AreaMgr.MouseInWhereArea(e.Location)
        m_MouseMgr.MouseUpInWhereArea = If(oArea Is Nothing, lbeAreaType.None, oArea.AreaType)
        If m_MouseMgr.MouseUpInWhereArea = lbeAreaType.GridBody Then
            If CellIsValid(nRow, nCol) Then
                OnCellMouseUp(Me, New PositionMouseEventArgs(e, nRow, nCol))
                If e.Button = MouseButtons.Left Then OnCellClick(New PositionEventArgs(nRow, nCol))
            End If
        ElseIf m_MouseMgr.MouseUpInWhereArea = lbeAreaType.TopHeader Then
            If m_ColumnsInfo.ColumnIsValid(nCol) Then
                m_ColumnHeaders.CellMouseUp(nCol, e)
                If e.Button = MouseButtons.Left Then OnColumnHeaderClick(New ColumnAfterArgs(nCol))
            End If
        ElseIf oArea IsNot Nothing Then
            oArea.CellMouseUp(Me, e)
        End If
    End Sub
#End Region

#Region " Geometry helpers (F_*) "
    Friend Function F_CellClipRect(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Rectangle
        Return New Rectangle(m_ColumnsInfo.ColumnToX(nColumnIndex, m_AreaMgr.GridBodyArea), _
                             m_RowsInfo.RowToY(nRowIndex, m_AreaMgr.GridBodyArea), _
                             m_ColumnsInfo.GetColumnDisplayWidth(nColumnIndex), _
                             m_RowsInfo.GetRowHeight(nRowIndex))
    End Function

    Friend Function F_CellClipRect(ByVal oCell As ExportedCell) As Rectangle
        Return m_Cells.F_GetCellCliprect(oCell)
    End Function

    Friend Function F_RangeClipRect(ByVal RowIndex1 As Integer, ByVal ColumnIndex1 As Integer, ByVal RowIndex2 As Integer, ByVal ColumnIndex2 As Integer) As Rectangle
        Return Rectangle.Union(F_CellClipRect(RowIndex1, ColumnIndex1), F_CellClipRect(RowIndex2, ColumnIndex2))
    End Function

    Friend Function F_RangeClipRect(ByVal oRange As MergedRange) As Rectangle
        Return F_RangeClipRect(oRange.StartRowIndex, oRange.StartColumnIndex, oRange.EndRowIndex, oRange.EndColumnIndex)
    End Function

    Friend Function F_RowClipRect(ByVal nRowIndex As Integer) As Rectangle
        Dim rc As Rectangle = m_AreaMgr.GridBodyArea.ClipRect
        Return New Rectangle(rc.X, m_RowsInfo.RowToY(nRowIndex, m_AreaMgr.GridBodyArea), rc.Width, m_RowsInfo.GetRowHeight(nRowIndex))
    End Function

    Friend Function F_ColumnClipRect(ByVal nColumnIndex As Integer) As Rectangle
        Dim rc As Rectangle = m_AreaMgr.GridBodyArea.ClipRect
        Return New Rectangle(m_ColumnsInfo.ColumnToX(nColumnIndex, m_AreaMgr.GridBodyArea), rc.Y, m_ColumnsInfo.GetColumnDisplayWidth(nColumnIndex), rc.Height)
    End Function

    Friend Function F_ColumnHeaderRect(ByVal nColumnIndex As Integer) As Rectangle
        Dim rc As Rectangle = m_AreaMgr.TopHeaderArea.ClipRect
        Return New Rectangle(m_ColumnsInfo.ColumnToX(nColumnIndex, m_AreaMgr.TopHeaderArea), rc.Y, m_ColumnsInfo.GetColumnDisplayWidth(nColumnIndex), rc.Height)
    End Function

    Friend Function F_FindMerge(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer, Optional ByVal inTempRanges As Boolean = False) As MergedRange
        Return m_MergedRanges.FindMerge(nRowIndex, nColumnIndex, inTempRanges)
    End Function

    Friend Function F_CellInVisibleArea(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        Return F_CellClipRect(nRowIndex, nColumnIndex).IntersectsWith(m_AreaMgr.GridBodyArea.ClipRect)
    End Function

    Friend Function F_Visible(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        Return F_CellInVisibleArea(nRowIndex, nColumnIndex)
    End Function

    Friend Function F_ReadOnly(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        Return m_ReadOnly OrElse m_RowsInfo.GetReadOnly(nRowIndex) OrElse m_ColumnsInfo.GetReadOnly(nColumnIndex)
    End Function

    Friend Function F_ReadOnly(ByVal oCell As ExportedCell) As Boolean
        Return F_ReadOnly(oCell.RowIndex, oCell.ColumnIndex)
    End Function

    Friend Function F_IsSelected(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        If m_Selected Is Nothing Then Return False
        Return m_Selected.ContainsCell(nRowIndex, nColumnIndex)
    End Function

    Friend Function F_CellImageWH() As Integer
        Return DefaultCellImageWH
    End Function

    Friend Function F_GetFont(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Font
        Return m_GdiManager.GetFont(m_DefaultCellStyle.Font)
    End Function

    ''' <summary>
    ''' An image given by key or index in the grid's ImageList, or the Image itself.
    ''' </summary>
    Friend Function F_GetImage(ByVal nColumnIndex As Integer, ByVal vImage As Object) As Image
        If vImage Is Nothing Then Return Nothing
        If TypeOf vImage Is Image Then Return CType(vImage, Image)
        If m_ImageList Is Nothing Then Return Nothing
        If TypeOf vImage Is String Then
            If m_ImageList.Images.ContainsKey(CStr(vImage)) Then Return m_ImageList.Images(CStr(vImage))
        ElseIf IsNumeric(vImage) Then
            Dim n As Integer = CInt(vImage)
            If n >= 0 AndAlso n < m_ImageList.Images.Count Then Return m_ImageList.Images(n)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The part of a cell an editor covers: the cell less the tree indent of a tree row.
    ''' </summary>
    Friend Function F_CellEditorRect(ByVal rcCell As Rectangle, ByVal oColumn As ExportedColumn, ByVal oStyle As Style, Optional ByVal oRow As ExportedRow = Nothing) As Rectangle
        Dim rc As Rectangle = rcCell
        If oRow IsNot Nothing AndAlso oColumn.ColumnType = NetGridColumnType.TreeNode AndAlso oRow.HasTreeNode Then
            Dim nIndent As Integer = (oRow.RowTreeNode.NodeLevel + 1) * F_CellImageWH()
            rc = New Rectangle(rc.X + nIndent, rc.Y, Math.Max(0, rc.Width - nIndent), rc.Height)
        End If
        Return rc
    End Function

    Friend Function F_GetCheckBoxRect(ByVal rcCell As Rectangle) As Rectangle
        Dim n As Integer = Math.Min(13, Math.Min(rcCell.Width, rcCell.Height) - 2)
        Return New Rectangle(rcCell.X + (rcCell.Width - n) \ 2, rcCell.Y + (rcCell.Height - n) \ 2, n, n)
    End Function

    Friend Function F_GetColumnButtonRect(ByVal oColumn As ExportedColumn, ByVal rcCell As Rectangle) As Rectangle
        If oColumn.ColumnType = NetGridColumnType.Button Then Return Rectangle.Inflate(rcCell, -1, -1)
        Dim w As Integer = Math.Min(rcCell.Height, 18)
        Return New Rectangle(rcCell.Right - w, rcCell.Y + 1, w - 1, rcCell.Height - 2)
    End Function

    Friend Sub F_PlaceEditor(ByVal oEditor As EditControlBase)
        If oEditor.Control IsNot Nothing AndAlso Not Controls.Contains(oEditor.Control) Then Controls.Add(oEditor.Control)
        m_EditingControl = oEditor
    End Sub
#End Region

End Class
