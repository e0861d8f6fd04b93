Imports beldeLio.elriRel
Imports beldeLio.ApplicationSettings
Imports System.Drawing
Imports System.Windows.Forms
Imports beldeLio.Enums
Imports beldeLio.lbnCommon.Editors

Namespace lbnCommon.Controllers
 ''' <summary>
 ''' Base for all cell controllers. Each rectangle is cached for the cell at
 ''' m_RowIndex/m_ColumnIndex; -1 means no cell.
 ''' </summary>
 Friend MustInherit Class CellControllerBase
  Inherits MyObectBase
  Implements ICellMouse

  ' absolute location of cell in Grid
  Protected m_RowIndex As Int32 = -1
  ''' <summary>
  ''' Row and column of the cell whose rectangles are cached; NeedCalcCellRects compares against
  ''' them. Reset and the constructor set both back to -1.
  ''' </summary>
  Protected m_ColumnIndex As Int32 = -1
  ' 
  Protected m_AlreadyCalcedSize As Boolean = False
  ''' <summary>
  ''' Drawing style stored by the last CalcCellRects that ran, and cleared by Reset. The other
  ''' rectangle getters receive the style as a parameter instead of reading this field.
  ''' </summary>
  Protected m_CellStyle As Style = Nothing
  '
  Protected m_CellClipRect As Rectangle = Rectangle.Empty
  ''' <summary>
  ''' The four rectangles below are filled together in CalcCellRects from the cached clip rect. The
  ''' mouse handlers read them, for example CellMouseMove tests m_ErrorIconRect. Reset leaves them
  ''' unchanged, so they hold their last values until the next calculation.
  ''' </summary>
  Protected m_ButtonRect As Rectangle = Rectangle.Empty
  Protected m_ErrorIconRect As Rectangle = Rectangle.Empty
  Protected m_ImageRect As Rectangle = Rectangle.Empty
  Protected m_EditorRect As Rectangle = Rectangle.Empty
  '

  Public Column As ExportedColumn = Nothing
  '
  Sub New(ByVal p_Grid As NetGrid)
   MyBase.New(p_Grid)

  End Sub

  ''' <summary>
  ''' Each subclass must handle these mouse events. CellMouseMove and CellMouseDoubleClick already
  ''' have overridable defaults below.
  ''' </summary>
  Public MustOverride Sub CellMouseDown(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs) Implements ICellMouse.CellMouseDown
  Public MustOverride Sub CellMouseUp(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs) Implements ICellMouse.CellMouseUp
  Public MustOverride Sub CellMouseEnter(ByVal oCell As ExportedCell, ByVal e As System.EventArgs) Implements ICellMouse.CellMouseEnter
  Public MustOverride Sub CellMouseHover(ByVal oCell As ExportedCell, ByVal e As System.EventArgs) Implements ICellMouse.CellMouseHover
  '
  Public MustOverride Sub Draw(ByVal e As DrawArgs, ByVal oDrawingStyle As Style)

  '
  Public Function GetErrorIconRect(ByVal oColumn As ExportedColumn, ByVal cliprect As Rectangle, ByVal oDrawingStyle As Style) As Rectangle
   ' The starting offset is the clip height, which is the width of the square button that
   ' GetButtonRect places at the edge. The error icon is placed beside that button.
   Dim wh As Int32
   wh = cliprect.Height
   ' 
   If oDrawingStyle.Alignment.Horizontal = Enums.HorizontalAlignment.Right Then
    ' Right-aligned content moves the 18-pixel icon to the left edge. Example: clip Left=100,
    ' Height=20, ButtonAndText gives X=120, just past a 20-wide button.
    Select Case oColumn.ColumnType
     Case NetGridColumnType.ButtonAndText
      Return New Rectangle(cliprect.Left + wh, cliprect.Top, 18, cliprect.Height)

     Case NetGridColumnType.Image
      ' Image columns are shifted by the grid's image width instead of the row height.
      wh = m_Grid.F_CellImageWH
      Return New Rectangle(cliprect.Left + wh, cliprect.Top, 18, cliprect.Height)

     Case NetGridColumnType.TreeNode
      Return New Rectangle(cliprect.Left, cliprect.Top, 18, cliprect.Height)

     Case Else
      Return New Rectangle(cliprect.Left, cliprect.Top, 18, cliprect.Height)
    End Select
    '
   Else
    ' In other alignments the icon sits at the right edge, inside any button or image. Example:
    ' clip Right=200, Height=20, ButtonAndText gives X=200-18-20=162. TreeNode and other types
    ' give X=182.
    Select Case oColumn.ColumnType
     Case NetGridColumnType.ButtonAndText
      Return New Rectangle(cliprect.Right - 18 - wh, cliprect.Top, 18, cliprect.Height)

     Case NetGridColumnType.Image
      wh = m_Grid.F_CellImageWH
      Return New Rectangle(cliprect.Right - 18 - wh, cliprect.Top, 18, cliprect.Height)

     Case NetGridColumnType.TreeNode
      Return New Rectangle(cliprect.Right - 18, cliprect.Top, 18, cliprect.Height)

     Case Else
      Return New Rectangle(cliprect.Right - 18, cliprect.Top, 18, cliprect.Height)
    End Select
    '
   End If
  End Function
  '
  Function GetButtonRect(ByVal oColumn As ExportedColumn, ByVal cliprect As Rectangle, ByVal oDrawingStyle As Style) As Rectangle
   Dim wh As Int32
   wh = cliprect.Height
   ' 
   If oColumn.ColumnType = NetGridColumnType.Button Then Return cliprect

   ' Every other type gets a square as wide as the row height at the right edge. Example: clip
   ' (100,50,100,20) gives (180,50,20,20). This applies even to types without a button.
   Return New Rectangle(cliprect.Right - wh, cliprect.Top, wh, cliprect.Height)
  End Function
  '
  Function GetImageRect(ByVal oColumn As ExportedColumn, ByVal cliprect As Rectangle, ByVal oDrawingStyle As Style) As Rectangle
   Dim wh As Int32
   ' Image width comes from the grid. The height always equals the clip height.
   wh = m_Grid.F_CellImageWH
   ' 
   If oDrawingStyle.Alignment.Horizontal = Enums.HorizontalAlignment.Right Then
    ' When text is right-aligned, the image goes at the left edge. Otherwise it goes at the right
    ' edge, so it sits opposite the text.
    Select Case oColumn.ColumnType
     Case NetGridColumnType.Image
      Return New Rectangle(cliprect.Left, cliprect.Top, wh, cliprect.Height)
     Case NetGridColumnType.ImageAndText
      ' ImageAndText gets the whole cell rectangle. Column types without an image get
      ' Rectangle.Empty, which contains no point.
      Return cliprect
     Case Else
      Return Rectangle.Empty
    End Select

   Else
    Select Case oColumn.ColumnType
     Case NetGridColumnType.Image
      Return New Rectangle(cliprect.Right - wh, cliprect.Top, wh, cliprect.Height)
     Case NetGridColumnType.ImageAndText
      Return cliprect
     Case Else
      Return Rectangle.Empty
    End Select

   End If
  End Function

  '
  Public Shared Function globalErrorIconRect(ByVal oColumn As ExportedColumn, ByVal cliprect As Rectangle, ByVal oDrawingStyle As Style) As Rectangle
   ' This is a Shared version of GetErrorIconRect for callers that have no controller instance. It
   ' reads the grid from the column, and TreeNode falls into Case Else with the same result the
   ' instance method gives.
   Dim wh As Int32
   wh = cliprect.Height
   '
   Dim Grid As NetGrid = oColumn.Grid
   ' 
   If oDrawingStyle.Alignment.Horizontal = Enums.HorizontalAlignment.Right Then
    Select Case oColumn.ColumnType
     Case NetGridColumnType.ButtonAndText
      Return New Rectangle(cliprect.Left + wh, cliprect.Top, 18, cliprect.Height)

     Case NetGridColumnType.Image
      wh = Grid.F_CellImageWH
      Return New Rectangle(cliprect.Left + wh, cliprect.Top, 18, cliprect.Height)

     Case Else
      Return New Rectangle(cliprect.Left, cliprect.Top, 18, cliprect.Height)
    End Select
    '
   Else
    Select Case oColumn.ColumnType
     Case NetGridColumnType.ButtonAndText
      Return New Rectangle(cliprect.Right - 18 - wh, cliprect.Top, 18, cliprect.Height)

     Case NetGridColumnType.Image
      wh = Grid.F_CellImageWH
      Return New Rectangle(cliprect.Right - 18 - wh, cliprect.Top, 18, cliprect.Height)

     Case Else
      Return New Rectangle(cliprect.Right - 18, cliprect.Top, 18, cliprect.Height)
    End Select
    '
   End If
  End Function
  '
#Region "Properties"
  Public Property RowIndex() As Integer
   Get
    Return m_RowIndex
   End Get
   Set(ByVal Value As Integer)
    ' Setting the index directly changes which cell the cached rectangles appear to belong to. The
    ' next NeedCalcCellRects may then skip or force a recalculation.
    m_RowIndex = Value
   End Set
  End Property
  ' 
  Public Property ColumnIndex() As Integer
   Get
    Return m_ColumnIndex
   End Get
   Set(ByVal Value As Integer)
    m_ColumnIndex = Value
   End Set
  End Property
  '
  Public ReadOnly Property AlreadyCalcedSize() As Boolean
   Get
    ' The flag turns True after any CalcCellRects call, even one that skipped the calculation.
    ' Only Reset turns it False.
    Return m_AlreadyCalcedSize
   End Get
  End Property
  ' 
  Public Sub Reset()
   ' Setting the indexes to -1 marks the cache as belonging to no cell, so NeedCalcCellRects
   ' decides freshly for the next cell.
   m_AlreadyCalcedSize = False
   m_RowIndex = -1
   m_ColumnIndex = -1
   m_CellStyle = Nothing
  End Sub
  ' 
  ' 
  Public ReadOnly Property CellClipRect() As Rectangle
   Get
    Return m_CellClipRect
   End Get
  End Property
  '
  Public ReadOnly Property ButtonRect() As Rectangle
   Get
    Return m_ButtonRect
   End Get
  End Property
  '
  Public ReadOnly Property ImageRect() As Rectangle
   Get
    Return m_ImageRect
   End Get
  End Property
  '
  Public ReadOnly Property ErrorIconRect() As Rectangle
   Get
    Return m_ErrorIconRect
   End Get
  End Property
  '
  Public ReadOnly Property EditorRect() As Rectangle
   Get
    Return m_EditorRect
   End Get
  End Property
#End Region


  '
  Public Overridable Shadows Sub CalcCellRects(ByVal oCell As ExportedCell)
   '
   If NeedCalcCellRects(oCell) Then
    ' save locally
    Dim ObjectInfos As CellDrawingFactorArgs = m_Grid.CellsInfo.F_GetCellDrawingArgs(oCell)
    ' The TreeNode editor rectangle also depends on the row, so the row is passed in.
    With ObjectInfos

     ' Style and clip rect must be stored first, because the editor, button, image and error
     ' rectangles below are all derived from them.
     m_CellStyle = .DrawingStyle
     m_CellClipRect = .ClipRect
     Dim oColumn As ExportedColumn = Column
     If oColumn.ColumnType = NetGridColumnType.TreeNode Then
      m_EditorRect = m_Grid.F_CellEditorRect(m_CellClipRect, oColumn, m_CellStyle, oCell.Row)
     Else
      m_EditorRect = m_Grid.F_CellEditorRect(m_CellClipRect, oColumn, m_CellStyle)
     End If
     ' Each helper works from the clip rect and style just stored, so all rectangles describe the
     ' same layout.
     m_ButtonRect = GetButtonRect(oColumn, m_CellClipRect, m_CellStyle)
     m_ImageRect = GetImageRect(oColumn, m_CellClipRect, m_CellStyle)
     m_ErrorIconRect = GetErrorIconRect(oColumn, m_CellClipRect, m_CellStyle)
     ' The indexes come from the drawing args' cell. They are what the next NeedCalcCellRects call
     ' compares against.
     m_RowIndex = .Cell.RowIndex
     m_ColumnIndex = .Cell.ColumnIndex

    End With ' ObjectInfos
   End If
   ' Set even when nothing was computed. For an invalid cell, the rectangles may still belong to
   ' an earlier cell.
   m_AlreadyCalcedSize = True
  End Sub
  '
  Public Function NeedCalcCellRects(ByVal oCell As ExportedCell) As Boolean
   ' An invalid cell never triggers a recalculation.
   If Not oCell.IsValid Then Return False
   ' Asking again for the same cell reuses the stored rectangles, even if the grid layout has
   ' moved since. Only another cell or a Reset leads to a new calculation.
   If Not oCell.Equals(m_RowIndex, m_ColumnIndex) Then Return True

   Return False
  End Function
  '
  Public Overridable Sub PlaceEditor(ByVal oCell As ExportedCell, ByVal EditorRect As Rectangle, ByVal ClickLocation As Point, ByVal eCallerFlag As lbeCallerFlag)
   ' The click location travels with the args to the editor manager, which does the actual
   ' placement.
   Dim evP As New PlaceEditorArgs(oCell, EditorRect, False, eCallerFlag)
   evP.MouseClickLocation = ClickLocation
   m_Grid.EditorManager.PlaceEditor(evP)
   ' instead to complexe UpdateControls and PlaceEditor, just call refresh so that editor can be placed in OnPaint
   m_Grid.RefreshMe()
  End Sub
  '
  Public Overridable Sub PlaceEditor(ByVal oCell As ExportedCell, ByVal EditorRect As Rectangle, ByVal KeyPressChar As Char, ByVal eCallerFlag As lbeCallerFlag)
   ' This overload is the same as the click version, except it forwards the typed character
   ' instead of a click location.
   Dim evP As New PlaceEditorArgs(oCell, EditorRect, False, eCallerFlag)
   evP.KeyPressChar = KeyPressChar
   m_Grid.EditorManager.PlaceEditor(evP)
   ' instead to complexe UpdateControls and PlaceEditor, just call refresh so that editor can be placed in OnPaint
   m_Grid.RefreshMe()
  End Sub

  '
  Public Function ChangeCurrentCell(ByVal oNewCell As ExportedCell) As Boolean
   ' Only the row and column indexes are passed on. The grid's answer is returned unchanged.
   Return m_Grid.F_ChangeCurrentCell(oNewCell.RowIndex, oNewCell.ColumnIndex)
  End Function
  '
  Public Function TryChangeCellAndContinue(ByVal oNewCell As ExportedCell) As Boolean
   ' Unlike ChangeCurrentCell, this passes the whole cell object to the grid.
   Return m_Grid.F_TryChangeCellAndContinue(oNewCell)
  End Function

  '
  Public Overridable Sub CellMouseMove(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs) Implements ICellMouse.CellMouseMove
   ' The hit test uses m_ErrorIconRect from the last calculation, so CalcCellRects must already
   ' have run for this cell.
   Dim bShown As Boolean = False
   ' The tooltip shows only over the error icon of a cell that has an error. Every other move
   ' hides it, so leaving the icon dismisses it.
   If m_ErrorIconRect.Contains(e.Location) Then
    If m_Grid.CellErrors.HasError(oCell) Then
     m_Grid.ShowMyToolTip(oCell.RowIndex, oCell.ColumnIndex, e.Location, m_Grid.CellErrors.Item(oCell.RowIndex, oCell.ColumnIndex).Messsage, "Error")
     bShown = True
    End If
   End If
   If Not bShown Then
    m_Grid.HideMyToolTip()
   End If
  End Sub
  '
  Public Overridable Sub CellMouseDoubleClick(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs) Implements ICellMouse.CellMouseDoubleClick
   ' Only the EditOnKeyDownOrDblClick mode opens an editor on double-click, and it covers the full
   ' clip rect, not m_EditorRect. In every other mode a double-click hides the editor for this
   ' cell.
   Select Case m_Grid.EditMode
    Case NetGridEditMode.EditOnKeyDownOrDblClick
     PlaceEditor(oCell, m_CellClipRect, e.Location, lbeCallerFlag.Edit_DblClick)

    Case Else
     m_Grid.EditorManager.HideEditor(oCell)
   End Select
  End Sub
  '
  Public Overridable Sub CellKeyPress(ByVal oCell As ExportedCell, ByVal e As KeyPressEventArgs)
   Select Case m_Grid.EditMode
    Case NetGridEditMode.EditOnKeyDownOrDblClick
     ' show editor
     If Not m_Grid.EditorManager.F_CellIsEditing(oCell.RowIndex, oCell.ColumnIndex) Then
      ' The manager is reset and the editor placed only when this cell is not already editing.
      ' Keystrokes during an edit therefore do not restart the editor.
      m_Grid.EditorManager.Reset()
      PlaceEditor(oCell, m_CellClipRect, e.KeyChar, lbeCallerFlag.Edit_KeyPress)
     End If
    Case Else
     ' the editor should not be placed
   End Select
  End Sub
  '
 End Class


 ''' <summary>
 ''' Holds one shared controller per cell kind and hands them out by column type.
 ''' </summary>
 Friend Class CellControlManager
  Inherits MyObectBase

  ''' <summary>
  ''' Each controller is created once per manager and reused for every cell of its kind. Its cached
  ''' rectangles belong to whichever cell it last calculated.
  ''' </summary>
  Public ReadOnly DefCellNormal As CellNormal
  Public ReadOnly DefCellCheckBox As CellCheckBox
  Public ReadOnly DefCellButton As CellButton
  Public ReadOnly DefCellPopupMenu As CellPopupMenu
  Public ReadOnly DefCellImage As CellImage
  Public ReadOnly DefCellTreeNode As CellTreeNode
  '
  Sub New(ByVal p_Grid As NetGrid)
   MyBase.New(p_Grid)
   DefCellNormal = New CellNormal(Grid)
   DefCellCheckBox = New CellCheckBox(Grid)
   DefCellButton = New CellButton(Grid)
   DefCellPopupMenu = New CellPopupMenu(Grid)
   DefCellImage = New CellImage(Grid)
   DefCellTreeNode = New CellTreeNode(Grid)

  End Sub

  ''' <summary>
  ''' Image and ImageAndText share CellImage, and Button and ButtonAndText share CellButton. Types
  ''' without a case stay on CellNormal.
  ''' </summary>
  Public Function GetCellController(ByVal oColumn As ExportedColumn) As CellControllerBase
   ' Types not listed fall back to CellNormal.
   Dim res As CellControllerBase = DefCellNormal
   Select Case oColumn.ColumnType
    Case NetGridColumnType.CheckBox
     res = DefCellCheckBox

    Case NetGridColumnType.ImageAndText, NetGridColumnType.Image
     res = DefCellImage


    Case NetGridColumnType.Button, NetGridColumnType.ButtonAndText
     res = DefCellButton

    Case NetGridColumnType.PopupMenu
     res = DefCellPopupMenu

    Case NetGridColumnType.TreeNode
     res = DefCellTreeNode

    Case Else

   End Select
   ' Column is set on the shared instance, so the result is valid only until the next call for
   ' another column of the same type.
   res.Column = oColumn
   Return res

  End Function

  Public Sub Reset()

   ' Resetting all six controllers clears their cell indexes, so each one recalculates for the
   ' next valid cell it is given.
   DefCellNormal.Reset()
   DefCellCheckBox.Reset()
   DefCellButton.Reset()
   DefCellImage.Reset()
   DefCellPopupMenu.Reset()
   DefCellTreeNode.Reset()
  End Sub

 End Class

End Namespace
