' Supplies the grid control's public behaviour on top of its row, column, area, mouse and editor
' managers: scrolling a row or column into view, keyboard routing, mouse-drag auto-scrolling, the
' find-more dialog, save validation, column sizing, row and column drag-and-drop, and small
' helpers for editing, searching and naming rows. Keyboard input flows from ProcessCmdKey through
' a cancellable preview event, the key manager and then OnProcessKeyPress to the current cell's
' controller. While a mouse selection is active, SafeStartThread runs TimerLoop on a worker
' thread, and SetScrollValues and SetScrollVisible marshal scroll-bar changes back to the UI
' thread through Invoke. Lazily created helpers (tool tip, find-more arguments, config file) are
' built on first access and then reused.
Imports beldeLio.Enums
Imports beldeLio.Appearances
Imports beldeLio.lbnCommon

Partial Public Class NetGrid
    Inherits System.Windows.Forms.UserControl
    Implements beldeLio.lbnCommon.IFindMore
    Implements IReadWrite

#Region "Methods"

    Public Sub EnsureRowVisible(ByVal vRowIndex As Object)
        Dim lRowIndex As Integer
        ' F_GetIndex resolves the Object argument to a row index; a negative result means there is
        ' nothing to show. A row that is already fully visible leaves TopRowIndex unchanged.
        lRowIndex = m_RowsInfo.F_GetIndex(vRowIndex)
        If lRowIndex < 0 Then
            Exit Sub
        ElseIf lRowIndex < m_RowsInfo.TopRowIndex Then
            m_RowsInfo.TopRowIndex = lRowIndex
        ElseIf lRowIndex > m_RowsInfo.BottomWholeVisibleRowIdx Then
            ' Below the last whole visible row: CalcTopRowIndex works out, against the body area,
            ' the top index that brings this row into view.
            m_RowsInfo.TopRowIndex = m_RowsInfo.CalcTopRowIndex(lRowIndex, m_AreaMgr.GridBodyArea)
        End If
    End Sub

    Public Sub EnsureColumnVisible(ByVal vColumnIndex As Object)
        Dim lColumnIndex As Integer
        ' Same scheme as EnsureRowVisible, applied horizontally: a column left of the view becomes
        ' the left column, and one past the last whole visible column gets a left index from
        ' CalcLeftColumnIndex over the top header area.
        lColumnIndex = m_ColumnsInfo.F_GetIndex(vColumnIndex)
        If lColumnIndex < 0 Then
            Exit Sub
        ElseIf lColumnIndex < m_ColumnsInfo.LeftColumnIndex Then
            m_ColumnsInfo.LeftColumnIndex = lColumnIndex
        ElseIf lColumnIndex > m_ColumnsInfo.RightWholeVisibleColumnIdx Then
            m_ColumnsInfo.LeftColumnIndex = m_ColumnsInfo.CalcLeftColumnIndex(lColumnIndex, m_AreaMgr.TopHeaderArea)
        End If
    End Sub

    Public Function CellIsValid(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        If m_RowsInfo.RowIsValid(nRowIndex) = False Then
            ' Returning 0 from a Boolean function converts to False.
            Return 0
        ElseIf m_ColumnsInfo.ColumnIsValid(nColumnIndex) = False Then
            Return 0
        End If
        Return True
    End Function

    Public Function RowIsValid(ByVal nRowIndex As Integer) As Boolean
        Return m_RowsInfo.RowIsValid(nRowIndex)
    End Function

    Public Function ColumnIsValid(ByVal nColumnIndex As Integer) As Boolean
        Return m_ColumnsInfo.ColumnIsValid(nColumnIndex)
    End Function

#End Region

#Region "Process the key pressed"
    ''' <summary>
    ''' Forwards plain character keys to the controller of the current (merged-start) cell as a
    ''' synthetic key press, so typing on a selected cell reaches the cell even when no editor is
    ''' open. It always returns 0, that is False.
    ''' </summary>
    Protected Overridable Function OnProcessKeyPress(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim MergedStartCell As ExportedCell
        MergedStartCell = CurrentCell.GetMergedStartCell
        If MergedStartCell.IsValid Then
            Dim CellCtr As Controllers.CellControllerBase
            ' The controller is looked up by column and then reset and given the cell's rectangles
            ' before the key press, because one controller instance serves every cell in that
            ' column.
            CellCtr = CellsInfo.CellControlMgr.GetCellController(MergedStartCell.Column)
            CellCtr.Reset()
            CellCtr.CalcCellRects(MergedStartCell)
            Dim cKey As Char
            cKey = ""
            Select Case keyData
                ' keyData carries modifier bits, so Shift+A (Keys.A Or Keys.Shift) lies outside
                ' these ranges; only unmodified letters and digits match here.
                Case Keys.A To Keys.Z, Keys.NumPad0 To Keys.NumPad9, Keys.D0 To Keys.D9
                    If keyData >= Keys.NumPad0 AndAlso keyData <= Keys.NumPad9 Then
                        ' Numpad digits are mapped onto the top-row digit codes: NumPad5 is 101,
                        ' so 101 - 96 + 48 = 53, which is the character "5".
                        cKey = Chr(keyData - Keys.NumPad0 + Keys.D0)
                    Else
                        ' Key codes A–Z equal their uppercase ASCII codes, so Keys.A (65) gives
                        ' "A".
                        cKey = Chr(keyData)
                    End If
                    Dim KPArgs As New KeyPressEventArgs(cKey)
                    CellCtr.CellKeyPress(MergedStartCell, KPArgs)
                ' These keys reach the controller with a key-press character that is not derived
                ' from keyData.
                Case Keys.Delete, Keys.Space, Keys.Shift, Keys.ShiftKey Or Keys.Shift, Keys.LShiftKey
                    cKey = ""
                    Dim KPArgs As New KeyPressEventArgs(cKey)
                    CellCtr.CellKeyPress(MergedStartCell, KPArgs)
            End Select
        End If
        Return 0
    End Function

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' KeyDownButton is reset on every key and set only for Control and Shift, so the mouse
        ' manager sees which modifier is held for the next click (for example extending or adding
        ' to a selection).
        m_MouseMgr.KeyDownButton = Keys.None
        Select Case keyData
            Case Keys.ControlKey, Keys.Control, Keys.LButton Or Keys.ShiftKey Or Keys.Control
                m_MouseMgr.KeyDownButton = Keys.ControlKey
            Case Keys.ShiftKey, Keys.Shift, Keys.ShiftKey Or Keys.Shift
                m_MouseMgr.KeyDownButton = Keys.ShiftKey
        End Select

        Dim MergedStartCell As ExportedCell
        MergedStartCell = CurrentCell.GetMergedStartCell
        Dim ACell As PositionPreviewKeyDownArgs
        ACell = New PositionPreviewKeyDownArgs(keyData, MergedStartCell.RowIndex, MergedStartCell.ColumnIndex)
        ' Subscribers to the preview event can set Cancel to swallow the key completely; returning
        ' True tells WinForms the key was handled.
        OnCellPreviewKeyDown(ACell)
        If ACell.Cancel Then
            Return True
        End If

        Dim bKeyPressed As Boolean
        bKeyPressed = False

        ' The key manager gets the first chance; only when it does not claim the key is it offered
        ' to the cell controller as a character.
        bKeyPressed = m_KeyPressManager.OnProcessCmdKey(msg, keyData)
        If bKeyPressed = False Then
            bKeyPressed = OnProcessKeyPress(msg, keyData)
        End If
        Dim bRet As Boolean
        ' The base handler always runs, whether or not the key was handled above.
        bRet = MyBase.ProcessCmdKey(msg, keyData)
        Select Case keyData
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                ' When a TextBox editor is active, arrows return False so they stay with the text
                ' box for caret movement; otherwise they are marked handled so they do not move
                ' focus to another control.
                If TypeOf Me.ActiveControl Is TextBox Then
                    Return False
                Else
                    Return True
                End If
            Case Else
                Return bRet
        End Select
    End Function

#End Region

    Private Sub UpdateCursor(ByVal newCursor As System.Windows.Forms.Cursor)
        ' Assigns only a non-null cursor that differs from the current one, so repeated mouse
        ' moves do not keep resetting the same cursor.
        If Not newCursor Is Nothing AndAlso Me.Cursor Is newCursor = False Then
            Me.Cursor = newCursor
        End If
    End Sub

    Private Sub StopMouseAction()
        ' The worker thread is stopped before the mouse action is cleared.
        SafeStopThread()
        m_MouseMgr.ClearCurrentMouseAction()
    End Sub

    Private Sub SafeStartThread()
        ' m_tmrEndInt works as a running counter: the thread starts only when it is below 1, so
        ' repeated calls while selecting do not start a second TimerLoop.
        If m_tmrEndInt < 1 Then
            m_tmrPassedTime = 1
            m_Thread = New System.Threading.Thread(AddressOf TimerLoop)
            System.Threading.Interlocked.Increment(m_tmrEndInt)
            m_Thread.Start()
        End If
    End Sub

    ''' <summary>
    ''' The counter is decremented before Abort so TimerLoop's loop and exit checks see it below 1;
    ''' any exception from Abort is ignored and the thread reference and tick count are reset either
    ''' way.
    ''' </summary>
    Private Sub SafeStopThread()
        If m_tmrEndInt > 0 Then
            Try
                System.Threading.Interlocked.Decrement(m_tmrEndInt)
                m_Thread.Abort()
            Catch ex As Exception
            End Try
            m_Thread = Nothing
            m_tmrPassedTime = 1
        End If
    End Sub

    Delegate Sub SetScrollValuesCallback(ByVal vsValue As Integer, ByVal hsValue As Integer)
    ''' <summary>
    ''' Sets one scroll bar at a time: a vsValue of -1 or more is applied to VS and hsValue is then
    ''' ignored; pass -1 for vsValue to set HS only. Called from the TimerLoop thread, it re-enters
    ''' itself on the UI thread through Invoke.
    ''' </summary>
    Public Sub SetScrollValues(ByVal vsValue As Integer, ByVal hsValue As Integer)
        If vsValue > -1 Then
            If VS.InvokeRequired Then
                Dim d As New SetScrollValuesCallback(AddressOf SetScrollValues)
                Me.Invoke(d, New Object() {vsValue, hsValue})
            Else
                ' Tag reads "1" only while Value is being assigned from here and is cleared right
                ' after.
                VS.Tag = "1"
                VS.Value = vsValue
                VS.Tag = ""
            End If
        Else
            If hsValue > -1 Then
                If HS.InvokeRequired Then
                    Dim d As New SetScrollValuesCallback(AddressOf SetScrollValues)
                    Me.Invoke(d, New Object() {vsValue, hsValue})
                Else
                    HS.Tag = "1"
                    HS.Value = hsValue
                    HS.Tag = ""
                End If
            End If
        End If
    End Sub

    Delegate Sub SetScrollVisiblesCallback(ByVal VsOrHs As Boolean, ByVal bVisible As Boolean)

    ''' <summary>
    ''' VsOrHs True handles the vertical bar, False the horizontal one; like SetScrollValues it
    ''' re-invokes itself on the UI thread when needed.
    ''' </summary>
    Public Sub SetScrollVisible(ByVal VsOrHs As Boolean, ByVal bVisible As Boolean)
        If VsOrHs = True Then
            If VS.InvokeRequired Then
                Dim d As New SetScrollVisiblesCallback(AddressOf SetScrollVisible)
                Me.Invoke(d, New Object() {VsOrHs, bVisible})
            Else
                If VS.Visible <> bVisible Then
                    VS.Visible = bVisible
                End If

                If bVisible = False Then
                    ' Hiding a bar resets the stored scroll value and scrolls back to the first
                    ' row.
                    m_OldVScrollValue = 0
                    m_RowsInfo.TopRowIndex = 0
                Else
                    Dim nMaximum As Integer
                    VS.Tag = "1"
                    VS.Minimum = m_RowsInfo.MinTopRowIdx
                    VS.LargeChange = MaxRowCountForPage()
                    ' Maximum is the largest top row plus one page, capped at the row count: with
                    ' 100 rows, a page of 20 and MaxTopRowIdx 80 it becomes 100.
                    nMaximum = m_RowsInfo.MaxTopRowIdx + VS.LargeChange
                    If nMaximum > m_RowsInfo.Count Then
                        nMaximum = m_RowsInfo.Count
                    End If
                    VS.Maximum = nMaximum

                    If VS.Value <> m_RowsInfo.TopRowIndex AndAlso m_RowsInfo.TopRowIndex > -1 AndAlso m_RowsInfo.TopRowIndex < m_RowsInfo.Count Then
                        ' Synchronises the bar with a valid TopRowIndex; the nested
                        ' SetScrollValues clears Tag itself before this method clears it again.
                        SetScrollValues(m_RowsInfo.TopRowIndex, -1)
                    End If
                    VS.Tag = ""
                End If
            End If
        Else
            If HS.InvokeRequired Then
                Dim d As New SetScrollVisiblesCallback(AddressOf SetScrollVisible)
                Me.Invoke(d, New Object() {VsOrHs, bVisible})
            Else
                If HS.Visible <> bVisible Then
                    HS.Visible = bVisible
                End If

                If bVisible = False Then
                    m_OldHScrollValue = 0
                    m_ColumnsInfo.LeftColumnIndex = 0
                Else
                    Dim nMaximum As Integer
                    HS.Tag = "1"
                    HS.Minimum = m_ColumnsInfo.MinLeftColumnIdx
                    HS.LargeChange = MaxColumnCountForPage()
                    nMaximum = m_ColumnsInfo.MaxLeftColumnIdx + HS.LargeChange
                    ' Right-frozen columns never scroll, so they are left out of the horizontal
                    ' maximum.
                    If nMaximum > (m_ColumnsInfo.Count - m_ColumnsInfo.RightFrozenCount) Then
                        nMaximum = m_ColumnsInfo.Count - m_ColumnsInfo.RightFrozenCount
                    End If
                    HS.Maximum = nMaximum

                    If HS.Value <> m_ColumnsInfo.LeftColumnIndex AndAlso m_ColumnsInfo.LeftColumnIndex > -1 AndAlso m_ColumnsInfo.LeftColumnIndex < m_ColumnsInfo.Count Then
                        SetScrollValues(-1, m_ColumnsInfo.LeftColumnIndex)
                    End If
                    HS.Tag = ""
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs on the worker thread started by SafeStartThread and keeps going while the counter is
    ''' positive and a mouse selection is in progress. About every 50 ms it checks whether the last
    ''' mouse point is outside the body; if so it replays a left-button move at that point so the
    ''' selection keeps extending and scrolling while the mouse is held still.
    ''' </summary>
    Sub TimerLoop()
        Dim MoveRect As Rectangle
        ' The body rectangle is read once, so a resize during the drag is not picked up by this
        ' loop.
        MoveRect = m_AreaMgr.GridBodyArea.ClipRect
        Try
            Do While m_tmrEndInt > 0 AndAlso m_MouseMgr.CurrentMouseAction = beldeLio.Enums.NGCurrentMouseAction.maMouseSelecting
                With m_MouseMgr
                    Dim IsTBeyond As Boolean
                    Dim x As Integer
                    Dim y As Integer
                    x = .MouseMovePt.X
                    y = .MouseMovePt.Y
                    IsTBeyond = False
                    ' Right and bottom are compared with the body rectangle, while left and top
                    ' are compared with 0.
                    If x > MoveRect.Right Then
                        IsTBeyond = True
                    ElseIf x < 0 Then
                        IsTBeyond = True
                    ElseIf y > MoveRect.Bottom Then
                        IsTBeyond = True
                    ElseIf y < 0 Then
                        IsTBeyond = True
                    End If

                    If IsTBeyond Then
                        .NotSetTimerEnable = True
                        ' The synthetic event reports button Left with a click count of -1;
                        ' NotSetTimerEnable is set on the mouse manager just before it is
                        ' processed.
                        Dim e As New MouseEventArgs(MouseButtons.Left, -1, .MouseMovePt.X, .MouseMovePt.Y, 1)
                        Dim bProcessEvent As Boolean
                        bProcessEvent = True
                        pDoWithMouseMoveAction(False, e, bProcessEvent)
                    End If

                    ' Re-checked after the replayed move, which may have stopped the selection and
                    ' the thread.
                    If m_tmrEndInt < 1 Then
                        Exit Sub
                    End If
                    ' m_tmrPassedTime counts the ticks since the thread was started.
                    System.Threading.Interlocked.Increment(m_tmrPassedTime)
                    System.Threading.Thread.Sleep(50)
                End With
            Loop
        Catch ex As Exception
        End Try
    End Sub

    ' Property:  MyToolTip - Initializes a new instance of the enhanced NetToolTip class
    '
    Friend ReadOnly Property MyToolTip() As NetToolTip
        Get
            ' Created on first use and added as a child control, brought to the front so it draws
            ' above the grid body, and kept hidden until ShowMyToolTip is called.
            If m_MyToolTip Is Nothing Then
                m_MyToolTip = New NetToolTip(MeasureText)
                m_MyToolTip.Visible = False
                Me.Controls.Add(m_MyToolTip)
                m_MyToolTip.BringToFront()
                m_MyToolTip.Hide()
            End If
            Return m_MyToolTip
        End Get
    End Property

    Friend Sub ShowMyToolTip(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer, ByVal ShowAt As Point, ByVal sToolTip As String, Optional ByVal sTitle As String = "")
        MyToolTip.Show(RowIndex, ColumnIndex, ShowAt, sToolTip, sTitle)
    End Sub

    Friend Sub HideMyToolTip()
        MyToolTip.Hide()
    End Sub

    Friend Function F_CreateContextMenuStrip() As ContextMenuStrip
        ' Returns a new, empty menu on every call; the caller owns it and fills it.
        Dim ctxMenu As New ContextMenuStrip()
        Return ctxMenu
    End Function

    Public Sub OnClickContextMenuItem(ByVal e As Menus.MenuArgs)

    End Sub

#Region "Find more "
    ''' <summary>
    ''' Stores the data source and format string in the shared FindMoreDlgArgs, then opens the
    ''' dialog with the grid itself as the IFindMore callback.
    ''' </summary>
    Public Sub ShowFindMoreDlg(ByVal oFindMoreDataSource As Object, Optional ByVal sFormatString As String = "")
        FindMoreDlgArgs.DataSource = oFindMoreDataSource
        FindMoreDlgArgs.FormatString = sFormatString
        ShowFindMoreDlg(CType(Me, IFindMore))
    End Sub

    Public Sub ShowFindMoreDlg(ByVal oFindMore As IFindMore, ByVal oFindArgs As lbnCommon.FindMoreDlgArgs)
        ' The dialog is modal and is disposed when it closes; a picked value comes back through
        ' the IFindMore callbacks (GetBackValue).
        Using dlg As New frmFindMore(oFindMore, oFindArgs)
            If dlg.ShowDialog = DialogResult.OK Then
            End If
        End Using
    End Sub

    Public Sub ShowFindMoreDlg(ByVal oFindMore As IFindMore)
        ShowFindMoreDlg(oFindMore, FindMoreDlgArgs)
    End Sub

    Public Sub ShowFindMoreDlg()
        ShowFindMoreDlg(CType(Me, IFindMore), FindMoreDlgArgs)
    End Sub

    Public Sub ShowFindMoreDlg(ByVal e As beldeLio.lbnCommon.FindMoreArgs)
        ' The values are copied into the stored arguments, and e itself is then passed as
        ' FindMoreDlgArgs, so e must actually be of that type or the cast throws.
        FindMoreDlgArgs.CopyFrom(e)
        ShowFindMoreDlg(CType(Me, IFindMore), CType(e, lbnCommon.FindMoreDlgArgs))
    End Sub

    ''' <summary>
    ''' The IFindMore members read from and write to the same FindMoreDlgArgs instance that the
    ''' ShowFindMoreDlg overloads fill.
    ''' </summary>
    Protected Function FormatString() As String Implements beldeLio.lbnCommon.IFindMore.FormatString
        Return FindMoreDlgArgs.FormatString
    End Function

    Protected Function GetFindMoreDataSource() As Object Implements beldeLio.lbnCommon.IFindMore.GetDataSource
        Return FindMoreDlgArgs.DataSource
    End Function

    Protected Sub GetBackValue(ByVal oCell As ExportedCell) Implements beldeLio.lbnCommon.IFindMore.GetBackValue
        ' Nothing is returned while no editing control exists, even when the current cell could
        ' take the value.
        If m_EditingControl Is Nothing OrElse oCell.IsValid = False Then Exit Sub
        ' An open editor receives the picked value as its text; otherwise the value goes straight
        ' into the current cell.
        If EditorManager.IsStartEditing Then
            EditingControl.SetText(oCell.Value)
        ElseIf CurrentCell.IsValid Then
            CurrentCell.Value = oCell.Value
        End If
    End Sub

    ''' <summary>
    ''' The char input to the cell to show more things
    ''' </summary>
    ''' <value>A string better no more than one character. If multi character was set, only last character would be used.</value>
    ''' <returns>The string set to the current property</returns>
    ''' <remarks>Default value is "?".</remarks>
    <System.ComponentModel.Category("FindMoreTriggerChar")> _
    <System.ComponentModel.DefaultValue("?")> _
    Public Property FindMoreTriggerChar() As String
        Get
            Return m_FindMoreTriggerChar
        End Get
        Set(ByVal Value As String)
            m_FindMoreTriggerChar = Value
        End Set
    End Property

    Public ReadOnly Property FindMoreDlgArgs() As lbnCommon.FindMoreDlgArgs
        Get
            ' Created on first access, so the stored data source and format persist from one
            ' dialog call to the next.
            If m_FindMoreDlgArgs Is Nothing Then
                m_FindMoreDlgArgs = New lbnCommon.FindMoreDlgArgs()
            End If
            Return CType(m_FindMoreDlgArgs, lbnCommon.FindMoreDlgArgs)
        End Get
    End Property
#End Region

#Region "Auto Save"


    Public Sub ClearErrors()
        m_CellErrors.Clear()
    End Sub

    Public Function HasError() As Boolean
        Return m_CellErrors.Count > 0
    End Function

    Public Sub ShowDataSourceErrors()
        m_Cells.ShowDataSourceErrors()
    End Sub

    Public Function DataSourceHasErrors() As Boolean
        Return m_Cells.DataSourceHasErrors
    End Function

    ''' <summary>
    ''' Returns False when row validation is cancelled or when any cell error is recorded after the
    ''' rows' own pre-save step.
    ''' </summary>
    Public Function BeforeSaving() As Boolean
        ' Only a changed current row is validated here, because its edits may not yet have passed
        ' through row validation.
        If CurrentCell.IsValid AndAlso Rows(CurrentRowIndex).Changed Then
            Dim args As New lbnCommon.RowBeforeArgs(CurrentRowIndex)
            OnRowValidating(args)
            If args.Cancel Then Return False
            ' Changed is checked again after validating, so OnRowValidated fires only for a row
            ' that is still marked changed.
            If Rows(CurrentRowIndex).Changed Then
                Dim aft As New RowAfterArgs(CurrentRowIndex)
                OnRowValidated(aft)
            End If
        End If
        m_RowsInfo.OnBeforeSaving()
        If HasError() Then
            Return False
        End If
        Return True
    End Function

    Public Sub AfterSaving()
        ' BeginUpdate and EndUpdate(False) bracket the post-save updates of rows and columns.
        BeginUpdate()
        m_RowsInfo.OnAfterSaving()
        m_ColumnsInfo.OnAfterSaving()
        EndUpdate(False)
    End Sub


#End Region

#Region "AutoResize Column"
    Public Sub AutoResizeColumn(ByVal vColumn As Object)
        m_ColumnsInfo.AutoResizeColumn(vColumn)
    End Sub

    Public Sub AutoResizeColumns()
        m_ColumnsInfo.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Widens the given column so that the visible columns fill the header width; a column that
    ''' is already wider keeps its width.
    ''' </summary>
    Public Sub ExpandPointedColumnWidth(ByVal vColumnIndex As Object)
        ' Area rectangles are recalculated first so the header width used below is current.
        CalcAreaRects()
        Dim oColumn As lbnCommon.ExportedColumn = Me.Columns(vColumnIndex)
        Dim nOthers As Integer = 0
        For i As Integer = 0 To Me.Columns.Count - 1
            If i <> oColumn.Index AndAlso Me.Columns(i).Visible Then nOthers += Me.Columns(i).Width
        Next
        ' The header width is divided by Zoom to get unzoomed units: a 1000 px header at zoom 1.25
        ' is 800; with 500 used by the other visible columns the target is 800 - 500 - 1 = 299, so
        ' a 200-wide column grows to 299.
        Dim nWidth As Integer = CInt(m_AreaMgr.TopHeaderArea.ClipRect.Width / Me.Zoom) - nOthers - 1
        If nWidth > oColumn.Width Then oColumn.Width = nWidth
    End Sub
#End Region

    Public Sub AutoAddLastEmptyRow()
        m_Cells.AutoAddLastEmptyRow()
    End Sub

#Region "Drag and Drop Action"

#Region "Handle the drag and drop action"
#Region "  Drop Effect"

    ''' <summary>
    ''' While a row or column is being dragged, moving near the client edges scrolls the grid one
    ''' step per DragOver event, giving auto-scroll during the move.
    ''' </summary>
    Private Sub NetGrid_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.Copy
        Dim ClientPt As Point
        With Me
            ClientPt = .PointToClient(New Point(e.X, e.Y))
            Dim RightBottomBounds As System.Drawing.Rectangle
            RightBottomBounds = .ClientRectangle
            Select Case (m_MouseMgr.CurrentMouseAction)
                Case Enums.NGCurrentMouseAction.maMovingColumn, Enums.NGCurrentMouseAction.maMovingRow
                    Dim RowArea As Rectangle

                    ' The trigger area is the client rectangle inset by half a default column
                    ' width and half a default row height, with the horizontal scroll bar's height
                    ' also removed from the bottom. For a 400 px wide client with default width
                    ' 80, the area spans 40 to 360, so x > 360 scrolls right.
                    RowArea.X = RightBottomBounds.X + (m_ColumnsInfo.DefaultColumnWidth / 2)
                    RowArea.Y = RightBottomBounds.Y + (m_RowsInfo.DefaultRowHeight / 2)
                    RowArea.Width = RightBottomBounds.Width - m_ColumnsInfo.DefaultColumnWidth
                    RowArea.Height = RightBottomBounds.Height - m_RowsInfo.DefaultRowHeight - GetHScrollHeight()
                    ' A row move scrolls vertically only when the vertical bar is visible;
                    ' otherwise, and for column moves, the horizontal bar is used if visible.
                    If (m_MouseMgr.CurrentMouseAction = Enums.NGCurrentMouseAction.maMovingRow) AndAlso VScrollVisible Then
                        If ClientPt.Y > RowArea.Bottom Then
                            .F_SetTopRowIndex(m_RowsInfo.TopRowIndex + 1)
                        ElseIf ClientPt.Y < RowArea.Top Then
                            .F_SetTopRowIndex(m_RowsInfo.TopRowIndex - 1)
                        End If
                    ElseIf HScrollVisible Then
                        If ClientPt.X > RowArea.Right Then
                            .F_SetLeftColumnIndex(m_ColumnsInfo.LeftColumnIndex + 1)
                        ElseIf ClientPt.X < RowArea.Left Then
                            .F_SetLeftColumnIndex(m_ColumnsInfo.LeftColumnIndex - 1)
                        End If
                    End If

                Case Else
            End Select
            ' The mouse manager sees every DragOver, whatever the current action.
            m_MouseMgr.DragOver(e)
        End With
    End Sub

    ''' <summary>
    ''' Accepts only text payloads; the moved item is relocated to the row or column under the drop
    ''' point, and the mouse action is cleared on every exit path.
    ''' </summary>
    Private Sub NetGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.Text) Then
            Dim PtOrgAt As Point = New Point(e.X, e.Y)
            Dim ClientPt As Point = Me.PointToClient(PtOrgAt)
            Dim sDragData As String
            sDragData = e.Data.GetData(DataFormats.Text).ToString
            Dim nDragItemIndex As Integer
            nDragItemIndex = -1
            ' The payload is text naming "Row" or "Column" with the index after ":", e.g. "Row:3".
            ' A non-numeric index ends the drop.
            If InStr(sDragData, "Row", CompareMethod.Text) > 0 Then
                If Integer.TryParse(Trim(RightString(sDragData, ":")), nDragItemIndex) = False OrElse RowIsValid(nDragItemIndex) = False Then
                    m_MouseMgr.ClearCurrentMouseAction()
                    Exit Sub
                End If
                Dim dpRowIndex As Integer
                ' Drops above or below the rows are clamped to the first or last row index.
                dpRowIndex = m_RowsInfo.YToRowIndex(ClientPt.Y, m_AreaMgr.LeftHeaderArea)
                If dpRowIndex = Enums.ExportedRowCol.rcOverTop Then
                    dpRowIndex = 0
                ElseIf dpRowIndex = Enums.ExportedRowCol.rcOverBottom Then
                    dpRowIndex = m_RowsInfo.UBound
                End If
                If dpRowIndex <> nDragItemIndex Then
                    BeginUpdate()
                    Dim Old_CurrentRowIndex As Integer
                    Old_CurrentRowIndex = CurrentRowIndex
                    m_RowsInfo.MoveTo(nDragItemIndex, dpRowIndex)
                    ' When the moved row was the current row, the current row follows it to its
                    ' new index.
                    If Old_CurrentRowIndex = nDragItemIndex Then
                        RowsInfo.F_RestoreCurrentRow(dpRowIndex)
                        CurrentCell.Refresh()
                    End If
                    EndUpdate(False)
                End If
            ElseIf InStr(sDragData, "Column", CompareMethod.Text) > 0 Then
                If Integer.TryParse(Trim(RightString(sDragData, ":")), nDragItemIndex) = False OrElse ColumnIsValid(nDragItemIndex) = False Then
                    m_MouseMgr.ClearCurrentMouseAction()
                    Exit Sub
                End If
                Dim dpColumnIndex As Integer
                ' Drops beyond the left or right edge are clamped to the first or last column
                ' index.
                dpColumnIndex = m_ColumnsInfo.XToColumnIndex(ClientPt.X, m_AreaMgr.TopHeaderArea)
                If dpColumnIndex = Enums.ExportedRowCol.rcOverLeft Then
                    dpColumnIndex = 0
                ElseIf dpColumnIndex = Enums.ExportedRowCol.rcOverRight Then
                    dpColumnIndex = m_ColumnsInfo.UBound()
                End If
                If dpColumnIndex <> nDragItemIndex Then
                    BeginUpdate()
                    Dim OldCurrentColumnIndex As Integer
                    OldCurrentColumnIndex = CurrentColumnIndex
                    m_ColumnsInfo.MoveTo(nDragItemIndex, dpColumnIndex)
                    If OldCurrentColumnIndex = nDragItemIndex Then
                        ColumnsInfo.F_RestoreCurrentColumn(dpColumnIndex)
                        CurrentCell.Refresh()
                    End If
                    EndUpdate(False)
                End If

            End If
        End If
        m_MouseMgr.ClearCurrentMouseAction()
    End Sub

    Private Sub NetGrid_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    End Sub
    Private Sub NetGrid_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Leaving the control during a drag cancels the pending move.
        m_MouseMgr.ClearCurrentMouseAction()
    End Sub
#End Region

#Region "Copy DragCursor"


    Private Sub NetGrid_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        ' The default drag cursors are turned off so the grid's own copy cursor is shown.
        e.UseDefaultCursors = False
        DragCursor.gEffect = lbnGCursor.gCursor.eEffect.Copy
        System.Windows.Forms.Cursor.Current = DragCursor.CurrentCursor
    End Sub
#End Region


#End Region
#End Region

    ''' <summary>
    ''' Updates identity values for rows 0 to the last row, leaving out the last row when it is null
    ''' or empty. Only that one trailing row is checked; an empty grid (UBound -1) updates nothing.
    ''' </summary>
    Public Sub UpdateIdenfityValues()
        Dim nRowIdx As Integer
        'get last row
        nRowIdx = Rows.UBound
        If nRowIdx >= 0 AndAlso Rows(nRowIdx).IsNullOrEmpty(True) Then
            nRowIdx -= 1
        End If
        If nRowIdx >= 0 Then
            m_RowsInfo.UpdateIdenfityValues(0, nRowIdx)
        End If
    End Sub

    Public Sub UpdateIdenfityValues(ByVal StartRowIndex As Integer, ByVal EndRowIndex As Integer)
        m_RowsInfo.UpdateIdenfityValues(StartRowIndex, EndRowIndex)
    End Sub

    Public Sub UpdateMustValues()
        ' Covers every row from 0 to Rows.UBound, with no special case for a trailing empty row.
        m_RowsInfo.UpdateMustValues(0, Rows.UBound)
    End Sub

    Public Sub UpdateMustValues(ByVal StartRowIndex As Integer, ByVal EndRowIndex As Integer)
        m_RowsInfo.UpdateMustValues(StartRowIndex, EndRowIndex)
    End Sub

    ''' <summary>
    ''' Validation is skipped when StopValidateGrid is set, or when the parent's Tag, compared in
    ''' lower case, is "exit", "novalidation" or "close".
    ''' </summary>
    Public Overridable Function OnNoValidation() As Boolean
        If m_StopValidateGrid = True Then
            Return True
        End If
        If Me.Parent Is Nothing = False Then
            Dim sTagName As String
            sTagName = LCase(Me.Parent.Tag)
            Select Case sTagName
                Case "exit", "novalidation", "close" ' need not validate.
                    Return True
            End Select
        End If
        Return False
    End Function

    Public Property StopValidateGrid() As Boolean
        Get
            Return m_StopValidateGrid
        End Get
        Set(ByVal Value As Boolean)
            m_StopValidateGrid = Value
        End Set
    End Property

#Region "Font Style properties"

    Public Overloads Sub [SetViewStyle](ByVal eViewStyle As NetGridViewStyle)
        SqlMgr.SetGridViewStyle(eViewStyle)
    End Sub
#End Region


#Region "Start Edit the special cell"

    ''' <summary>
    ''' Start edit a cell value
    ''' </summary>
    ''' <param name="oCell">The cell to be Edit</param>
    ''' <remarks></remarks>
    Public Sub [StartEdit](ByVal oCell As ExportedCell)
        ' Read-only cells are left alone; otherwise the cell becomes current before the editor is
        ' placed on it.
        If oCell.ReadOnly = True Then
            Exit Sub
        End If
        Me.CurrentCell = oCell
        EditorManager.PlaceEditor(oCell.RowIndex, oCell.ColumnIndex)
    End Sub

    Public Sub [StartEdit](ByVal lRowIndex As Integer, ByVal lColumnIndex As Integer)
        StartEdit(Cells(lRowIndex, lColumnIndex))
    End Sub

    ''' <summary>
    ''' Start edit the first column of last row
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub [StartEditLastRow]()
        ' Does nothing on a read-only grid or one with no columns.
        If [ReadOnly] OrElse Columns.Count <= 0 Then Exit Sub

        Dim nLR As Integer
        nLR = Rows.LastUsedRowIndex
        If nLR > -1 Then
            Dim ECell As ExportedCell
            ECell = Cells(nLR, 0)
            Dim oCell As ExportedCell
            ' Starts from column 0 of the last used row and moves to the next editable cell, which
            ' is scrolled into view before editing begins.
            oCell = ECell.NextEditableCell
            If oCell IsNot Nothing AndAlso oCell.IsValid Then
                oCell.EnsureVisible()
                oCell.StartEdit()
            End If
        End If
    End Sub
#End Region

#Region "Find RowIndex by column Value"
    ''' <summary>
    ''' Linear search over the inclusive range lRowStart..lRowEnd for the first cell whose display
    ''' text equals sFind exactly. Returns -1 when the column does not resolve or nothing matches;
    ''' the range bounds are not checked here.
    ''' </summary>
    Public Function [Find](ByVal vColumn As Object, ByVal sFind As String, ByVal lRowStart As Integer, ByVal lRowEnd As Integer) As Integer
        Dim lColIdx As Integer
        lColIdx = ColumnsInfo.F_GetIndex(vColumn)
        If ColumnIsValid(lColIdx) Then
            Dim R As Integer
            For R = lRowStart To lRowEnd
                If Cells(R, lColIdx).Text = sFind Then
                    Return R
                End If
            Next
        End If
        Return -1
    End Function

    Public Function [Find](ByVal vColumn As Object, ByVal sFind As String) As Integer
        Return [Find](vColumn, sFind, 0, Rows.UBound)
    End Function

#End Region

#Region "Create Name for Rows"
    ''' <summary>
    ''' Create a name for all rows by copy cell values in ColumnName 
    ''' </summary>
    ''' <param name="sRowNameColumn">ColumnName used to set the row name</param>
    ''' <remarks></remarks>
    Public Sub CreateNameForRows(ByVal sRowNameColumn As String)
        ' Leaves all row names unchanged when the column is missing.
        If Columns.Contains(sRowNameColumn) = False Then
            Exit Sub
        End If
        Dim C As Integer
        Dim R As ExportedRow
        Dim RowName As String = ""
        Dim nRowIdx As Integer
        C = ColumnsInfo.F_GetIndex(sRowNameColumn)
        For nRowIdx = 0 To Rows.UBound
            R = Rows(nRowIdx)
            ' Every row's name is overwritten with the trimmed cell text, including blank text;
            ' names that repeat are not prevented.
            RowName = Trim(R(C).Text)
            R.Name = RowName
        Next nRowIdx

    End Sub

    ''' <summary>
    ''' Create a name for all rows by copy cell values in sRowNameColumnA and SRowNameColumnB
    ''' The name would be "Value of Column A" + "Value of column B"
    ''' </summary>
    ''' <param name="sRowNameColumnA"></param>
    ''' <param name="sRowNameColumnB"></param>
    ''' <remarks></remarks>
    Public Sub CreateNameForRows(ByVal sRowNameColumnA As String, ByVal sRowNameColumnB As String)
        ' Both columns must exist or no row is renamed.
        If Columns.Contains(sRowNameColumnA) = False OrElse Columns.Contains(sRowNameColumnB) = False Then
            Exit Sub
        End If
        Dim CA As Integer
        Dim CB As Integer
        Dim R As ExportedRow
        Dim RowName As String = ""
        Dim nRowIdx As Integer
        CA = ColumnsInfo.F_GetIndex(sRowNameColumnA)
        CB = ColumnsInfo.F_GetIndex(sRowNameColumnB)
        For nRowIdx = 0 To Rows.UBound
            R = Rows(nRowIdx)
            ' The two trimmed texts are joined without a separator: "AB" and "12" give "AB12", and
            ' so do "A" and "B12".
            RowName = Trim(R(CA).Text) & Trim(R(CB).Text)
            R.Name = RowName
        Next nRowIdx

    End Sub
#End Region

    Public ReadOnly Property ConfigFile() As GridConfigFile
        Get
            ' Created on first access with the grid as its owner and then reused.
            If m_GridConfigFile Is Nothing Then
                m_GridConfigFile = New GridConfigFile(Me, "", True, 102400)
            End If
            Return m_GridConfigFile
        End Get
    End Property

End Class
