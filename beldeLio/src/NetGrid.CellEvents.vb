' Raises the grid's scroll, cell and row-height events, mostly by passing the given arguments
' straight to handlers with the grid as sender. A few raisers do more first: mouse-up has the
' column's cell controller handle the click, key press may append a blank row, and button click
' may run the column's find-more trigger. OnCellValidating calls InnerValidating, which marks cell
' errors for empty, type and range problems; only then are the CellValidating handlers raised.
' Depending on their Cancel and NewValue, the value is then written back to the cell and
' validation triggers run.
#Region "Imports"

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.ComponentModel.Design

Imports beldeLio.lbnCommon
Imports beldeLio.Enums
Imports beldeLio.Constants
Imports beldeLio.lbnCommon.Controllers
Imports beldeLio.Borders

#End Region

Partial Public Class NetGrid
  Inherits UserControl

#Region "Events"

  ''' <summary>
  ''' Overridable, so a derived grid can act on the scroll change before or instead of the event
  ''' handlers.
  ''' </summary>
  Protected Overridable Sub OnVScrollPositionChanged(ByVal e As lbnCommon.ScrollPositionChangedEventArgs)
    RaiseEvent VScrollPositionChanged(Me, e)
  End Sub

  Protected Overridable Sub OnHScrollPositionChanged(ByVal e As lbnCommon.ScrollPositionChangedEventArgs)
    RaiseEvent HScrollPositionChanged(Me, e)
  End Sub

  ''' <summary>
  ''' Handlers get the grid as sender and the same argument object passed to the matching On method,
  ''' so changes they make to it are seen by the raising code.
  ''' </summary>
  Public Event BeforeCellChecked As lbnCommon.CellBeforeEventHandler
  Public Event AfterCellChecked As lbnCommon.CellAfterEventHandler
  Public Event CellMouseDown As lbnCommon.PositionMouseEventHandler
  Public Event CellMouseUp As lbnCommon.PositionMouseEventHandler
  Public Event CellMouseMove As lbnCommon.PositionMouseEventHandler
  Public Event CellMouseEnter As lbnCommon.PositionMouseEventHandler
  Public Event CellMouseLeave As lbnCommon.PositionMouseEventHandler
  Public Event CellKeyUp As lbnCommon.PositionKeyEventHandler
  Public Event CellKeyDown As lbnCommon.PositionKeyEventHandler
  Public Event CellKeyPress As lbnCommon.PositionKeyPressEventHandler
  Public Event CellPreviewKeyDown As CellPreviewKeyDownEventHandler
  Public Event CellDoubleClick As lbnCommon.PositionEventHandler
  Public Event CellClick As lbnCommon.PositionEventHandler
  Public Event CellButtonClick As lbnCommon.PositionEventHandler
  Public Event CellImageClick As lbnCommon.PositionEventHandler
  Public Event CellErrorIconClick As lbnCommon.PositionEventHandler

  Public Event CellValidating As CellValidatingEventHandler
  Public Event CellValidated As CellValidatedEventHandler
  Public Event CellValueChanged As CellValueChangedEventHandler

  Public Event CellBeginEdit As CellBeginEditEventHandler

  Public Event DefaultRowHeightChanged As DefaultRowHeightChangedEventHandler
  ''' <summary>
  ''' Friend, so only code in this assembly can raise the row-height change.
  ''' </summary>
  Friend Sub OnDefaultRowHeightChanged(ByVal e As lbnCommon.CRowHeightChangeArgs)
    RaiseEvent DefaultRowHeightChanged(Me, e)
  End Sub

#End Region

#Region "Cell Events"
  Public Sub OnCellPreviewKeyDown(ByVal e As lbnCommon.PositionPreviewKeyDownArgs)
    RaiseEvent CellPreviewKeyDown(Me, e)
  End Sub

  Public Sub OnBeforeCellChecked(ByVal e As lbnCommon.CellBeforeArgs)
    RaiseEvent BeforeCellChecked(Me, e)
  End Sub

  Public Sub OnAfterCellChecked(ByVal e As lbnCommon.CellAfterArgs)
    RaiseEvent AfterCellChecked(Me, e)
  End Sub

  Public Sub OnCellMouseDown(ByVal e As lbnCommon.PositionMouseEventArgs)
    RaiseEvent CellMouseDown(Me, e)
  End Sub

  Public Sub OnCellMouseUp(ByVal sender As Object, ByVal e As lbnCommon.PositionMouseEventArgs)
    Dim cell As lbnCommon.ExportedCell = Cells(e.RowIndex, e.ColumnIndex)

    Dim col As lbnCommon.ExportedColumn = Columns(e.ColumnIndex)

    ' The controller is looked up by column, not by cell. It is reset and its rectangles
    ' recalculated for this cell before it handles the mouse-up.
    Dim controller As CellControllerBase = CellsInfo.CellControlMgr.GetCellController(col)
    Call controller.Reset()
    Call controller.CalcCellRects(cell)
      Call controller.CellMouseUp(cell, e.MouseArgs)

      ' Raised only after the controller has handled the mouse-up, so handlers see the
      ' controller's effect on the cell.
      RaiseEvent CellMouseUp(Me, e)

      ' Calls whose sender is the grid itself leave the editing start method as it was; any other
      ' sender sets it to mouse-click editing.
      If sender IsNot Me Then EditorManager.StartEditingMethod = lbeStartEditingMethod.MouseClickEditing
  End Sub

  Public Sub OnCellMouseMove(ByVal e As lbnCommon.PositionMouseEventArgs)
    RaiseEvent CellMouseMove(Me, e)
  End Sub

  Public Sub OnCellMouseEnter(ByVal e As lbnCommon.PositionMouseEventArgs)
    RaiseEvent CellMouseEnter(Me, e)
  End Sub

  Public Sub OnCellMouseLeave(ByVal e As lbnCommon.PositionMouseEventArgs)
    RaiseEvent CellMouseLeave(Me, e)
  End Sub

  Public Sub OnCellKeyUp(ByVal e As lbnCommon.PositionKeyEventArgs)
    RaiseEvent CellKeyUp(Me, e)
  End Sub

  Public Sub OnCellKeyDown(ByVal e As lbnCommon.PositionKeyEventArgs)
    RaiseEvent CellKeyDown(Me, e)
  End Sub

  Public Sub OnCellKeyPress(ByVal e As lbnCommon.PositionKeyPressEventArgs)
    RaiseEvent CellKeyPress(Me, e)

    'Add a new row if the current cell is the bottom one.
    If SelectionManager.AllowUserToAddRows AndAlso Not [ReadOnly] Then
      ' Handlers run first, then the row check. For example, with 5 rows and CurrentRowIndex 4, a
      ' key press adds a blank sixth row; with CurrentRowIndex 3 nothing is added.
      If CurrentRowIndex = Rows.Count - 1 Then
        Rows.Add("")
      End If
    End If
  End Sub

  ''' <summary>
  ''' Accepts ASCII letters, digits and the listed punctuation; every other character, including
  ''' spaces and non-ASCII letters, returns False.
  ''' </summary>
  Private Function IsValidChar(ByVal sChar As Char) As Boolean
    '验证
    If sChar >= "A" And sChar <= "Z" Then
      Return True
    ElseIf sChar >= "a" And sChar <= "z" Then
      Return True
    ElseIf sChar >= "0" And sChar <= "9" Then
      Return True
    ElseIf InStr(".-/\*,$#@!*&()~", sChar, CompareMethod.Text) > 0 Then
      Return True
    Else
      Return False
    End If
  End Function

  Public Sub OnCellDoubleClick(ByVal e As lbnCommon.PositionEventArgs)
    RaiseEvent CellDoubleClick(Me, e)
  End Sub

  Public Sub OnCellClick(ByVal e As lbnCommon.PositionEventArgs)
    RaiseEvent CellClick(Me, e)
  End Sub

  Public Sub OnCellButtonClick(ByVal e As lbnCommon.PositionEventArgs)
    ' Both conditions must hold to stop; a read-only cell in a non-key column still runs the
    ' trigger and raises the event.
    If F_ReadOnly(e.RowIndex, e.ColumnIndex) AndAlso m_ColumnsInfo.GetIsPrimaryKey(e.ColumnIndex) Then Exit Sub
    Dim col As lbnCommon.ExportedColumn = Columns(e.ColumnIndex)

    If col.HasFindMoreTrigger Then
      Dim tmpCell As lbnCommon.ExportedCell = Cells(e.RowIndex, e.ColumnIndex)

      Dim keyWord As String = ""
      ' An editing cell supplies its uncommitted text, so the trigger sees what the user typed
      ' rather than the stored value.
      If tmpCell.IsEditing Then
        keyWord = tmpCell.EditingValue
      Else
        keyWord = CStr(tmpCell.Value)
      End If
      keyWord = Trim(keyWord)

      Dim lfm As Integer = Len(FindMoreTriggerChar)

      Dim args As lbnCommon.FindMoreArgs
      ' With an empty trigger text the whole trimmed keyword is passed. Otherwise, a keyword
      ' starting with it is passed as MyRight's Len(keyWord) - lfm characters; for lfm 1 and a
      ' 4-character keyword, 3 characters.
      If lfm > 0 AndAlso Len(keyWord) > 0 AndAlso MyLeft(keyWord, lfm) = FindMoreTriggerChar Then

        Dim callarg As String = MyRight(keyWord, Len(keyWord) - lfm)
        args = New lbnCommon.FindMoreArgs(callarg, tmpCell.RowIndex, tmpCell.ColumnIndex)
      Else
        args = New lbnCommon.FindMoreArgs(keyWord, tmpCell.RowIndex, tmpCell.ColumnIndex)
      End If

      ' The trigger runs before CellButtonClick is raised, so handlers run after the find-more
      ' task was started.
      col.FindMoreTrigger.ExecTask(args)
    End If

    RaiseEvent CellButtonClick(Me, e)
  End Sub

  Public Sub OnCellImageClick(ByVal e As lbnCommon.PositionEventArgs)
    RaiseEvent CellImageClick(Me, e)
  End Sub

  Public Sub OnCellErrorIconClick(ByVal e As lbnCommon.PositionEventArgs)
    RaiseEvent CellErrorIconClick(Me, e)
  End Sub

#End Region

#Region "Validation"

  '根据系统规定验证，故禁止用户对之产生影响
  Public Sub OnCellValidating(ByVal e As lbnCommon.ValidatingCellEventArgs)
    ' When OnNoValidation returns True, no checks, no value write and no CellValidating event take
    ' place.
    If OnNoValidation() Then Exit Sub

    If InnerValidating(e) Then
      'do validations
      'if not success do sth  ,like changing e.newvalue or adding some error message
      Dim tmpval As Object = e.NewValue
      RaiseEvent CellValidating(Me, e)

      '仅在自定义验证通过后更新cache
      If Not e.Cancel Then
        ' Only on acceptance are the value written and the validation triggers run. A cancelling
        ' handler that changed NewValue still has that new value written, but without triggers.
        F_UpdateCellValue(Me.Cells(e.RowIndex, e.ColumnIndex), e.NewValue)
        InnerValidatingTriggers(e)
      ElseIf tmpval <> e.NewValue Then
        F_UpdateCellValue(Me.Cells(e.RowIndex, e.ColumnIndex), e.NewValue)
      End If

      ' Handler messages are shown on the cell only under AutoShowCellErrors; otherwise
      ' ErrorMessage is left for the caller.
      If AutoShowCellErrors AndAlso Len(e.ErrorMessage) > 0 Then
        Cells(e.RowIndex, e.ColumnIndex).SetError(e.ErrorMessage)
      End If

      ' When focus may change, the cancel is cleared so the user can leave the cell. A rejected
      ' value was already kept out of the cell above.
      If e.Cancel AndAlso F_AllowFocusChange() Then
        e.Cancel = False
      End If
    End If
  End Sub

  Friend Function InnerValidating(ByVal e As lbnCommon.ValidatingCellEventArgs) As Boolean
    'Internal validation

    '1. validate null value 
    '2. validate data type 
    '3. validate format
    '4. validate max , min
    Dim currentCell As lbnCommon.ExportedCell = Me.Cells(e.RowIndex, e.ColumnIndex)
    Dim col As lbnCommon.ExportedColumn = currentCell.Column

    Dim needToShowError As Boolean = AutoShowCellErrors
    Dim tmpval As Object = e.NewValue

    ' Old errors are cleared and the empty-value error set only under AutoShowCellErrors, while
    ' the type and range errors below are set regardless of it.
    If needToShowError Then
      currentCell.ClearError()
    End If

    Dim isNullOrEmpty As Boolean = currentCell.IsNullOrEmpty(tmpval)

    If Not col.AllowNull Then
      If isNullOrEmpty Then
        If needToShowError Then
          currentCell.SetError("The value is empty!")
        End If
      End If
    End If

    ' Empty values skip every type and range check, so an empty value in a column that allows null
    ' produces no error.
    If Not isNullOrEmpty Then
      '--------------------------------------------------------------------------------------------------
      'first check formatting
      '--------------------------------------------------------------------------------------------------
      Select Case col.DataType
        ' A type error does not stop the method; the range checks re-test the type, so a
        ' non-numeric value in a numeric column gets no range error.
        Case NetGridDataType.DTNumeric
          If Not IsNumeric(tmpval) Then
            currentCell.SetError("cell value: " & tmpval & " is not numeric.")
          End If
        Case NetGridDataType.DTDateTime
          If Not IsDate(tmpval) Then
            currentCell.SetError("cell value: " & tmpval & " is not date type.")
          End If
      End Select

      '--------------------------------------------------------------------------------------------------
      'Second check max min value
      '--------------------------------------------------------------------------------------------------
      If col.MinValue IsNot Nothing Then
        If col.DataType = NetGridDataType.DTNumeric Then
          If IsNumeric(col.MinValue) AndAlso Not isNullOrEmpty Then
            If IsNumeric(tmpval) Then
              If CDbl(tmpval) < CDbl(col.MinValue) Then
                currentCell.SetError("cell value:" & tmpval & " < " & col.MinValue & ".")
              End If
            End If
          End If
        ElseIf col.DataType = NetGridDataType.DTDateTime Then
          If IsDate(col.MinValue) AndAlso Not isNullOrEmpty Then
            If IsDate(tmpval) Then
              If CDate(tmpval) < CDate(col.MinValue) Then
                currentCell.SetError("cell value:" & tmpval & " < " & col.MinValue & ".")
              End If
            End If
          End If
        End If
      End If

      '////////////max 
      If col.MaxValue IsNot Nothing Then
        If col.DataType = NetGridDataType.DTNumeric Then
          If IsNumeric(col.MaxValue) AndAlso Not isNullOrEmpty Then
            If IsNumeric(tmpval) Then
              If CDbl(tmpval) > CDbl(col.MaxValue) Then
                currentCell.SetError("cell value:" & tmpval & " > " & col.MaxValue & ".")

              End If
            End If
          End If
        ElseIf col.DataType = NetGridDataType.DTDateTime Then
          ' Date bounds compare with CDate, so a value after the MaxValue date, taken by IsDate as
          ' a date, is flagged with ">".
          If IsDate(col.MaxValue) AndAlso Not isNullOrEmpty Then
            If IsDate(tmpval) Then
              If CDate(tmpval) > CDate(col.MaxValue) Then
                currentCell.SetError("cell value:" & tmpval & " > " & col.MaxValue & ".")

              End If
            End If
          End If
        End If
      End If
    End If

    ' Returns True on every path, so OnCellValidating always goes on to raise CellValidating.
    ' Problems are reported only through the cell's error marks.
    Return True
  End Function

#End Region

End Class
