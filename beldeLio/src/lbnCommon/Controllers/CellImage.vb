' Draws the image of an image grid cell and reports clicks on it. The image is drawn either once,
' with the formatted text beside it for image-and-text columns, or repeated as many times as the
' cell's numeric value. It is the cell's own image, falling back to the column default. Clicks are
' handled entirely on mouse down, which records the click, repaints and raises the grid's
' image-click event.
Imports System.Windows.Forms
Imports System.Drawing
Imports beldeLio.Enums
Imports beldeLio.elriRel
Imports beldeLio.lbnCommon.Editors

Namespace lbnCommon.Controllers
 Friend Class CellImage
  Inherits CellControllerBase
  '
  Sub New(ByVal p_Grid As NetGrid)
   MyBase.New(p_Grid)
  End Sub

  Public Overrides Sub Draw(ByVal e As DrawArgs, ByVal oDrawingStyle As Style)
   Try
    Dim rect As Rectangle
    Dim wh As Int32
    Dim drawingCell As ExportedCell
    Dim img As Drawing.Image
    drawingCell = e.DrawingCell
    wh = Grid.F_CellImageWH
    img = m_Grid.F_GetImage(drawingCell.ColumnIndex, drawingCell.CellImage)
    If img Is Nothing Then img = m_Grid.F_GetImage(drawingCell.ColumnIndex, Column.DefaultCellImage)
    ' Each copy is 16 pixels wide and as tall as the cell less 2. N, taken from the value, sets
    ' how many copies are drawn, and the loop draws none when N is zero or less.
    If Column.ValueIsImageCount Then
     ' show n times the image based on the value of the cell
     Dim N As Int32, Left As Int32
     Dim WidthUnit As Int32, i As Int32
     N = NZN(drawingCell.Value)
     WidthUnit = 16
     Left = e.ClipRect.Left
     wh = e.ClipRect.Height
     If Not img Is Nothing Then
      Select Case oDrawingStyle.Alignment.Horizontal
       Case Enums.HorizontalAlignment.Right
        Left = e.ClipRect.Right - WidthUnit * N
       Case Enums.HorizontalAlignment.Center
        ' Example: clip Left 100, width 80 and N 3 give 48 pixels of images, so Left = 100 + 16 =
        ' 116; / yields a Double that is rounded back to an integer.
        Left = e.ClipRect.Left + (e.ClipRect.Width - WidthUnit * N) / 2
       Case Else
      End Select
      For i = 0 To N - 1
       rect = New Rectangle(Left, e.ClipRect.Top + 1, WidthUnit, wh - 2)
       e.ExGraphics.DrawImage(img, rect, True)
       Left += WidthUnit
      Next
     End If

    Else
     ' single image is drawn
     Dim rcT As Rectangle
     rcT = Grid.F_CellEditorRect(e.ClipRect, Column, oDrawingStyle)
     If Column.ColumnType = NetGridColumnType.ImageAndText Then e.ExGraphics.DrawCellText(NZZ(drawingCell.FormatedText), oDrawingStyle, rcT)
     If img Is Nothing Then
     Else
      If Column.ColumnType = NetGridColumnType.ImageAndText Then
       ' When the text rectangle starts at the clip's left edge, the square image goes right after
       ' the text. Otherwise it sits 1 pixel inside the clip's left edge and is as tall as the
       ' text rectangle.
       If e.ClipRect.Left = rcT.Left Then
        rect = New Rectangle(rcT.Right, rcT.Top, wh, wh)
       Else
        rect = New Rectangle(e.ClipRect.Left + 1, rcT.Top, wh, rcT.Height)
       End If
      Else
       rect = e.ClipRect
       ' Image-only columns fill the whole cell less a 1-pixel margin on each side.
       rect.Inflate(-1, -1)
      End If
      e.ExGraphics.DrawImage(img, rect, True)
     End If
    End If

   Catch ex As Exception
    ' Drawing errors are traced and otherwise ignored.
    System.Diagnostics.Trace.TraceError(ex.ToString())
   End Try
  End Sub
  '
  Public Shadows Sub CalcCellRects(ByVal oCell As ExportedCell)
   MyBase.CalcCellRects(oCell)
  End Sub

  Public Overrides Sub CellMouseDown(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
   ' if we click on a cell while editing, check if it can be left or not (we call OnBeforeLeaveCell)
   ' then whatever it may be, we change the current cell
   If Not TryChangeCellAndContinue(oCell) Then Exit Sub

   If m_ImageRect.Contains(e.Location) Then
    m_Grid.SelectionManager.F_ClickButton(oCell.RowIndex, oCell.ColumnIndex)
    RefreshMe()
    Dim evArg As New PositionEventArgs(oCell.RowIndex, oCell.ColumnIndex)
    ' The image-click event fires on mouse down, after the repaint.
    m_Grid.OnCellImageClick(evArg)
   End If
   If Column.ColumnType = NetGridColumnType.ImageAndText Then
    If m_EditorRect.Contains(e.Location) Then PlaceEditor(oCell, m_CellClipRect, e.Location, lbeCallerFlag.Edit_Click)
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

  Public Overrides Sub CellKeyPress(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.KeyPressEventArgs)

  End Sub

  Public Overrides Sub CellMouseDoubleClick(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

  End Sub
 End Class


End Namespace
