' Draws a flat check box for a boolean grid cell and toggles its value on mouse down; mouse up,
' key presses and double clicks do nothing here.
Imports System.Windows.Forms
Imports System.Drawing
Imports beldeLio.Enums
Imports beldeLio.elriRel
Imports beldeLio.lbnCommon.Editors


Namespace lbnCommon.Controllers
 Friend Class CellCheckBox
  Inherits CellControllerBase
  '
  Sub New(ByVal p_Grid As NetGrid)
   MyBase.New(p_Grid)
  End Sub

  Public Overrides Sub Draw(ByVal e As DrawArgs, ByVal oDrawingStyle As Style)
   Dim chRect As Rectangle
   Dim ButtonState As ButtonState
   Dim oDrawingCell As ExportedCell
   chRect = m_Grid.F_GetCheckBoxRect(e.ClipRect)
   oDrawingCell = e.DrawingCell
   ButtonState = Windows.Forms.ButtonState.Flat
   ' State flags are combined with Or, so a read-only checked cell draws as Flat, Inactive and
   ' Checked together.
   If oDrawingCell.ReadOnly Then ButtonState = ButtonState Or Windows.Forms.ButtonState.Inactive
   If oDrawingCell.BooleanValue Then ButtonState = ButtonState Or Windows.Forms.ButtonState.Checked
   ControlPaint.DrawCheckBox(e.Graphics, chRect, ButtonState)
  End Sub
  '
  Public Shadows Sub CalcCellRects(ByVal oCell As ExportedCell)
   MyBase.CalcCellRects(oCell)
  End Sub
  '
  Public Overrides Sub CellMouseDown(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
   ' if we click on a cell while editing, check if it can be left or not (we call OnBeforeLeaveCell)
   ' then whatever it may be, we change the current cell
   If Not TryChangeCellAndContinue(oCell) Then Exit Sub
   ' The editor is hidden even when the cell turns out to be read-only or the toggle is cancelled.
   m_Grid.EditorManager.ResetAndHideEditor()

   If Not m_Grid.F_ReadOnly(oCell.RowIndex, oCell.ColumnIndex) Then
    Dim evCancelArgs As New CellBeforeArgs(oCell.RowIndex, oCell.ColumnIndex)
    ' Handlers may set Cancel to keep the value unchanged; then neither the toggle nor the after
    ' event happens.
    m_Grid.OnBeforeCellChecked(evCancelArgs)
    If Not evCancelArgs.Cancel Then
     ' toggle boolean value
     m_Grid.BeginUpdate()
     ' The toggle sits between BeginUpdate and EndUpdate(False), and the after event is raised
     ' only once the new value is set.
     oCell.BooleanValue = Not (oCell.BooleanValue)
     m_Grid.EndUpdate(False)
     Dim evArgs As New CellAfterArgs(oCell.RowIndex, oCell.ColumnIndex)
     m_Grid.OnAfterCellChecked(evArgs)
    End If
   End If
  End Sub

  Public Overrides Sub CellMouseEnter(ByVal oCell As ExportedCell, ByVal e As System.EventArgs)

  End Sub

  Public Overrides Sub CellMouseHover(ByVal oCell As ExportedCell, ByVal e As System.EventArgs)

  End Sub

  Public Shadows Sub CellMouseMove(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
   MyBase.CellMouseMove(oCell, e)
  End Sub

  Public Overrides Sub CellMouseUp(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

  End Sub

  ''' <summary>
  ''' Key presses are ignored, so this controller changes the value only by mouse.
  ''' </summary>
  Public Overrides Sub CellKeyPress(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.KeyPressEventArgs)

  End Sub

  Public Overrides Sub CellMouseDoubleClick(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

  End Sub
 End Class

End Namespace
