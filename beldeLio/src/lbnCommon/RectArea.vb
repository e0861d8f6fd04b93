' Describes one rectangular region of the grid, such as the top-left corner, a header, the body or
' a scroll bar. It is used for zoom-aware hit testing, for choosing the mouse cursor, for painting
' and for the right-click menu. AreaType decides every branch. Header and body areas stretch their
' zoomed rectangle so it still ends at the unzoomed right or bottom edge. Painting fills ClipRect
' with the row-header background and draws the row-header left border.
Imports beldeLio.elriRel

Namespace lbnCommon
Public Class RectArea
    Implements IDraw
#Region "Member variables"
    Public ClipRect As System.Drawing.Rectangle
    Public AreaType As lbeAreaType
#End Region

    Public Sub New(ByVal eAreaType As lbeAreaType)
        Me.AreaType = eAreaType
    End Sub

#Region "ReadOnly property"
    Public ReadOnly Property CenterX() As Integer
        Get
            ' Width / 2 is a floating-point division, and the sum is rounded to Integer with
            ' banker's rounding. For example, Left 10 and Width 5 give 12.5, which returns 12;
            ' Width 7 gives 13.5, which returns 14.
            Return Me.ClipRect.Left + Me.ClipRect.Width / 2
        End Get
    End Property
    Public ReadOnly Property CenterY() As Integer
        Get
            Return Me.ClipRect.Top + Me.ClipRect.Height / 2
        End Get
    End Property
#End Region

#Region "Clear"
    ''' <summary>
    ''' Fills ClipRect with a solid default background color.
    ''' </summary>
    Friend Sub Clear(ByVal p_Grid As NetGrid, ByVal e As DrawArgs)
        Dim oInt As New Interior(ColorManager.DefaultBackColor, ColorManager.DefaultBackColor, Interior.PatternStyle.Solid)
        e.ExGraphics.DrawCellInterior(oInt, Me.ClipRect)
    End Sub
    Friend Sub Clear(ByVal p_Grid As NetGrid, ByVal ClearColor As System.Drawing.Color, ByVal e As DrawArgs)
        Dim oInt As New Interior(ClearColor, ClearColor, Interior.PatternStyle.Solid)
        e.ExGraphics.DrawCellInterior(oInt, Me.ClipRect)
    End Sub
#End Region

#Region "Contains, ContainsFloat, ToString"
    ''' <summary>
    ''' ZoomedRect gives the scaled rectangle. For TopHeader the width is reset so the right edge
    ''' stays at the unzoomed ClipRect.Right; for LeftHeader the height keeps the unzoomed bottom;
    ''' for GridBody both are kept. For example, with ClipRect.Right at 500 and a zoomed left of 40,
    ''' the width becomes 460. All other area types test the zoomed rectangle as is.
    ''' </summary>
    Public Function Contains(ByVal ptX As Integer, ByVal ptY As Integer, Optional ByVal fZoom As Single = 1) As Boolean
        Dim rectZoomed As System.Drawing.Rectangle = MdlFunctions.ZoomedRect(Me.ClipRect, fZoom)

        Select Case Me.AreaType
            Case lbeAreaType.TopLeft
                Return rectZoomed.Contains(ptX, ptY)
            Case lbeAreaType.TopHeader
                rectZoomed.Width = ClipRect.Right - rectZoomed.Left
                Return rectZoomed.Contains(ptX, ptY)
            Case lbeAreaType.LeftHeader
                rectZoomed.Height = ClipRect.Bottom - rectZoomed.Top
                Return rectZoomed.Contains(ptX, ptY)
            Case lbeAreaType.GridBody
                rectZoomed.Width = ClipRect.Right - rectZoomed.Left
                rectZoomed.Height = ClipRect.Bottom - rectZoomed.Top
                Return rectZoomed.Contains(ptX, ptY)
            Case lbeAreaType.BottomHScroll
                Return rectZoomed.Contains(ptX, ptY)
            Case lbeAreaType.RightVScroll
                Return rectZoomed.Contains(ptX, ptY)
            Case lbeAreaType.BottomRight
                Return rectZoomed.Contains(ptX, ptY)
            Case Else
                Return rectZoomed.Contains(ptX, ptY)
        End Select

    End Function
    Public Function Contains(ByVal pt As System.Drawing.Point, Optional ByVal fZoom As Single = 1) As Boolean
        Return Me.Contains(pt.X, pt.Y, fZoom)
    End Function


    ''' <summary>
    ''' Gives the left, top, right and bottom edges; for example X 10, Y 20, width 100, height 50
    ''' gives "10,20,110,70". It is declared Overloads rather than Overrides, so a call through an
    ''' Object reference does not reach it.
    ''' </summary>
    Public Overridable Overloads Function ToString() As String
        Return Me.ClipRect.X & "," & Me.ClipRect.Y & "," & Me.ClipRect.Right & "," & Me.ClipRect.Bottom
    End Function
#End Region

    ''' <summary>
    ''' Returns the same rectangle that Contains tests against, so painting and hit testing agree
    ''' for each area type.
    ''' </summary>
    Public Function ClipRectZoomed(ByVal fZoom As Single) As System.Drawing.Rectangle
        Dim rectZoomed As System.Drawing.Rectangle = MdlFunctions.ZoomedRect(Me.ClipRect, fZoom)
        Select Case Me.AreaType
            Case lbeAreaType.TopLeft
            Case lbeAreaType.TopHeader
                rectZoomed.Width = ClipRect.Right - rectZoomed.Left
            Case lbeAreaType.LeftHeader
                rectZoomed.Height = ClipRect.Bottom - rectZoomed.Top
            Case lbeAreaType.GridBody
                rectZoomed.Width = ClipRect.Right - rectZoomed.Left
                rectZoomed.Height = ClipRect.Bottom - rectZoomed.Top
            Case lbeAreaType.BottomHScroll
            Case lbeAreaType.RightVScroll
            Case lbeAreaType.BottomRight
            Case Else
        End Select
        Return rectZoomed
    End Function

#Region "MouseHere cursor"
    ''' <summary>
    ''' Unknown area types return Nothing.
    ''' </summary>
    Public Function MouseMoveCursor() As System.Windows.Forms.Cursor
        Select Case Me.AreaType
            Case lbeAreaType.TopLeft
                Return beldeLio.CursorManager.CellCursor
            Case lbeAreaType.TopHeader
                Return beldeLio.CursorManager.ColumnHeaderCursor
            Case lbeAreaType.LeftHeader
                Return beldeLio.CursorManager.RowHeaderCursor
            Case lbeAreaType.GridBody
                Return beldeLio.CursorManager.DefaultCursor
            Case lbeAreaType.BottomRight
                Return beldeLio.CursorManager.DefaultCursor
            Case lbeAreaType.BottomHScroll, lbeAreaType.RightVScroll
                Return beldeLio.CursorManager.DefaultCursor
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Only the top and left headers give a resize cursor; every other area returns Nothing.
    ''' </summary>
    Public Function MouseResizeCursor() As System.Windows.Forms.Cursor
        Select Case Me.AreaType
            Case lbeAreaType.TopLeft
                Return Nothing
            Case lbeAreaType.TopHeader
                Return beldeLio.CursorManager.ColumnResizeCursor
            Case lbeAreaType.LeftHeader
                Return beldeLio.CursorManager.RowResizeCursor
            Case lbeAreaType.GridBody
                Return Nothing
            Case lbeAreaType.BottomRight
                Return Nothing
            Case Else
                Return Nothing
        End Select
    End Function
#End Region

#Region "Draw"
    Friend Overloads Sub Draw(ByVal e As DrawArgs)
        Dim oGrid As NetGrid
        Dim rectDraw As System.Drawing.Rectangle = Me.ClipRect
        oGrid = e.Grid

        ' Clipping to ClipRect keeps the fill and border from painting over neighbouring areas.
        e.ExGraphics.SetClip(Me.ClipRect)

        ' Rectangle Right and Bottom lie one past the last pixel, so the border rectangle is
        ' shrunk by one to end on the last pixel inside the clip.
        rectDraw.Width -= 1
        rectDraw.Height -= 1

        Me.Clear(oGrid, oGrid.RowHeadersInfo.DefaultStyle.Interior.Color, e)
        e.ExGraphics.DrawRectBorders(oGrid.RowHeadersInfo.DefaultStyle.LeftBorder, rectDraw)
    End Sub
    Private Sub IDraw_Draw(ByVal e As DrawArgs) Implements beldeLio.elriRel.IDraw.Draw
        Me.Draw(e)
    End Sub
    ''' <summary>
    ''' Paints only when the grid has at least one column.
    ''' </summary>
    Friend Overloads Sub Draw(ByVal e As DrawArgs, ByVal nDrawedCount As Integer)
        If e.Grid.Columns.Count > 0 Then
            Me.Draw(e)
        End If
    End Sub
#End Region

#Region "DrawFocus"
    Friend Sub DrawFocus(ByVal e As DrawArgs)
    End Sub
    Private Sub IDraw_DrawFocus(ByVal e As DrawArgs) Implements beldeLio.elriRel.IDraw.DrawFocus
        Me.DrawFocus(e)
    End Sub
#End Region

#Region "Mouse hander"

#Region "Mouse hander"
    Public Sub CellMouseDoubleClick(ByVal oGrid As NetGrid, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
    Public Sub CellMouseDown(ByVal oGrid As NetGrid, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
    Public Sub CellMouseEnter(ByVal oGrid As NetGrid, ByVal e As System.EventArgs)

    End Sub
    Public Sub CellMouseHover(ByVal oGrid As NetGrid, ByVal e As System.EventArgs)

    End Sub
    Public Sub CellMouseMove(ByVal oGrid As NetGrid, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
    ''' <summary>
    ''' A right-button release shows the popup menu that the grid's menu manager has for this area,
    ''' at the mouse position relative to the grid. When the manager returns Nothing, no menu
    ''' appears.
    ''' </summary>
    Public Sub CellMouseUp(ByVal oGrid As NetGrid, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim sPopupMnuStrip As System.Windows.Forms.ContextMenuStrip = oGrid.MenuManager.GetAreaPopupMenusStrip(Me)
            If sPopupMnuStrip IsNot Nothing Then
                sPopupMnuStrip.Show(oGrid, e.Location)
            End If
        End If
    End Sub
#End Region

#End Region

End Class


End Namespace
