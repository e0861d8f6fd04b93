' Paints and handles mouse input for a grid cell that shows a push button, optionally with the
' cell's formatted text beside it. CellMouseDown records a press inside the button rectangle in
' the grid's SelectionManager and repaints, so Draw shows that cell pushed. CellMouseUp then
' raises the grid's button-click event on a left release. Disabled buttons are drawn inactive with
' a grayed image or gray caption, and they ignore mouse up and double clicks.
Imports System.Windows.Forms
Imports System.Drawing
Imports beldeLio.Enums
Imports beldeLio.elriRel
Imports beldeLio.lbnCommon.Editors


Namespace lbnCommon.Controllers
 Friend Class CellButton
  Inherits CellControllerBase
  '
  Private m_ButtonStyle As Style
  '
  Sub New(ByVal p_Grid As NetGrid)
   MyBase.New(p_Grid)
  End Sub

  Public Overrides Sub Draw(ByVal e As DrawArgs, ByVal oDrawingStyle As Style)
   Try
    Dim buttonRect, rctC As Rectangle
    Dim ButtonState As ButtonState
    Dim oDrawingCell As ExportedCell
    Dim ButtonImage As Object
    Dim myError As CellError
    Dim iconRect As Rectangle
    Dim ico As Icon
    buttonRect = m_Grid.F_GetColumnButtonRect(Column, e.ClipRect)
    oDrawingCell = e.DrawingCell
    ' The style is built once from the first drawing style. Afterwards only the fore colour and
    ' the centred alignment are refreshed here, so other properties keep their first values, and a
    ' gray set for a disabled caption is undone on the next call.
    If m_ButtonStyle Is Nothing Then m_ButtonStyle = New Style(oDrawingStyle)
    m_ButtonStyle.ForeColor = oDrawingStyle.ForeColor
    m_ButtonStyle.Alignment.Horizontal = Enums.HorizontalAlignment.Center
    m_ButtonStyle.Alignment.Vertical = Enums.VerticalAlignment.Center
    If Not Column Is Nothing AndAlso Column.ColumnType = NetGridColumnType.ButtonAndText Then
     rctC = m_Grid.F_CellEditorRect(e.ClipRect, Column, oDrawingStyle)
     e.ExGraphics.DrawCellText(NZZ(oDrawingCell.FormatedText), oDrawingStyle, rctC)
    End If
    '
    ButtonState = Windows.Forms.ButtonState.Normal
    If oDrawingCell.ButtonEnabled Then
     With m_Grid.SelectionManager
      If .ClickedButton Then
       ' Only the cell recorded as clicked is drawn pushed; Normal is zero, so the state becomes
       ' just Pushed.
       If .ClickRowIndex = e.RowIndex AndAlso .ClickColumnIndex = e.ColumnIndex Then
        ButtonState = ButtonState Or Windows.Forms.ButtonState.Pushed
       End If
      End If
     End With
    Else
     ButtonState = Windows.Forms.ButtonState.Inactive
    End If
    ButtonImage = pGetButtonImage(oDrawingCell)
    '
    If oDrawingCell.ButtonEnabled Then
     ControlPaint.DrawButton(e.Graphics, buttonRect, ButtonState)
     If Not ButtonImage Is Nothing Then
      ' In this branch the state differs from Normal only when pushed, and the image then moves
      ' one pixel right and down to look pressed.
      If ButtonState <> Windows.Forms.ButtonState.Normal Then buttonRect.Offset(1, 1)
      e.ExGraphics.DrawImage(CType(ButtonImage, Drawing.Image), buttonRect, True)
     Else
      e.ExGraphics.DrawCellText(Column.ButtonText, m_ButtonStyle, buttonRect)
     End If
    Else
     ControlPaint.DrawButton(e.Graphics, buttonRect, ButtonState)
     If Not ButtonImage Is Nothing Then
      e.ExGraphics.DrawImage(CType(ButtonImage, Drawing.Image), buttonRect, True)
      ' On this path the image came from TImageConverter.GrayImage rather than from the column, so
      ' it is disposed once drawn; the enabled path leaves the column's image alone.
      CType(ButtonImage, Drawing.Image).Dispose()
     Else
      m_ButtonStyle.ForeColor = Color.Gray
      e.ExGraphics.DrawCellText(Column.ButtonText, m_ButtonStyle, buttonRect)
     End If
    End If

    '
    myError = m_Grid.CellErrors.Item(oDrawingCell.RowIndex, oDrawingCell.ColumnIndex)
    ' An error icon is added only when CellErrors holds an entry for this cell's row and column.
    If Not myError Is Nothing Then
     ' draw Error Icon
     iconRect = GetErrorIconRect(Column, e.ClipRect, oDrawingStyle)
     ico = CellErrors.CellErrorIcon
     If Not ico Is Nothing Then e.ExGraphics.DrawIcon(ico, iconRect, True)
    End If
   Catch ex As Exception
   End Try
  End Sub
  ''' <summary>
  ''' Returns Nothing when the column has no button image, the column's image itself when the cell's
  ''' button is enabled, and a grayscale version on the ButtonFace colour when it is disabled.
  ''' </summary>
  Private Function pGetButtonImage(ByVal oDrawingCell As ExportedCell) As Drawing.Image
   Dim res As Object = Column.ButtonImage
   If res Is Nothing Then Return Nothing
   If Not oDrawingCell.ButtonEnabled Then
    Return lbnCommon.TImageConverter.GrayImage(CType(res, Drawing.Image), Color.FromKnownColor(KnownColor.ButtonFace))    ' grayScale    
   Else
    Return CType(res, Drawing.Image)
   End If
  End Function
  '
  Public Shadows Sub CalcCellRects(ByVal oCell As ExportedCell)
   MyBase.CalcCellRects(oCell)
  End Sub

  Public Overrides Sub CellMouseDown(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
   ' if we click on a cell while editing, check if it can be left or not (we call OnBeforeLeaveCell)
   ' then whatever it may be, we change the current cell
   If Not TryChangeCellAndContinue(oCell) Then Exit Sub

   '
   If m_ButtonRect.Contains(e.Location) Then
    ' Recording the click and repainting makes Draw show this button pushed; the click event
    ' itself waits for mouse up.
    m_Grid.SelectionManager.F_ClickButton(oCell.RowIndex, oCell.ColumnIndex)
    RefreshMe()
   End If
   If Column.ColumnType = NetGridColumnType.ButtonAndText Then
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

  ''' <summary>
  ''' A disabled button does nothing here, including the right-click menu; a left release must fall
  ''' inside the button rectangle to raise the click.
  ''' </summary>
  Public Overrides Sub CellMouseUp(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
   If oCell.ButtonEnabled Then
    If e.Button = Windows.Forms.MouseButtons.Left AndAlso m_ButtonRect.Contains(e.Location) Then
     Dim evArg As New PositionEventArgs(oCell.RowIndex, oCell.ColumnIndex)
     m_Grid.OnCellButtonClick(evArg)

    ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
     ' need to show the appropriate ContextMenuStrip
     Dim mnuStrip As ContextMenuStrip = m_Grid.ContextMenuStrip
     ' Falls back to the grid body area's popup menu when the grid has no menu of its own, and
     ' shows either one only if it has items.
     If mnuStrip Is Nothing Then mnuStrip = m_Grid.MenuManager.GetAreaPopupMenusStrip(m_Grid.AreaManager.GridBodyArea)
     If Not mnuStrip Is Nothing AndAlso mnuStrip.Items.Count > 0 Then
      mnuStrip.Show(m_Grid, e.Location)
     End If
    End If
   End If
  End Sub

  Public Overrides Sub CellMouseDoubleClick(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
   If oCell.ButtonEnabled Then MyBase.CellMouseDoubleClick(oCell, e)
  End Sub

 End Class
End Namespace
