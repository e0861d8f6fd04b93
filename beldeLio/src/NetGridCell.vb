' Loads data into the grid's cell store, exposes the current selection in several shapes, moves
' the current cell and routes mouse clicks. The current position lives in
' m_RowsInfo.CurrentRowIndex and m_ColumnsInfo.CurrentColumnIndex, and moves go through the
' CurrentCell setter. That setter commits a pending editor value, raises before-leave and
' before-enter events that can cancel the move, updates both indexes and then raises the after
' events. The selection is held in m_Selected, and Selected, SelectedRows, SelectedColumns and
' SelectedCells convert it into the requested shape, falling back to the current cell when it is
' not of that kind. The mouse handlers turn pixel coordinates into row and column indexes against
' the header areas, then dispatch to per-column cell controllers, header objects, the top-left
' area or drag-and-drop.
Imports System.ComponentModel
Imports beldeLio.lbnCommon
Imports beldeLio.lbnDB
Imports beldeLio.lbnGCursor
Imports beldeLio.Enums

Partial Public Class NetGrid : Inherits UserControl : Implements lbnCommon.IFindMore, IReadWrite


#Region "Insert Datasource"


    ''' <summary>
    ''' A datasource of Nothing is ignored without error. Otherwise the object is handed unchanged
    ''' to m_Cells, which places it starting at the given row and column.
    ''' </summary>
    Public Sub InsertDataSource(ByVal oDatasource As Object, ByVal nInsertAtRow As Integer, ByVal nInsertAtColumn As Integer)

        If oDatasource IsNot Nothing Then
            Dim oSource As IDataSource = m_Cells.CreateIDataSource(oDatasource)
            m_Cells.InsertDataSource(oDatasource, nInsertAtRow, nInsertAtColumn)
        End If

    End Sub
    ''' <summary>
    ''' When bClearFirst is True, row info, column info and errors are reset before the data is
    ''' inserted at the origin (0, 0). When it is False, the data is inserted at (0, 0) over
    ''' whatever the grid already holds.
    ''' </summary>
    Public Sub InsertDataSource(ByVal oDataSource As Object, ByVal bClearFirst As Boolean)
        If bClearFirst Then Clear()
        InsertDataSource(oDataSource, 0, 0)
    End Sub

#End Region

#Region "Misc"

    '''<summary>
    '''Get grid sql manager.
    '''</summary>
    <Browsable(False)> _
    Public ReadOnly Property SqlMgr() As SQLManager
        Get
            ' The manager is created lazily on first access, bound to this grid, and the same
            ' instance is returned on every later access.
            If m_SqlMgr Is Nothing Then m_SqlMgr = New SQLManager(Me)
            Return m_SqlMgr
        End Get
    End Property
    '''<summary>
    '''Update datasource with changed cells in the grid.
    '''</summary>
    Public Sub UpdateDataSource(ByVal oUpdatedDataSource As Object)

        m_Cells.UpdateDataSource(oUpdatedDataSource)

    End Sub
    'USE with care!!!
    Public Shadows ReadOnly Property Range(ByVal vStartRow As Object, ByVal vStartCol As Object, ByVal vEndRow As Object, ByVal vEndColumn As Object) As ExportedCells
        Get
            ' The four bounds are passed untyped to m_Cells.Range, which decides how each argument
            ' is interpreted.
            Return m_Cells.Range(vStartRow, vStartCol, vEndRow, vEndColumn)
        End Get
    End Property

    ''' <summary>
    ''' Only row info, column info and errors are reset here. The stored selection and the editing
    ''' control are left as they are.
    ''' </summary>
    Public Sub Clear()
        m_RowsInfo.Clear()
        m_ColumnsInfo.Clear()
        ClearErrors()
    End Sub
    ''' <summary>
    ''' Runs only when an editor exists. The editor manager is reset before the editor's text is
    ''' emptied and the editor is hidden.
    ''' </summary>
    Friend Sub F_ClearEditingControl()
        If EditingControl IsNot Nothing Then
            EditorManager.Reset()
            EditingControl.SetText("")
            EditingControl.Visible = False
        End If
    End Sub
    <Browsable(False)> _
    Public ReadOnly Property EditingControl() As Editors.EditControlBase
        Get
            Return m_EditingControl
        End Get
    End Property
#End Region

#Region "All"
    '''<summary>
    '''Exports cells which are contained in GridBodyArea
    '''</summary>
    <Browsable(False)> _
    Public ReadOnly Property [All]() As ExportedAll
        Get
            ' Each read builds a new ExportedAll wrapper around this grid rather than returning a
            ' stored object.
            Return New ExportedAll(Me)
        End Get
    End Property
#End Region

#Region "ExportedRows"

    <Browsable(False)> _
    Public ReadOnly Property SelectedRows() As lbnCommon.ExportedRows
        Get
            Return GetSelectedRows()
        End Get
    End Property
    ''' <summary>
    ''' Does nothing when no selection is stored. Unlike Selected, it does not fall back to the
    ''' current cell.
    ''' </summary>
    Public Sub CopyToClipboard()
        If m_Selected IsNot Nothing Then m_Selected.CopyToClipboard()
    End Sub
    ''' <summary>
    ''' Copies the whole grid, not just the selection, as tab-separated text with the header line
    ''' first. For example, headers "A" and "B" with one row "1","2" produce "A" tab "B", a CRLF,
    ''' then "1" tab "2".
    ''' </summary>
    Public Sub CopyIncludeHeaders()

        Dim r, sText As String
        r = ""
        Dim oColHeader As IColumnHeaders = ColumnHeaders
        For i As Integer = 0 To Columns.UBound
            ' The first column is written without a leading tab, and every later column is
            ' prefixed with one.
            If i = 0 Then r = oColHeader(i).Text Else r = r & vbTab & oColHeader(i).Text
        Next
        oColHeader = Nothing
        sText = ""
        sText = r
        For ir As Integer = 0 To Rows.UBound
            Dim oRow As ExportedRow = Rows(ir)
            For ic As Integer = 0 To Columns.UBound
                ' Column 0 overwrites sText, so each row line starts fresh, whatever value sText
                ' held before.
                If ic = 0 Then sText = oRow(ic).Text Else sText = sText & vbTab & oRow(ic).Text
            Next
            oRow = Nothing
            r = r & vbCrLf & sText
        Next
        Clipboard.Clear()
        Clipboard.SetText(r)
    End Sub

    ''' <summary>
    ''' Converts whatever is selected into a set of rows. The TypeOf tests run in order and the
    ''' first match wins.
    ''' </summary>
    Public Function GetSelectedRows() As lbnCommon.ExportedRows
        If TypeOf m_Selected Is ExportedRows Then
            Return CType(m_Selected, ExportedRows)
        ElseIf TypeOf m_Selected Is ExportedAll Then
            ' A whole-grid selection maps to every row, from 0 through Rows.UBound.
            Return New ExportedRows(Me, 0, Me.Rows.UBound)
        ElseIf TypeOf m_Selected Is ExportedRectRange Then
            Dim oSelected As ExportedRectRange = CType(m_Selected, ExportedRectRange)
            Return New lbnCommon.ExportedRows(Me, oSelected.StartRowIndex, oSelected.EndRowIndex)
        ElseIf TypeOf m_Selected Is MergedRange Then
            Dim oSelected As MergedRange = CType(m_Selected, MergedRange)
            Return New lbnCommon.ExportedRows(Me, oSelected.StartRowIndex, oSelected.EndRowIndex)
        ElseIf TypeOf m_Selected Is ExportedCells Then
            Dim oSelected As ExportedCells = CType(m_Selected, ExportedCells)
            ' Starts from the span between the start and end row indexes, then adds each distinct
            ' row that actually holds a selected cell, in ascending order. For example, cells in
            ' rows 5, 2 and 5 add row 2 and then row 5.
            Dim oExpRows As New lbnCommon.ExportedRows(Me, oSelected.StartRowIndex, oSelected.EndRowIndex)
            'now select this rows
            Dim oSorted As New SortedList(Of Integer, Integer)
            For i As Integer = 0 To oSelected.Count - 1
                Dim oCell As ExportedCell = oSelected(i)
                ' SortedList.Add throws on a duplicate key, so each row index is added only once.
                If Not oSorted.ContainsKey(oCell.RowIndex) Then oSorted.Add(oCell.RowIndex, oCell.RowIndex)
            Next
            For i As Integer = 0 To oSorted.Count - 1
                oExpRows.Add(oSorted.Values(i))
            Next
            Return oExpRows
        End If
        ' Used when nothing is stored or the selection is of another kind, such as columns. Only
        ' the current row is returned.
        Return New lbnCommon.ExportedRows(Me, Me.CurrentRowIndex, Me.CurrentRowIndex)
    End Function
#End Region

#Region "Selected"

    '''<summary>
    '''Returns ExportedColumns object with all selected columns
    '''If ther isn't selected columns, then exported column object
    '''with current cell returned
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SelectedColumns() As ExportedColumns
        Get
            ' Only a stored ExportedColumns selection is returned as is. A selection of rows,
            ' cells or anything else yields just the current column.
            If TypeOf m_Selected Is ExportedColumns Then Return CType(m_Selected, ExportedColumns)
            Return New ExportedColumns(Me, CurrentColumnIndex, CurrentColumnIndex)
        End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property SelectedCells() As ExportedCells
        Get
            If TypeOf Me.m_Selected Is ExportedCells Then
                ' Returns the stored selection as ExportedCells. In every other case a new
                ' single-cell ExportedCells is built at the current position.
                Return m_Selected
            Else
                Return New ExportedCells(Me, Me.m_RowsInfo.CurrentRowIndex, Me.m_ColumnsInfo.CurrentColumnIndex)
            End If
        End Get
    End Property
    '''<summary>
    '''Returns selected exported object:
    '''           exportedcell
    '''           or exportedrange
    '''           or exportedrows
    '''           or exportedcolumns
    '''           or ExportedAll
    '''</summary>
    '''<returns>
    '''Returns ExportedBase
    '''</returns>
    <Browsable(False)> _
    Public ReadOnly Property Selected() As ExportedBase
        Get
            ' With nothing stored, the current cell is returned. If that cell belongs to a merged
            ' range, the whole range is returned instead.
            If m_Selected Is Nothing Then
                Dim oCell As ExportedCell = Me.CurrentCell
                Dim oMerge As MergedRange = oCell.MergedRange
                If oMerge IsNot Nothing Then
                    Return oMerge
                End If
                Return oCell
            Else
                Return m_Selected
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the raw stored selection, which may be Nothing. The Selected property, by contrast,
    ''' never returns Nothing here.
    ''' </summary>
    Friend Function F_InnerSelected() As ExportedBase
        Return m_Selected
    End Function
#End Region

#Region "CurrentCell And CurrentRowIndex and CurrentColumn"

    <Browsable(False)> _
    Public Property CurrentRowIndex() As Integer
        Get
            Return m_RowsInfo.CurrentRowIndex
        End Get
        Set(ByVal value As Integer)
            ' Moves through the CurrentCell setter while keeping the current column, so validation
            ' and cancellation apply. A cancelled move leaves the index unchanged.
            If Not (m_RowsInfo.CurrentRowIndex = value) Then
                Me.CurrentCell = Me.Cells(value, Me.m_ColumnsInfo.CurrentColumnIndex)
            End If
        End Set
    End Property
    <Browsable(False)> _
    Public Property CurrentColumnIndex() As Integer
        Get
            Return Me.m_ColumnsInfo.CurrentColumnIndex
        End Get
        Set(ByVal value As Integer)
            ' Moves through the CurrentCell setter while keeping the current row, so the same
            ' events and cancellation rules apply.
            If Not (value = m_ColumnsInfo.CurrentColumnIndex) Then
                Me.CurrentCell = Me.Cells(Me.m_RowsInfo.CurrentRowIndex, value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' If the editor is open on exactly this cell, its text is updated first, and only when it
    ''' differs, so the displayed editor matches the new value. The cell text is then written and
    ''' the row is marked changed.
    ''' </summary>
    Friend Sub F_UpdateCellValue(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer, ByVal oValue As Object)
        Dim r As String
        With Me.EditorManager
            If .IsStartEditing AndAlso .EditingRowIndex = RowIndex AndAlso _
            .EditingColumnIndex = ColumnIndex Then
                r = CType(oValue, String)
                If Me.EditingControl.GetText <> r Then
                    Me.EditingControl.SetText(r)
                End If
            End If
        End With
        Me.Cells(RowIndex, ColumnIndex).Text = CStr(oValue)
        ' The row is flagged as changed even when the new text equals the old text.
        Me.Rows(RowIndex).Changed = True
    End Sub
    Friend Sub F_UpdateCellValue(ByVal oCell As ExportedCell, ByVal oValue As Object)
        F_UpdateCellValue(oCell.RowIndex, oCell.ColumnIndex, oValue)
    End Sub
    ''' <summary>
    ''' Copies the editor's text back into the current cell, but only while that cell is being
    ''' edited.
    ''' </summary>
    Public Sub GetBackEditingValue()
        Dim oCell As ExportedCell = CurrentCell
        If oCell.IsEditing Then F_UpdateCellValue(oCell, EditingControl.GetText)
    End Sub
    <Browsable(False)> _
    Public Property CurrentCell() As ExportedCell
        Get
            ' Each read creates a new ExportedCell, so callers compare cells with Equals rather
            ' than by reference.
            Return New ExportedCell(Me, Me.m_Cells, Me.m_RowsInfo.CurrentRowIndex, Me.m_ColumnsInfo.CurrentColumnIndex)
        End Get
        Set(ByVal value As ExportedCell)
            Dim oldRowIndex As Integer = Me.m_RowsInfo.CurrentRowIndex
            Dim oldColIndex As Integer = Me.m_ColumnsInfo.CurrentColumnIndex
            Dim newRowIndex, newColIndex As Integer
            ' Assigning Nothing targets position (-1, -1), which clears the current cell.
            If value Is Nothing Then
                newColIndex = -1
                newRowIndex = -1
            Else
                newRowIndex = value.RowIndex
                newColIndex = value.ColumnIndex
            End If
            If Not (Me.m_RowsInfo.CurrentRowIndex = newRowIndex AndAlso Me.m_ColumnsInfo.CurrentColumnIndex = newColIndex) Then
                ' A pending edit is validated only when the old cell is valid, an editor exists,
                ' its text changed and editing has started. If the CellValidating handler cancels,
                ' the setter returns and the current cell stays where it was.
                If CellIsValid(oldRowIndex, oldColIndex) AndAlso Me.m_EditingControl IsNot Nothing Then
                    If Me.m_EditingControl.Changed AndAlso Me.m_EditorManager.IsStartEditing Then
                        Dim oValArgs As ValidatingCellEventArgs = New ValidatingCellEventArgs(Me, Me.m_RowsInfo.CurrentRowIndex, Me.m_ColumnsInfo.CurrentColumnIndex, Me.EditingControl.GetText)
                        Me.OnCellValidating(oValArgs)
                        If Not oValArgs.Cancel Then
                            ' The validated NewValue is written to the start cell of the merged
                            ' block containing the old cell.
                            Dim c As ExportedCell = Me.Cells(oldRowIndex, oldColIndex).GetMergedStartCell()
                            F_UpdateCellValue(c.RowIndex, c.ColumnIndex, oValArgs.NewValue)
                        Else
                            Return
                        End If

                        Dim oCellArgs As CellEventArgs = New CellEventArgs(Me, oldRowIndex, oldColIndex)
                        Me.OnCellValidated(oCellArgs)
                    End If
                End If

                ' BeforeCellLeave is raised for the old cell and then BeforeCellEnter for the new
                ' one, and either can cancel the move. A value already committed by validation
                ' above stays committed.
                If CellIsValid(oldRowIndex, oldColIndex) Then
                    Dim args As CellBeforeArgs = New CellBeforeArgs(oldRowIndex, oldColIndex)
                    OnBeforeCellLeave(args)
                    If args.Cancel Then Return
                End If
                If CellIsValid(newRowIndex, newColIndex) Then
                    Dim args As CellBeforeArgs = New CellBeforeArgs(newRowIndex, newColIndex)
                    OnBeforeCellEnter(args)
                    If args.Cancel Then Return
                End If

                Dim areCellValuesSame As Boolean = False

                ' The row index is set before the column index.
                If Not (Me.m_RowsInfo.CurrentRowIndex = newRowIndex) Then
                    Me.m_RowsInfo.CurrentRowIndex = newRowIndex
                    ' The flag becomes True only if the stored index still equals the old one
                    ' after assignment, meaning m_RowsInfo did not take the new value.
                    If oldRowIndex = Me.m_RowsInfo.CurrentRowIndex Then areCellValuesSame = True
                End If

                If Not (Me.m_ColumnsInfo.CurrentColumnIndex = newColIndex) Then
                    Me.m_ColumnsInfo.CurrentColumnIndex = newColIndex
                    ' If either index stays at its old value, both after events are skipped, even
                    ' when the other index did move.
                    If oldColIndex = Me.m_ColumnsInfo.CurrentColumnIndex Then areCellValuesSame = True
                End If

                If Not areCellValuesSame Then   'if cells are different 
                    ' The leave and enter events share one argument object that carries the new
                    ' position.
                    Dim oCellArgs As CellAfterArgs = New CellAfterArgs(newRowIndex, newColIndex)
                    If CellIsValid(oldRowIndex, oldColIndex) Then Me.OnAfterCellLeave(oCellArgs)
                    If CellIsValid(newRowIndex, newColIndex) Then Me.OnAfterCellEnter(oCellArgs)
                End If
            End If
        End Set
    End Property
#End Region

#Region " Disposed, Font-change, KeyUp "

    Private Sub NetGrid_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Finalize()
    End Sub
    Private Sub NetGrid_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A font change on the control reapplies the grid's default font.
        SetDefaultFont()
    End Sub
    Private Sub NetGrid_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Clears the key the mouse manager recorded as held, so later mouse handling no longer
        ' sees it pressed.
        Me.m_MouseMgr.KeyDownButton = Keys.None
    End Sub

#End Region

#Region "On MouseDoubleClick"

    ''' <summary>
    ''' Maps the pointer to a row and column, then dispatches in priority order: a body cell, the
    ''' top-left area, then the row and column headers.
    ''' </summary>
    Private Sub NetGrid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim rowIndex As Integer = Me.m_RowsInfo.YToRowIndex(e.Y, Me.m_AreaMgr.LeftHeaderArea)
        Dim colIndex As Integer = Me.m_ColumnsInfo.XToColumnIndex(e.X, Me.m_AreaMgr.TopHeaderArea)

        If Me.CellIsValid(rowIndex, colIndex) Then
            ' The controller works on the merged start of the current cell, not the cell under the
            ' pointer. It therefore relies on MouseDown having already made the clicked cell
            ' current.
            Dim oCell As ExportedCell = Me.CurrentCell.GetMergedStartCell()
            Dim oControl As Controllers.CellControllerBase = Me.CellsInfo.CellControlMgr.GetCellController(oCell.Column)
            oControl.Reset()
            ' The controller for the cell's column is reset and its rectangles are recalculated
            ' before it receives the double-click.
            oControl.CalcCellRects(oCell)
            oControl.CellMouseDoubleClick(oCell, e)

            Dim oPos As New PositionEventArgs(rowIndex, colIndex)
            OnCellDoubleClick(oPos)
        ElseIf Me.m_AreaMgr.TopLeftArea.Contains(e.Location, 1.0F) Then
            Me.m_AreaMgr.TopLeftArea.CellMouseDoubleClick(Me, e)
        Else
            ' Any exception raised by the header double-click handlers is shown in a message box
            ' and is not rethrown.
            Try
                Dim oPos As New PositionMouseEventArgs(e, rowIndex, colIndex)
                If Me.m_RowsInfo.RowIsValid(rowIndex) Then Me.RowHeadersInfo.CellMouseDoubleClick(rowIndex, e)
                If Me.m_ColumnsInfo.ColumnIsValid(colIndex) Then Me.ColumnHeadersInfo.CellMouseDoubleClick(colIndex, e)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            ' The header double-click events are chosen by which header area contains the pointer,
            ' with the top header tested first.
            If Me.m_AreaMgr.TopHeaderArea.Contains(e.Location, 1.0F) Then
                Dim oArgs As ColumnAfterArgs = New ColumnAfterArgs(colIndex)
                Me.OnColumnHeaderDblClick(oArgs)
            ElseIf Me.m_AreaMgr.LeftHeaderArea.Contains(e.Location, 1.0F) Then
                Dim oArgs As RowAfterArgs = New RowAfterArgs(rowIndex)
                Me.OnRowHeaderDblClick(oArgs)

            End If
        End If

    End Sub

#End Region

#Region "On MouseDown"

    ''' <summary>
    ''' Hides the tooltip, clears the previous mouse action and records the area that was clicked.
    ''' For the left button, UserMouseDown sets MouseSignal, which decides the branch taken below.
    ''' </summary>
    Private Sub NetGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        HideMyToolTip()

        Me.m_MouseMgr.ClearCurrentMouseAction()
        Me.m_MouseMgr.ClickInWhereArea = Me.m_AreaMgr.MouseInWhereAreaType(e.Location)

        Dim bDoWithMouseDown As Boolean = True
        Dim bIsLeftMouse As Boolean = (e.Button = Windows.Forms.MouseButtons.Left)
        Dim zay As Single = Me.Zoom
        Dim oldRowIndex As Integer = Me.CurrentCell.RowIndex
        Dim oldColIndex As Integer = Me.CurrentCell.ColumnIndex
        With Me.m_MouseMgr
            Dim rowIndex As Integer = Me.m_RowsInfo.YToRowIndex(e.Y, Me.m_AreaMgr.LeftHeaderArea)
            Dim colIndex As Integer = Me.m_ColumnsInfo.XToColumnIndex(e.X, Me.m_AreaMgr.TopHeaderArea)
            If bIsLeftMouse Then .UserMouseDown(e.X, e.Y, rowIndex, colIndex)
            Select Case .MouseSignal
                ' Resize signals start a resize action only for the left button. Click and
                ' double-click signals do nothing further here.
                Case NGMouseSignal.msColumnELResizing, NGMouseSignal.msRowTopResizing
                    If bIsLeftMouse Then .CurrentMouseAction = NGCurrentMouseAction.maMouseResizing
                Case NGMouseSignal.msDblClick
                Case NGMouseSignal.msClick
                Case Else
                    If .ClickInWhereArea = lbeAreaType.GridBody Then
                        'click on grid body
                        Dim bHandled As Boolean = False
                        ' CellMouseDown is raised first. Cell validity is tested again afterwards,
                        ' so the controller runs only if the indexes are still valid at that
                        ' point.
                        If Me.CellIsValid(rowIndex, colIndex) Then
                            Dim oArgs As PositionMouseEventArgs = _
                            New PositionMouseEventArgs(e, rowIndex, colIndex)
                            Me.OnCellMouseDown(oArgs)
                        End If
                        If Me.CellIsValid(rowIndex, colIndex) Then
                            Dim oCell As ExportedCell = Me.Cells(rowIndex, colIndex)
                            Dim oColumn As ExportedColumn = Me.Columns(colIndex)

                            ' The controller is chosen by column, then reset, given the cell's
                            ' rectangles and passed the mouse-down.
                            Dim oControl As Controllers.CellControllerBase = Me.CellsInfo.CellControlMgr.GetCellController(oColumn)
                            oControl.Reset()
                            oControl.CalcCellRects(oCell)
                            oControl.CellMouseDown(oCell, e)

                        End If
                    ElseIf .ClickInWhereArea = lbeAreaType.LeftHeader Then
                        Me.m_RowHeaders.CellMouseDown(rowIndex, e)
                        ' If the row headers set StopNextSteps, dragging and the left-button
                        ' follow-up action are both skipped.
                        If Me.m_RowHeaders.StopNextSteps Then Exit Select
                        ' Starts a row drag. AllowDrop is switched on, the drag cursor shows the
                        ' row header text, and the payload is "Row:" plus the index, for example
                        ' "Row:3". Clearing bDoWithMouseDown keeps the follow-up selection action
                        ' from running.
                        If bIsLeftMouse AndAlso Me.AllowUserToDragRow AndAlso Me.RowIsValid(rowIndex) Then
                            If Me.AllowDrop = False Then Me.AllowDrop = True
                            If Me.DragCursor IsNot Nothing Then
                                DragCursor.gText = "draging row: " & RowHeaders.Text(rowIndex)
                                DragCursor.gTextAutoFit = gCursor.eTextAutoFit.All
                                DragCursor.MakeCursor(True)
                            End If
                            .CurrentMouseAction = NGCurrentMouseAction.maDragDropRow
                            Dim s As String = "Row:" & CStr(rowIndex)
                            ' DoDragDrop does not return until the drag operation ends.
                            Me.DoDragDrop(s, DragDropEffects.Copy)
                            bDoWithMouseDown = False
                        End If
                    ElseIf .ClickInWhereArea = lbeAreaType.TopHeader Then
                        Me.m_ColumnHeaders.CellMouseDown(colIndex, e)

                        ' The column drag mirrors the row drag with a payload such as "Column:2".
                        ' Column headers have no StopNextSteps check.
                        If bIsLeftMouse AndAlso Me.AllowUserToDragColumn AndAlso Me.ColumnIsValid(colIndex) Then
                            If Me.AllowDrop = False Then Me.AllowDrop = True

                            If Me.DragCursor IsNot Nothing Then
                                DragCursor.gText = Me.ColumnHeaders(colIndex).Text
                                DragCursor.gTextAutoFit = gCursor.eTextAutoFit.All
                                DragCursor.MakeCursor(True)
                            End If
                            .CurrentMouseAction = NGCurrentMouseAction.maDragDropColumn
                            Dim s As String = "Column:" & CStr(colIndex)
                            Me.DoDragDrop(s, DragDropEffects.Copy)
                            bDoWithMouseDown = False
                        End If
                    ElseIf .ClickInWhereArea = lbeAreaType.TopLeft Then
                        Me.m_AreaMgr.TopLeftArea.CellMouseDown(Me, e)
                    End If
                    ' Any remaining left-button handling goes to DoWithMouseDownAction, which
                    ' receives the flag by reference and may clear it.
                    If bIsLeftMouse AndAlso bDoWithMouseDown Then
                        DoWithMouseDownAction(e, bDoWithMouseDown)
                        If Not bDoWithMouseDown Then Exit Select
                    End If
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Returns True when the grid is already at the target or the move succeeds. It returns False
    ''' when, after assignment, the position is still the old one. For example, moving from (2,3) to
    ''' (4,3) while BeforeCellLeave cancels leaves (2,3), so the result is False.
    ''' </summary>
    Friend Function F_ChangeCurrentCell(ByVal newRowIndex As Integer, ByVal newColumnIndex As Integer) As Boolean
        Dim oldRowIndex As Integer = Me.CurrentCell.RowIndex
        Dim oldColIndex As Integer = Me.CurrentCell.ColumnIndex
        If oldRowIndex <> newRowIndex OrElse oldColIndex <> newColumnIndex Then
            Me.CurrentCell = Cells(newRowIndex, newColumnIndex)
            Dim oCurCell As ExportedCell = Me.CurrentCell
            If oldRowIndex = oCurCell.RowIndex AndAlso oldColIndex = oCurCell.ColumnIndex Then
                Return False
            End If
        End If
        Return True
    End Function
    Public Function F_TryChangeCellAndContinue(ByVal oNewCell As ExportedCell) As Boolean
        Dim bCanChangeCell As Boolean = True
        ' Equals is used because CurrentCell returns a new object on every read. An equal target
        ' returns True without touching the setter.
        If Not Me.CurrentCell.Equals(oNewCell) Then
            bCanChangeCell = Me.F_ChangeCurrentCell(oNewCell.RowIndex, oNewCell.ColumnIndex)
        End If
        Return bCanChangeCell
    End Function

#End Region


End Class
