' Turns command keys received by the grid into cell moves, scrolling and edit cancellation, and
' returns True when the key has been consumed. OnProcessCmdKey first lets an active editor veto
' the key. It then handles Return and Tab (with the find-more lookup and the configured Enter
' direction), followed by arrows, paging, Home/End and Escape. Every move runs in the same order:
' BeginUpdate, clear the inner selection, change the current row, column or cell through a
' SuccessChange helper, scroll only if that change took effect, then EndUpdate(False). The helpers
' judge success by reading the grid's current position back after assigning it.
Option Strict On
Option Explicit On

Imports beldeLio.lbnCommon.Editors

Namespace lbnCommon
Public Class KeyPressManager
  Inherits MyObectBase

  Public Sub New(ByVal p_Grid As NetGrid)
    MyBase.New(p_Grid)
  End Sub

  ''' <summary>
  ''' Defaults to ToRightEditable, so Return and Tab advance to the next editable cell unless a
  ''' caller picks another direction.
  ''' </summary>
  Private m_EnterKeyDirection As beldeLio.Enums.NetGridEnterDirection = beldeLio.Enums.NetGridEnterDirection.ToRightEditable
  Public Property EnterKeyDirection() As beldeLio.Enums.NetGridEnterDirection
    Get
      EnterKeyDirection = m_EnterKeyDirection
    End Get
    Set(ByVal Value As beldeLio.Enums.NetGridEnterDirection)
      If m_EnterKeyDirection <> Value Then
        m_EnterKeyDirection = Value
      End If
    End Set
  End Property

  ''' <summary>
  ''' True stops further handling of the key; False leaves it to normal processing, which is how
  ''' modifier keys and unlisted keys reach the grid or editor.
  ''' </summary>
  Friend Overridable Function OnProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As Keys) As Boolean

    ' While an editor is active it gets the first say: if RequestKeyDownContinue declines the key,
    ' the key is swallowed here before any navigation.
    If m_Grid.EditorManager.IsStartEditing Then
      Dim oActiveEditor As EditControlBase = m_Grid.EditingControl
      If Not (oActiveEditor Is Nothing) Then
        If Not oActiveEditor.RequestKeyDownContinue(keyData) Then
          Return True
        End If
      End If
    End If

    Dim oNewCell As beldeLio.lbnCommon.ExportedCell
    Dim bHandled As Boolean, oEditor As EditControlBase, lenDiff As Integer, sCellText As String, oArgs As FindMoreArgs, sInput As String
    ' Return and Tab share one path; Tab differs only in never running the find-more check below,
    ' which requires Return.
    bHandled = keyData = Keys.Return
    bHandled = bHandled Or keyData = Keys.Tab

    'onr processor many triggers!
    If bHandled Then
      If keyData = Keys.Return AndAlso m_Grid.EditorManager.IsStartEditing Then
        oEditor = m_Grid.EditingControl
        If Not (oEditor Is Nothing) AndAlso oEditor.Visible Then
          sCellText = Trim(oEditor.GetText())
          lenDiff = Len(m_Grid.FindMoreTriggerChar)
          ' When the trimmed editor text starts with the grid's trigger string, the remainder
          ' becomes the search input. Example: trigger "?" and text " ?abc " give sCellText
          ' "?abc", lenDiff 1 and sInput "abc". An empty trigger string disables the check.
          If lenDiff > 0 AndAlso Len(sCellText) > 0 AndAlso MyLeft(sCellText, lenDiff) = m_Grid.FindMoreTriggerChar Then
            sInput = MyRight(sCellText, Len(sCellText) - lenDiff)
            oArgs = New FindMoreArgs(sInput, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
            ' Handlers may supply a DataSource, which shows the dialog, or set Cancel; either ends
            ' the key here, otherwise Return goes on to move the cursor as usual.
            m_Grid.OnCellFindMore(oArgs)
            If Not (oArgs.DataSource Is Nothing) Then
              m_Grid.ShowFindMoreDlg(oArgs)
              Return True
            ElseIf oArgs.Cancel Then
              Return True
            End If
          End If
        End If
      End If

      ' ToRight takes the next visible cell and ToRightEditable the next editable one; nothing
      ' moves when the result is not valid.
      If m_EnterKeyDirection = beldeLio.Enums.NetGridEnterDirection.ToRight OrElse m_EnterKeyDirection = Enums.NetGridEnterDirection.ToRightEditable Then
        If m_EnterKeyDirection = Enums.NetGridEnterDirection.ToRight Then
          oNewCell = m_Grid.CurrentCell.NextVisibleCell()
        Else
          oNewCell = m_Grid.CurrentCell.NextEditableCell()
        End If
        If oNewCell.IsValid() Then
          ' Leaving MouseClickEditing here also means later arrow keys navigate instead of being
          ' left to the editor, as the arrow branch checks this method.
          m_Grid.EditorManager.StartEditingMethod = Enums.lbeStartEditingMethod.NoneEditing
          m_Grid.BeginUpdate()
          If m_Grid.F_InnerSelected Is Nothing = False Then
            m_Grid.F_InnerSelected.Clear()
          End If
          ' Scrolling follows only a real change of cell, while EndUpdate(False) runs either way
          ' so the BeginUpdate above is matched.
          If Me.SuccessChangeCell(oNewCell) Then
            m_Grid.EnsureVisible(oNewCell)
          End If
          m_Grid.EndUpdate(False)
        End If
      ElseIf m_EnterKeyDirection = beldeLio.Enums.NetGridEnterDirection.ToDown OrElse _
      m_EnterKeyDirection = Enums.NetGridEnterDirection.ToDownEditable Then
        Dim lRowIndex As Integer = m_Grid.CurrentCell.RowIndex
        Dim oRows As beldeLio.lbnCommon.RowInfoCollection = m_Grid.RowsInfo
        If m_EnterKeyDirection = Enums.NetGridEnterDirection.ToDown Then
          lRowIndex = oRows.NextVisibleRowIndex(lRowIndex)
        Else
          lRowIndex = oRows.NextEditableRowIndex(lRowIndex)
        End If
        ' A row lookup result of -1 means there is no further row, so the cursor stays where it
        ' is.
        If lRowIndex > -1 Then
          m_Grid.BeginUpdate()
          If m_Grid.F_InnerSelected Is Nothing = False Then
            m_Grid.F_InnerSelected.Clear()
          End If
          If Me.SuccessChangeRow(lRowIndex) Then
            m_Grid.EnsureRowVisible(lRowIndex)
          End If
          m_Grid.EndUpdate(False)
        End If
      ElseIf m_EnterKeyDirection = Enums.NetGridEnterDirection.None Then
      End If
      ' With direction None, Return and Tab are still consumed but move nothing.
      Return True
    End If

    Select Case keyData
      Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
        ' Under mouse-click editing, arrows on a writable cell return False so the editor receives
        ' them; on a read-only cell they navigate.
        If m_Grid.EditorManager.StartEditingMethod = beldeLio.Enums.lbeStartEditingMethod.MouseClickEditing Then
          If Not m_Grid.F_ReadOnly(m_Grid.CurrentCell) Then
            Return False
          End If
        End If
        Select Case keyData
          Case Keys.Up, Keys.Down
            Dim lNewRowIndex As Integer = m_Grid.CurrentCell.RowIndex
            Dim oRows As beldeLio.lbnCommon.RowInfoCollection = m_Grid.RowsInfo
            If keyData = Keys.Down Then
              lNewRowIndex = oRows.NextVisibleRowIndex(lNewRowIndex)
            Else
              lNewRowIndex = oRows.PreviousVisibleRowIndex(lNewRowIndex)
            End If
            ' Comparing with CurrentRowIndex skips the update cycle when the lookup yields the row
            ' already current.
            If lNewRowIndex > -1 AndAlso lNewRowIndex <> m_Grid.CurrentRowIndex Then
              m_Grid.BeginUpdate()
              If m_Grid.F_InnerSelected Is Nothing = False Then
                m_Grid.F_InnerSelected.Clear()
              End If
              If SuccessChangeRow(lNewRowIndex) Then
                m_Grid.EnsureRowVisible(lNewRowIndex)
              End If
              m_Grid.EndUpdate(False)
            ElseIf keyData = Keys.Down Then
            End If
          Case Keys.Left, Keys.Right
            Dim lNewColumnIndex As Integer = m_Grid.CurrentCell.ColumnIndex
            Dim oColumns As beldeLio.lbnCommon.ColumnInfoCollection = m_Grid.ColumnsInfo
            If keyData = Keys.Right Then
              lNewColumnIndex = oColumns.NextVisibleColumnIndex(lNewColumnIndex)
            Else
              lNewColumnIndex = oColumns.PreviousVisibleColumnIndex(lNewColumnIndex)
            End If
            If lNewColumnIndex > -1 AndAlso lNewColumnIndex <> m_Grid.CurrentColumnIndex Then
              m_Grid.BeginUpdate()
              If m_Grid.F_InnerSelected Is Nothing = False Then
                m_Grid.F_InnerSelected.Clear()
              End If
              If SuccessChangeColumn(lNewColumnIndex) Then
                m_Grid.EnsureColumnVisible(lNewColumnIndex)
              End If
              m_Grid.EndUpdate(False)
            ElseIf keyData = Keys.Right Then
            End If
        End Select

        Return True
      Case Keys.PageUp, Keys.PageDown
        Dim lNewRowIndex As Integer = m_Grid.CurrentCell.RowIndex
        Dim lOldRowIndex As Integer
        Dim oRows As beldeLio.lbnCommon.RowInfoCollection = m_Grid.RowsInfo
        Dim lNewTopRow As Integer = oRows.TopRowIndex
        ' Clamped at zero so a negative count cannot reverse the paging direction.
        Dim lPageCount As Integer = oRows.RowsCountOnPage
        If lPageCount < 0 Then
          lPageCount = 0
        End If
        ' PageDown shifts both the top row and the current row by one page, keeping the cursor's
        ' offset on screen. Near the end the top row is capped at MaximumVScroll and the current
        ' row moves only as far as the top did. Example: top 90, page 20, max 100 gives top 100
        ' and the row moves down 10; if top is already 100 the row stays and nothing happens.
        If keyData = Keys.PageDown Then
          lNewTopRow = lNewTopRow + lPageCount
          If lNewTopRow > m_Grid.MaximumVScroll Then
            lNewTopRow = m_Grid.MaximumVScroll
            If lNewTopRow - oRows.TopRowIndex > 0 Then
              lNewRowIndex = lNewRowIndex + (lNewTopRow - oRows.TopRowIndex)
            End If
          Else
            lNewRowIndex = lNewRowIndex + lPageCount
          End If
        Else
          ' PageUp mirrors PageDown, with the top row floored at MinTopRowIdx and the current row
          ' moved by the distance actually scrolled.
          lNewTopRow = lNewTopRow - lPageCount
          If lNewTopRow < oRows.MinTopRowIdx Then
            lNewTopRow = oRows.MinTopRowIdx
            If oRows.TopRowIndex - lNewTopRow > 0 Then
              lNewRowIndex = lNewRowIndex - (oRows.TopRowIndex - lNewTopRow)
            End If
          Else
            lNewRowIndex = lNewRowIndex - lPageCount
          End If
        End If
        If lNewRowIndex > -1 AndAlso lNewRowIndex <> m_Grid.CurrentRowIndex Then
          m_Grid.BeginUpdate()
          If m_Grid.F_InnerSelected Is Nothing = False Then
            m_Grid.F_InnerSelected.Clear()
          End If
          lOldRowIndex = m_Grid.CurrentRowIndex
          ' The new top row is applied only when the row change succeeded, so a refused move
          ' leaves the scroll position alone.
          If SuccessChangeRow(lNewRowIndex) Then
            m_Grid.F_SetTopRowIndex(lNewTopRow)
          End If
          m_Grid.EndUpdate(False)
        End If

        Return True
      ' Home and End move the top row straight to MinTopRowIdx or MaximumVScroll and shift the
      ' current row by the same distance. The cursor therefore keeps its offset on screen rather
      ' than landing on the first or last row. Example: top 10, current 15 and min 0 give top 0
      ' and row 5 for Home.
      Case Keys.Home, Keys.End
        Dim lNewRowIndex As Integer = m_Grid.CurrentCell.RowIndex
        Dim oRows As beldeLio.lbnCommon.RowInfoCollection = m_Grid.RowsInfo
        Dim lNewTopRow As Integer = oRows.TopRowIndex
        If keyData = Keys.End Then
          lNewTopRow = m_Grid.MaximumVScroll
          If lNewTopRow - oRows.TopRowIndex > 0 Then
            lNewRowIndex = lNewRowIndex + (lNewTopRow - oRows.TopRowIndex)
          End If
        Else
          lNewTopRow = oRows.MinTopRowIdx
          If oRows.TopRowIndex - lNewTopRow > 0 Then
            lNewRowIndex = lNewRowIndex - (oRows.TopRowIndex - lNewTopRow)
          End If
        End If
        If lNewRowIndex > -1 AndAlso lNewRowIndex <> m_Grid.CurrentRowIndex Then
          m_Grid.BeginUpdate()
          If m_Grid.F_InnerSelected Is Nothing = False Then
            m_Grid.F_InnerSelected.Clear()
          End If
          If SuccessChangeRow(lNewRowIndex) Then
            m_Grid.F_SetTopRowIndex(lNewTopRow)
          End If
          m_Grid.EndUpdate(False)
        End If
        Return True
      ' Escape is always consumed, even when no editing is in progress.
      Case Keys.Escape
        If m_Grid.EditorManager.IsStartEditing Then
          ' first trigger the editor's esc event
          If Not (m_Grid.EditingControl Is Nothing) Then
            ' Restore runs only for a visible editor whose content has changed, so an untouched
            ' editor is left as it is.
            If m_Grid.EditingControl.Visible AndAlso m_Grid.EditingControl.Changed Then
              m_Grid.EditingControl.Restore()
            End If
          End If
          ' If AllowUserToAddRows and the row is empty, then remove it
          If Not m_Grid.ReadOnly AndAlso m_Grid.CellsInfo.IsBindingToDataSource Then
            If m_Grid.AllowUserToAddRows AndAlso m_Grid.CurrentRowIndex < m_Grid.Rows.UBound Then
              Dim oRow As beldeLio.lbnCommon.ExportedRow = m_Grid.Rows(m_Grid.CurrentRowIndex)
              If oRow.IsNullOrEmpty(True) Then
                m_Grid.Rows.Remove(oRow.RowIndex)
              End If
            End If
          End If
        End If
        Return True
      ' Modifier keys alone return False so they reach normal processing.
      Case Keys.Control, Keys.ControlKey, Keys.ControlKey Or Keys.Control
        Return False
      Case Keys.Shift, Keys.ShiftKey, System.Windows.Forms.Keys.ShiftKey Or Keys.Shift
        Return False
      Case Else
        Return False

    End Select

  End Function


  ''' <summary>
  ''' The grid may refuse or adjust the assignment, so success is judged by reading CurrentRowIndex
  ''' back. When it is unchanged the function ends without Return and yields False, which callers
  ''' use to skip scrolling.
  ''' </summary>
  Friend Function SuccessChangeRow(ByVal nNewRowIndex As Integer) As Boolean
    Dim m_nOldRowIndex As Integer = m_Grid.CurrentRowIndex
    m_Grid.CurrentRowIndex = nNewRowIndex
    If m_nOldRowIndex <> m_Grid.CurrentRowIndex Then
      Return True
    End If
  End Function

  ''' <summary>
  ''' Same read-back check as SuccessChangeRow, applied to the current column.
  ''' </summary>
  Friend Function SuccessChangeColumn(ByVal nNewColumnIndex As Integer) As Boolean
    Dim m_nOldColumnIndex As Integer = m_Grid.CurrentColumnIndex
    m_Grid.CurrentColumnIndex = nNewColumnIndex
    If m_nOldColumnIndex <> m_Grid.CurrentColumnIndex Then
      Return True
    End If
  End Function

  ''' <summary>
  ''' Compares the resulting current cell with the old row and column through Equals(row, column),
  ''' so a move to the same position, or one the grid refused, yields False.
  ''' </summary>
  Friend Function SuccessChangeCell(ByVal oNewCell As beldeLio.lbnCommon.ExportedCell) As Boolean
    Dim nOldRowIndex As Integer = m_Grid.CurrentRowIndex
    Dim nOldColumnIndex As Integer = m_Grid.CurrentColumnIndex
    m_Grid.CurrentCell = oNewCell
    If m_Grid.CurrentCell.Equals(nOldRowIndex, nOldColumnIndex) = False Then
      Return True
    End If
  End Function


End Class

End Namespace
