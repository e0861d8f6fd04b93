' Handles the grid's layout, scrolling decisions and painting, along with the settings and
' sub-objects that painting reads. A paint starts in OnPaint or DrawToGraphics. Both skip the work
' while drawing is paused (_redraw > 0) or a paint is already running (m_bDrawing), and both set a
' transform before calling PaintControl. PaintControl clears the surface and calls CalcAreaRects,
' which lays out every rectangle in m_AreaMgr. CalcAreaRects uses ManageScrolls to decide which
' scrollbars show, then PaintControl draws the body, headers, corners and footers into those
' rectangles. PaintControlBorders fills the corner between the scrollbars last. PauseDrawing and
' ResumeDrawing toggle the shared _redraw flag that RefreshMe and both paint entry points check.
Imports System.ComponentModel

Imports beldeLio.lbnCommon.Menus
Imports beldeLio.lbnCommon.Editors
Imports beldeLio.elriRel


Partial Public Class NetGrid
    Inherits System.Windows.Forms.UserControl
    Implements lbnCommon.IFindMore, IReadWrite

#Region "[    Property    ]"

    ''' <summary>
    ''' get or set a value that indicates if the grid should automatically
    ''' show the error message for a cell with error.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>default value = True</remarks>
    <System.ComponentModel.Category("AutoShowCellErrors"), _
    System.ComponentModel.DefaultValue(True)> _
    Public Property AutoShowCellErrors() As Boolean
        Get
            Return m_AutoShowCellErrors
        End Get
        Set(ByVal Value As Boolean)
            ' Only a real change triggers a repaint, so assigning the current value costs nothing.
            If m_AutoShowCellErrors <> Value Then
                m_AutoShowCellErrors = Value
                ' RefreshMe invalidates only when drawing is not paused, so a change made while
                ' paused shows at the next allowed paint.
                RefreshMe()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Get or set a value that determines if the user can sort rows with a click
    ''' on a column header cell.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Default value = FALSE</remarks>
    <System.ComponentModel.Category("AllowUserToSortRows"), _
    System.ComponentModel.DefaultValue(False)> _
    Public Property AllowUserToSortRows() As Boolean
        Get
            Return m_AllowUserToSortRows
        End Get
        Set(ByVal Value As Boolean)
            If m_AllowUserToSortRows <> Value Then
                m_AllowUserToSortRows = Value
                RefreshMe()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike its neighbours, this setter only stores the value and asks for no repaint.
    ''' </summary>
    <System.ComponentModel.Category("AllowToPopupErrors"), _
System.ComponentModel.DefaultValue(True)> _
    Public Property AllowToPopupErrors() As Boolean
        Get
            Return m_AllowToPopupErrors
        End Get
        Set(ByVal Value As Boolean)
            m_AllowToPopupErrors = Value
        End Set
    End Property

    ''' <summary>
    '''    Gets or sets a value indicating whether to allow user to modify a cell value in a primary row or column
    '''    Default value is False.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("AllowUserToModifyPrimaryCols"), _
    System.ComponentModel.DefaultValue(False)> _
    Public Property AllowUserToModifyPrimaryCols() As Boolean
        Get
            ' No field in this class backs this property; the setting lives in the column
            ' collection and the setter forwards to it without a repaint.
            Return m_ColumnsInfo.AllowUserToModifyPrimaryCols
        End Get
        Set(ByVal Value As Boolean)
            m_ColumnsInfo.AllowUserToModifyPrimaryCols = Value
        End Set
    End Property
    ''' <summary>
    ''' get or set a value that indicates if the grid should automatically
    ''' show the error message for a row with error.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>default value = True</remarks>
    <System.ComponentModel.Category("AutoShowRowErrors"), _
System.ComponentModel.DefaultValue(True)> _
    Public Property AutoShowRowErrors() As Boolean
        Get
            Return m_AutoShowRowErrors
        End Get
        Set(ByVal Value As Boolean)
            If m_AutoShowRowErrors <> Value Then
                m_AutoShowRowErrors = Value
                RefreshMe()
            End If
        End Set
    End Property

    ''' <summary>
    '''   Get or set the number of rows
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>default value = 10</remarks>
    <System.ComponentModel.DefaultValue(10), _
        System.ComponentModel.Category("RowsCount")> _
    Public Property RowsCount() As Integer
        Get
            ' The count is kept by the row collection; the setter forwards without calling
            ' RefreshMe here.
            Return m_RowsInfo.Count
        End Get
        Set(ByVal Value As Integer)
            m_RowsInfo.Count = Value
        End Set
    End Property
    ''' <summary>
    '''   Get or set the number of columns
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>default value = 10</remarks>
    <System.ComponentModel.Category("ColumnsCount"), _
        System.ComponentModel.DefaultValue(10)> _
    Public Property ColumnsCount() As Integer
        Get
            Return m_ColumnsInfo.Count
        End Get
        Set(ByVal Value As Integer)
            m_ColumnsInfo.Count = Value
        End Set
    End Property

#Region "TreeView"

    ''' <summary>
    ''' The tree-view settings below belong to the tree view manager; these setters forward to it
    ''' and request no repaint themselves.
    ''' </summary>
    Public Property EnableTreeView() As Boolean
        Get
            Return m_TreeViewManager.EnableTreeView
        End Get
        Set(ByVal bEnableTreeView As Boolean)
            m_TreeViewManager.EnableTreeView = bEnableTreeView
        End Set
    End Property

    Public Property ShowTreeLines() As Boolean
        Get
            Return m_TreeViewManager.ShowTreeLines
        End Get
        Set(ByVal bShowTreeLines As Boolean)
            m_TreeViewManager.ShowTreeLines = bShowTreeLines
        End Set
    End Property

    Public Property ShowTreeNodeImage() As Boolean
        Get
            Return m_TreeViewManager.ShowTreeNodeImage
        End Get
        Set(ByVal bShowTreeNodeImage As Boolean)
            m_TreeViewManager.ShowTreeNodeImage = bShowTreeNodeImage
        End Set
    End Property

#End Region

#End Region

#Region "Control Buffer"

    ''' <summary>
    ''' Records the mode in m_BufferType, then turns the matching ControlStyles bits on; any value
    ''' other than 0, 1 or 2 behaves like 1. SetStyle is only ever called with True, so mode 0
    ''' changes no bits and styles turned on by an earlier call stay on.
    ''' </summary>
    Private Sub SetControlBufferType(ByVal nBufferType As Integer)
        m_BufferType = nBufferType

        Select Case nBufferType
            Case 0 '  NO DOUBLE BUFFER
            Case 1 '   Buffering. Automatically draws to an offscreen bitmap and then writes the bitmap to the screen
                SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                                   ControlStyles.OptimizedDoubleBuffer, True)
            ' Opaque stops the framework from painting a background, which fits with the empty
            ' OnPaintBackground and with PaintControl clearing the surface to white itself.
            Case 2 'User-Painted Double Buffering : Requires more effort, but gives you complete control
                'Includes Buffering like the previous option, but puts you in charge of drawing the background
                SetStyle(ControlStyles.UserPaint Or _
                         ControlStyles.AllPaintingInWmPaint Or _
                         ControlStyles.Opaque Or _
                         ControlStyles.OptimizedDoubleBuffer, True)
            Case Else ' SAME OF NUMBER 1
                SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                       ControlStyles.OptimizedDoubleBuffer, True)
        End Select
        ' Applies the changed style bits to the control.
        UpdateStyles()
    End Sub


#End Region

#Region "Painting"


    ''' <summary>
    ''' Recomputes the layout and the row header width before invalidating, so the area rectangles
    ''' are current even when RefreshMe skips the invalidate because drawing is paused.
    ''' </summary>
    Public Overridable Overloads Sub Refresh()
        CalcAreaRects()
        RowHeadersInfo.AutoCalcWidth()
        RefreshMe()
    End Sub
    ''' <summary>
    ''' With the default True, this only recalculates the layout and does not invalidate; with False
    ''' it only invalidates, using the layout from the last paint.
    ''' </summary>
    Private Sub RedrawGrid(Optional ByVal bCalcGridSizeOnly As Boolean = True)
        If bCalcGridSizeOnly Then
            CalcAreaRects()
            RowHeadersInfo.AutoCalcWidth()
        Else
            RefreshMe()
        End If
    End Sub

    ''' <summary>
    ''' A _redraw of zero or less means drawing is allowed.
    ''' </summary>
    Public Sub RefreshMe()
        If _redraw <= 0 Then Invalidate()
    End Sub

    ''' <summary>
    ''' The flag is set to 1 rather than incremented, so nested pause/resume pairs do not stack: a
    ''' single ResumeDrawing re-enables drawing.
    ''' </summary>
    Public Sub PauseDrawing()
        _redraw = 1
    End Sub
    ''' <summary>
    ''' Does not invalidate by itself; call RefreshMe or Refresh afterwards to show what changed
    ''' while drawing was paused.
    ''' </summary>
    Public Sub ResumeDrawing()
        _redraw = 0
    End Sub


    ''' <summary>
    ''' Left empty because PaintControl clears the whole surface to white; erasing here as well
    ''' would paint the background twice.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)

        'Nothing must be done...

    End Sub

    ''' <summary>
    ''' Skips the paint while drawing is paused or while another paint, from here or from
    ''' DrawToGraphics, is still running on m_bDrawing.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        Dim bPaint As Boolean
        If _redraw > 0 Then
            bPaint = False
        ElseIf m_bDrawing Then
            bPaint = False
        Else
            bPaint = True
        End If


        If bPaint Then
            m_bDrawing = True

            Dim oGraphics As Graphics = e.Graphics

            ' The transform is captured before zoom scaling so it can be put back after the
            ' borders are drawn.
            Dim oTransform As System.Drawing.Drawing2D.Matrix = oGraphics.Transform
            Dim GraphState As System.Drawing.Drawing2D.GraphicsState _
                = oGraphics.Save() ' save the graphics

            ' A zoom of 0 means no scaling. Otherwise everything PaintControl draws is scaled on
            ' both axes; for example, zoom 1.5 draws a 20-pixel row 30 pixels tall.
            If _zoom <> 0 Then
                oGraphics.ScaleTransform(_zoom, _zoom)
            End If
            PaintControl(e)

            ' Restoring the saved state removes the zoom, so the border corner is painted in
            ' unscaled device coordinates.
            If _zoom <> 0 Then
                oGraphics.Restore(GraphState) ' restore the graphics
            End If
            PaintControlBorders(e)

            If Not oGraphics.Transform.Equals(oTransform) Then oGraphics.Transform = oTransform
            m_bDrawing = False
            ' Forces a garbage collection once the counter passes 500, then restarts the count. On
            ' Error Resume Next makes the rest of this procedure ignore errors from that point on.
            m_PaintedCount += 1
            If m_PaintedCount > 500 Then
                On Error Resume Next
                GC.Collect()
                m_PaintedCount = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wraps the image in a Graphics that the Using block disposes, then renders through
    ''' DrawToGraphics. tClipRect sets both where the grid is drawn and how large it is.
    ''' </summary>
    Public Overloads Sub DrawToBitmap(ByVal oImg As Image, ByVal tClipRect As Rectangle)
        Using oGraphics As Graphics = Graphics.FromImage(oImg)
            DrawToGraphics(oGraphics, tClipRect)
        End Using
    End Sub

    ''' <summary>
    ''' Uses the same guards as OnPaint, so it draws nothing while drawing is paused or a paint is
    ''' in progress.
    ''' </summary>
    Public Overloads Sub DrawToGraphics(ByVal g As Graphics, ByVal tClipRect As Rectangle)
        Dim bPaint As Boolean
        If _redraw > 0 Then
            bPaint = False
        ElseIf m_bDrawing Then
            bPaint = False
        Else
            bPaint = True
        End If

        If bPaint Then
            m_bDrawing = True

            ' Wrapping the caller's Graphics in a PaintEventArgs lets PaintControl and
            ' PaintControlBorders run unchanged; the error text in PaintControl falls back to
            ' tClipRect.
            Dim e As New PaintEventArgs(g, tClipRect)

            Dim oTransform As System.Drawing.Drawing2D.Matrix = g.Transform
            ' The translation is applied before Save, so Restore later keeps the offset to the
            ' target origin and removes only the scaling.
            g.TranslateTransform(tClipRect.X, tClipRect.Y)
            Dim GraphState As System.Drawing.Drawing2D.GraphicsState _
                = g.Save() ' save the graphics

            Dim sx, sy As Single

            ' Each axis is scaled on its own and rounded to two decimals, so the aspect ratio is
            ' not kept. For example, a 400x200 control drawn into 200x150 gives sx 0.5 and sy
            ' 0.75. _zoom is not applied here.
            sx = System.Math.Round(CDbl(tClipRect.Width) / CDbl(Me.Width), 2)
            sy = System.Math.Round(CDbl(tClipRect.Height) / CDbl(Me.Height), 2)

            ' s is only used to test for zero: when either factor rounds to 0, no scaling is
            ' applied and the grid is painted at full size.
            Dim s As Single = Math.Min(sx, sy)
            If s <> 0 Then
                g.ScaleTransform(sx, sy)
            End If
            PaintControl(e)

            ' Returns to the translated but unscaled state, so the borders land at the target
            ' offset in unscaled units.
            If s <> 0 Then
                g.Restore(GraphState) ' restore the graphics
            End If
            PaintControlBorders(e)

            ' Puts back the caller's transform, which also removes the translation added above.
            If Not g.Transform.Equals(oTransform) Then g.Transform = oTransform
            m_bDrawing = False
        End If

    End Sub

    ''' <summary>
    ''' Draws at full control size at the given location; the scale factors then work out to 1 on
    ''' both axes.
    ''' </summary>
    Public Overloads Sub DrawToGraphics(ByVal g As System.Drawing.Graphics, ByVal ptLocation As System.Drawing.Point)
        Dim r As Rectangle
        r = New Rectangle(ptLocation, New Size(Me.Width, Me.Height))
        DrawToGraphics(g, r)
    End Sub

    Private Sub PaintControl(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Resets the row and column state and removes the rubber line before anything is drawn.
        OnPaintingControl()

        ' ###############

        Dim GrOp As New elriRel.ExtendedGraphics(Me.m_GdiManager, e.Graphics)

        Try

            ' Once the counter passes 1073741823 it restarts at 1, which keeps it inside Integer
            ' range. TopLeftArea.Draw receives this counter.
            m_DrawedCount += 1
            If m_DrawedCount > 1073741823.5 Then m_DrawedCount = 1
            ' Needed because OnPaintBackground does nothing.
            e.Graphics.Clear(Color.White)

            ' The layout is recomputed on every paint, so the areas follow the current size,
            ' scroll position and column widths.
            CalcAreaRects()
            RowHeadersInfo.AutoCalcWidth()

            Dim Args As DrawArgs

            ' The body is drawn first, then the headers. The header areas overlap the body's edge
            ' by one pixel, so they draw over it.
            Args = New DrawArgs(Me, m_AreaMgr.GridBodyArea, GrOp)
            m_Cells.Draw(Args)

            Args = New DrawArgs(Me, m_AreaMgr.TopHeaderArea, GrOp)
            ColumnHeadersInfo.Draw(Args)
            Args = New DrawArgs(Me, m_AreaMgr.LeftHeaderArea, GrOp)
            RowHeadersInfo.Draw(Args)

            ' The corner receives the Args built for the left header area, not an Args of its own.
            m_AreaMgr.TopLeftArea.Draw(Args, m_DrawedCount)
            ' The gap between the last row and the footer is drawn only when CalcAreaRects gave it
            ' a positive height.
            If ColumnFooters.Visible Then

                If m_AreaMgr.GridFreeBodyArea.ClipRect.Height > 0 Then
                    Args = New DrawArgs(Me, m_AreaMgr.GridFreeBodyArea, GrOp)
                    m_GridFreeBodyAreaDrawer.Draw(Args)
                End If

                Args = New DrawArgs(Me, m_AreaMgr.BottomFooterArea, GrOp)
                ColumnFooters.Draw(Args)
                ' The bottom-left corner is passed 0 instead of the paint counter.
                m_AreaMgr.BottomLeftArea.Draw(Args, 0)
            End If

        Catch ex As Exception
            ' A failure during painting is shown as text inside the clip rectangle instead of
            ' being raised out of OnPaint.
            GrOp.DrawCellText("Error In PaintControl : " & ex.Message, DefaultCellStyle, e.ClipRectangle, "")
        Finally
            ' Runs even after a failure, so the clip is reset and the editor is placed again. A
            ' collection is also forced on every hundredth paint, when the counter is 99, 199 and
            ' so on.
            GrOp.RestoreClip()

            OnPaintedControl()
            If m_DrawedCount Mod 100 = 99 Then GC.Collect()
        End Try


    End Sub

    ''' <summary>
    ''' Fills the square between the two scrollbars with the default control colour; it is empty
    ''' when either scrollbar is hidden. Any exception is swallowed.
    ''' </summary>
    Private Sub PaintControlBorders(ByVal e As System.Windows.Forms.PaintEventArgs)
        Try
            Dim GrOp As New elriRel.ExtendedGraphics(Me.m_GdiManager, e.Graphics)
            Dim args As New DrawArgs(Me, m_AreaMgr.BottomRightArea, GrOp)
            m_AreaMgr.BottomRightArea.Clear(Me, Control.DefaultBackColor, args)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs after every paint attempt to reset the rubber line and, unless m_NotPlaceEditor is set,
    ''' to reposition the active editor.
    ''' </summary>
    Private Sub OnPaintedControl()

        m_MouseMgr.RubberLine.Reset()
        If m_NotPlaceEditor = True Then
            Exit Sub
        Else
            EditorManager.Repaint_PlaceEditor(True)
        End If

    End Sub

    Private Sub OnPaintingControl()
        m_RowsInfo.Reset()
        m_ColumnsInfo.Reset()
        m_MouseMgr.RubberLine.RemoveReversibleLine()

    End Sub

    ''' <summary>
    ''' Multiplies the position and size by _zoom, each through Zoomed.
    ''' </summary>
    Friend Function GetZoomedRectangle(ByVal r As Rectangle) As Rectangle
        Dim nRect As New Rectangle(Zoomed(r.X), Zoomed(r.Y), _
                                   Zoomed(r.Width), Zoomed(r.Height))
        Return nRect
    End Function
    ''' <summary>
    ''' A fractional product is rounded by VB's implicit conversion to Integer, halves to even; for
    ''' example, zoom 1.5 gives 5 → 8 and 3 → 4.
    ''' </summary>
    Protected Function Zoomed(ByVal value As Integer) As Integer
        Return _zoom * value
    End Function
    ''' <summary>
    ''' The inverse of Zoomed: with zoom 1.5, 9 becomes 6.
    ''' </summary>
    Protected Function ZoomedInv(ByVal value As Integer) As Integer
        Return value / _zoom
    End Function

    ''' <summary>
    ''' Returns the measured height of the sample text in the default cell font plus 6, starting the
    ''' measurer first if it is not ready.
    ''' </summary>
    Protected Function MeasureDefaultRowHeight() As Integer
        Dim f As Font = GdiManager.GetFont(Me.DefaultCellStyle.Font)

        Dim mT As MeasureText = Me.MeasureText

        If mT.IsOK = False Then
            mT.StartMeasure()
        End If
        Return mT.GetStringHeight("A中", f) + 6

    End Function


    ''' <summary>
    ''' Created and started only once, on first use.
    ''' </summary>
    Friend ReadOnly Property MeasureText() As MeasureText
        Get
            If m_MeasureText Is Nothing Then
                m_MeasureText = New MeasureText(Me)
                m_MeasureText.StartMeasure()
            End If
            Return m_MeasureText
        End Get
    End Property

    ''' <summary>
    ''' Lays out every area for the current client size. The corner is sized from the row header
    ''' width and column header height, with the headers to its right and below it and the footer
    ''' strip underneath. The loop then narrows these areas for the scrollbars. Afterwards it places
    ''' the scrollbar strips, the body and the bottom-right corner, widens the last column if asked,
    ''' positions the scrollbars, and sizes the free area above the footers.
    ''' </summary>
    Private Function CalcAreaRects() As Boolean
        Dim nWidth, nHeight As Integer

        Dim clientRect As Rectangle = Me.ClientRectangle
        Dim nZoom As Single

        Dim nScrollBorder As Integer = 0
        Dim nIterCount As Integer = 0

        ' Fixed at 1 here, so the areas overlap by exactly one pixel whatever the Zoom setting.
        nZoom = 1

        Dim nColumnFootersHeight As Integer = ColumnFooters.GetHeight


        With Me.m_AreaMgr.TopLeftArea
            .ClipRect.Y = 0
            .ClipRect.X = 0
            .ClipRect.Width = RowHeadersInfo.GetWidth
            .ClipRect.Height = ColumnHeadersInfo.GetHeight
        End With

        With Me.m_AreaMgr.TopHeaderArea
            ' Starts one pixel inside the corner so the borders meet; for example, a 40-pixel row
            ' header puts X at 39.
            .ClipRect.X = m_AreaMgr.TopLeftArea.ClipRect.Right - nZoom
            .ClipRect.Y = m_AreaMgr.TopLeftArea.ClipRect.Y
            ' This first width runs to the client's right edge; the loop below subtracts the
            ' vertical scrollbar.
            .ClipRect.Width = clientRect.Right - .ClipRect.X
            .ClipRect.Height = m_AreaMgr.TopLeftArea.ClipRect.Height
        End With

        With Me.m_AreaMgr.LeftHeaderArea
            .ClipRect.X = m_AreaMgr.TopLeftArea.ClipRect.X
            .ClipRect.Y = m_AreaMgr.TopLeftArea.ClipRect.Bottom - nZoom
            .ClipRect.Width = m_AreaMgr.TopLeftArea.ClipRect.Width
            ' The footer height is reserved from the bottom.
            .ClipRect.Height = clientRect.Bottom - .ClipRect.Y - nColumnFootersHeight
        End With


        With Me.m_AreaMgr.BottomFooterArea
            .ClipRect.X = m_AreaMgr.TopHeaderArea.ClipRect.X
            .ClipRect.Width = m_AreaMgr.TopHeaderArea.ClipRect.Width
            .ClipRect.Y = m_AreaMgr.LeftHeaderArea.ClipRect.Bottom
            .ClipRect.Height = nColumnFootersHeight
        End With
        With Me.m_AreaMgr.BottomLeftArea
            .ClipRect.X = m_AreaMgr.LeftHeaderArea.ClipRect.X
            .ClipRect.Width = m_AreaMgr.LeftHeaderArea.ClipRect.Width
            .ClipRect.Y = m_AreaMgr.BottomFooterArea.ClipRect.Y
            .ClipRect.Height = nColumnFootersHeight
        End With


        Do
            nIterCount += 1

            ' On the first pass, ManageScrolls measures against the full-size header areas set
            ' above.
            ManageScrolls()

            nWidth = Me.GetVScrollWidth
            nHeight = Me.GetHScrollHeight



            With Me.m_AreaMgr.TopHeaderArea
                .ClipRect.Width = clientRect.Right - .ClipRect.X - nWidth
            End With
            ' The rightmost column index is recomputed for the narrowed header area, and the
            ' bottom row index is recomputed the same way below.
            m_ColumnsInfo.RightColumnIndex = m_ColumnsInfo.CalcRightColumnIndex(m_AreaMgr.TopHeaderArea)

            With Me.m_AreaMgr.LeftHeaderArea
                .ClipRect.Height = clientRect.Bottom - .ClipRect.Y - nHeight - nColumnFootersHeight
            End With
            m_RowsInfo.BottomRowIndex = m_RowsInfo.CalcBottomRowIndex(m_AreaMgr.LeftHeaderArea)

            ' The footer strip follows the left header's new bottom, so it sits directly above the
            ' horizontal scrollbar.
            With Me.m_AreaMgr.BottomFooterArea
                .ClipRect.Y = m_AreaMgr.LeftHeaderArea.ClipRect.Bottom
                .ClipRect.Height = nColumnFootersHeight
            End With
            With Me.m_AreaMgr.BottomLeftArea
                .ClipRect.Y = m_AreaMgr.BottomFooterArea.ClipRect.Y
                .ClipRect.Height = nColumnFootersHeight
            End With

            ' A second pass runs only when both scrollbars are shown, so there are at most two
            ' passes.
            If nWidth > 0 AndAlso nHeight > 0 Then
                If nIterCount < 2 Then Continue Do
            End If
            Exit Do
        Loop While True

        ' The vertical scrollbar strip runs from the top down to the horizontal bar; nScrollBorder
        ' stays 0 here.
        With Me.m_AreaMgr.RightVScrollArea
            .ClipRect.X = clientRect.Right - nWidth
            .ClipRect.Y = m_AreaMgr.TopLeftArea.ClipRect.Y
            .ClipRect.Width = nWidth - nScrollBorder
            .ClipRect.Height = clientRect.Bottom - nHeight - nScrollBorder
        End With
        With Me.m_AreaMgr.BottomHScrollArea
            .ClipRect.X = m_AreaMgr.TopLeftArea.ClipRect.X
            .ClipRect.Y = clientRect.Bottom - nHeight
            .ClipRect.Width = clientRect.Width - nWidth - nScrollBorder
            .ClipRect.Height = nHeight - nScrollBorder
        End With


        ' Example: a 500x300 client with a 40-pixel row header, a 20-pixel column header, 17-pixel
        ' scrollbars and no footer gives X 39, Y 19, width 444 and height 264.
        With Me.m_AreaMgr.GridBodyArea
            .ClipRect.X = m_AreaMgr.TopLeftArea.ClipRect.Right - nZoom
            .ClipRect.Y = m_AreaMgr.TopLeftArea.ClipRect.Bottom - nZoom
            .ClipRect.Width = clientRect.Right - .ClipRect.X - nWidth
            .ClipRect.Height = clientRect.Bottom - .ClipRect.Y - nHeight - nColumnFootersHeight

        End With
        With Me.m_AreaMgr.BottomRightArea
            .ClipRect.X = clientRect.Right - nWidth
            .ClipRect.Y = clientRect.Bottom - nHeight
            .ClipRect.Width = nWidth
            .ClipRect.Height = nHeight
        End With

        Dim colInfo As lbnCommon.ColumnInfoCollection = Me.ColumnsInfo

        Dim nCalcLeft As Integer
        Dim nPrevLeft As Integer

        ' The rightmost wholly visible column becomes the right column, and LastExpandColumnWidth
        ' fills what remains of the header, less the right frozen width and one pixel, converted
        ' back to unzoomed units. For example, header right 600, column left 450, no frozen width
        ' and zoom 1 give 149.
        If Me.ExpandLastColumnWidth Then
            colInfo.RightColumnIndex = colInfo.RightWholeVisibleColumnIdx
            nCalcLeft = colInfo.CalcColumnLeftZoomed(colInfo.RightColumnIndex, m_AreaMgr.TopHeaderArea)
            Dim nBorderWidth As Integer = colInfo.RightFrozenWidth(True)
            colInfo.LastExpandColumnWidth = CInt((m_AreaMgr.TopHeaderArea.ClipRect.Right - nCalcLeft - nBorderWidth - 1) / _
                                             Me.Zoom)

        ElseIf Me.ExpandLastSecondColumnWidth Then
            colInfo.RightColumnIndex = colInfo.RightWholeVisibleColumnIdx
            nCalcLeft = colInfo.CalcColumnLeftZoomed(colInfo.RightColumnIndex, m_AreaMgr.TopHeaderArea)
            Dim nBorderWidth As Integer = colInfo.RightFrozenWidth(True)
            colInfo.LastExpandColumnWidth = CInt((m_AreaMgr.TopHeaderArea.ClipRect.Right - nCalcLeft - nBorderWidth - 1) / _
                                             Me.Zoom)

            'devo ridurre la larghezza della colonna precedente all'ultima del delta dell'ultima colonna
            nPrevLeft = colInfo.GetPrevRightColumnIdx
            If colInfo.ColumnIsValid(nPrevLeft) AndAlso _
               colInfo.ColumnIsValid(colInfo.RightColumnIndex) Then
                Dim delta As Integer

                delta = colInfo.LastExpandColumnWidth - _
                        colInfo.GetColumnWidth(colInfo.RightColumnIndex) - 0

                colInfo.LastExpandColumnWidth = colInfo.GetColumnWidth(nPrevLeft) + delta
            End If

        End If

        ' Called after the layout is final, so the scrollbars are placed from the final
        ' rectangles.
        PlaceScrolls()

        ' The free area fills the gap between the last row and the footer. When the bottom row is
        ' only partly visible, the area collapses to zero height and PaintControl skips it.
        If m_ColumnFooters.Visible Then

            With m_AreaMgr.GridFreeBodyArea
                .ClipRect.X = m_AreaMgr.BottomFooterArea.ClipRect.X
                .ClipRect.Width = m_AreaMgr.BottomFooterArea.ClipRect.Width
                If RowsCount > 0 Then
                    'deve essere sempre visibile...
                    If m_RowsInfo.BottomRowIndex = m_RowsInfo.BottomWholeVisibleRowIdx AndAlso _
                       m_RowsInfo.BottomRowIndex > -1 Then

                        .ClipRect.Y = m_RowsInfo.RowToY(m_RowsInfo.BottomRowIndex, m_AreaMgr.GridBodyArea) + _
                                          m_RowsInfo.GetRowHeight(m_RowsInfo.BottomRowIndex)

                        ' The extra pixel makes this area overlap the footer's top edge.
                        .ClipRect.Height = m_AreaMgr.BottomFooterArea.ClipRect.Y - .ClipRect.Y + 1

                    Else
                        .ClipRect.Y = 0
                        .ClipRect.Height = 0
                    End If
                Else
                    ' With no rows, the area spans from just inside the column header down to the
                    ' footer.
                    .ClipRect.Y = m_AreaMgr.TopHeaderArea.ClipRect.Bottom - 1
                    .ClipRect.Height = m_AreaMgr.BottomFooterArea.ClipRect.Y - .ClipRect.Y + 1
                End If

            End With

        End If


        ' Always returns True.
        Return True
    End Function

    ''' <summary>
    ''' Divides the body height by the default row height and truncates, so per-row heights are
    ''' ignored; for example, 264 / 20 gives 13. A default height of zero or less returns 1.
    ''' </summary>
    Public Function RowsCountPerPage() As Integer
        Dim nHeight As Single = Me.Rows.DefaultRowHeight
        If nHeight <= 0 Then
            Return 1
        Else
            Return Int(m_AreaMgr.GridBodyArea.ClipRect.Height / nHeight)
        End If
    End Function


    ''' <summary>
    ''' Decides scrollbar visibility in two passes. The first pass sums the zoomed widths of visible
    ''' columns from the header's X. If they pass the available width, the horizontal bar takes its
    ''' height from the space left for rows. Rows are then checked, and a needed vertical bar takes
    ''' its width from the columns. The second pass rechecks columns against the reduced width, so a
    ''' vertical bar can force a horizontal one. The row recheck uses the height from the first
    ''' pass. Each sum stops at the first overflow.
    ''' </summary>
    Private Sub ManageScrolls()

        Dim oResult As Integer
        Dim nZoom As Single
        Dim i As Integer
        Dim nBodyWidth As Integer = 0
        Dim nBodyHeight As Integer = 0


        nBodyWidth = m_AreaMgr.TopHeaderArea.ClipRect.Right
        nBodyHeight = m_AreaMgr.LeftHeaderArea.ClipRect.Bottom

        Dim hVScroll As Boolean = False
        Dim hHScroll As Boolean = False

        nZoom = Me.Zoom


        With ColumnsInfo
            'Get last column visible...
            .CheckingValidation(m_AreaMgr.TopHeaderArea)
            oResult = m_AreaMgr.TopHeaderArea.ClipRect.X
            For i = 0 To .Count - 1
                If .GetVisible(i) Then
                    oResult += nZoom * .GetColumnWidth(i)
                End If
                If oResult > nBodyWidth Then
                    hHScroll = True
                    Exit For
                End If
            Next

        End With


        If hHScroll = True Then
            nBodyHeight -= Me.GetHScrollHeight
        End If

        'now control vscroll again...
        With RowsInfo
            'Get last row visible...
            .CheckingValidation(m_AreaMgr.LeftHeaderArea)

            oResult = m_AreaMgr.LeftHeaderArea.ClipRect.Top
            For i = 0 To .Count - 1
                If .GetVisible(i) Then
                    oResult += nZoom * .GetRowHeight(i)
                End If
                If oResult > nBodyHeight Then
                    hVScroll = True
                    Exit For
                End If
            Next

        End With


        If hVScroll = True Then
            nBodyWidth -= Me.GetVScrollWidth
        End If


        ' Both flags are cleared so the second pass decides visibility from scratch using the
        ' reduced sizes.
        hHScroll = False
        hVScroll = False

        With ColumnsInfo
            'Get last column visible...

            oResult = m_AreaMgr.TopHeaderArea.ClipRect.X
            For i = 0 To .Count - 1
                If .GetVisible(i) Then
                    oResult += nZoom * .GetColumnWidth(i)
                End If
                If oResult > nBodyWidth Then
                    hHScroll = True
                    Exit For
                End If
            Next

        End With


        ' A horizontal bar is shown only when the columns overflow the width left after any
        ' vertical bar.
        Me.HScrollVisible = hHScroll

        'Get last row visible...
        With RowsInfo

            oResult = m_AreaMgr.LeftHeaderArea.ClipRect.Top
            For i = 0 To .Count - 1
                If .GetVisible(i) Then
                    oResult += .GetRowHeight(i) * nZoom
                End If
                If oResult > nBodyHeight Then
                    hVScroll = True
                    Exit For
                End If
            Next
        End With

        VScrollVisible = hVScroll


    End Sub

#End Region

#Region "   -------- Grid Paint Info --------   "

    ''' <summary>
    ''' The font is built once, from the zoom in effect at first use; this getter never rebuilds it.
    ''' </summary>
    Friend ReadOnly Property DefaultEditorFont() As Font
        Get
            If m_DefaultEditorFont Is Nothing Then
                Dim f As Font = F_GetFont(0, 0)
                m_DefaultEditorFont = New Font(f.FontFamily, f.Size * Me.Zoom, f.Style)
            End If
            Return m_DefaultEditorFont
        End Get
    End Property

    <Browsable(False)> _
    Friend ReadOnly Property CellsInfo() As lbnCommon.Cells
        Get
            Return m_Cells
        End Get
    End Property

    <Browsable(False)> _
    Friend ReadOnly Property RowsInfo() As lbnCommon.RowInfoCollection
        Get
            Return m_RowsInfo
        End Get
    End Property

    <Browsable(False)> _
    Friend ReadOnly Property ColumnsInfo() As lbnCommon.ColumnInfoCollection
        Get
            Return m_ColumnsInfo
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property EditorManager() As beldeLio.lbnCommon.Editors.EditorManager
        Get
            Return m_EditorManager
        End Get
    End Property

    Friend ReadOnly Property GdiManager() As beldeLio.elriRel.GdiManager
        Get
            Return m_GdiManager
        End Get
    End Property

    ''' <summary>
    ''' Assigning the same reference is ignored; no repaint is requested.
    ''' </summary>
    Public Property ImageList() As ImageList
        Get
            Return m_ImageList
        End Get
        Set(ByVal Value As ImageList)
            If Value Is m_ImageList Then Exit Property
            m_ImageList = Value
        End Set
    End Property

    Public ReadOnly Property ImageListManager() As lbnCommon.ImageListManager
        Get
            Return m_ImageListManager
        End Get
    End Property

    Public ReadOnly Property TreeViewManager() As lbnCommon.TreeViewManager
        Get
            Return m_TreeViewManager
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Rows() As lbnCommon.IRows
        Get
            Return m_RowsInfo
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Columns() As lbnCommon.IColumns
        Get
            Return m_ColumnsInfo
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Cells() As lbnCommon.ICells
        Get
            Return m_Cells
        End Get
    End Property


    ''' <summary>
    ''' A negative row index reads the column header text, and a negative column index reads the row
    ''' header text. The row is tested first, so both negative reads the column header. Other cells
    ''' go through OnCellFormatting: if a handler applied formatting, its Value is returned through
    ''' CStr, otherwise NZZ of the cell's formatted text. The setter routes indexes the same way.
    ''' </summary>
    <Browsable(False)> _
    Default Public Property CellFormatedText(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As String
        Get
            If nRowIndex < 0 Then
                Return Columns(nColumnIndex).Text
            End If
            If nColumnIndex < 0 Then
                Return RowHeaders(nRowIndex).Text
            End If

            Dim c As lbnCommon.ExportedCell = Cells(nRowIndex, nColumnIndex)


            Dim e As lbnCommon.NetGridCellFormattingArgs _
                   = New lbnCommon.NetGridCellFormattingArgs(c, c.Value)

            OnCellFormatting(Me, e)

            If e.FormattingApplied Then
                Return CStr(e.Value)
            Else
                Return NZZ(c.FormatedText)

            End If

        End Get
        Set(ByVal Value As String)
            If nRowIndex < 0 Then
                Columns(nColumnIndex).Text = Value
            ElseIf nColumnIndex < 0 Then
                RowHeaders(nRowIndex).Text = Value
            Else
                Cells(nRowIndex, nColumnIndex).Text = Value
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property CellErrors() As lbnCommon.CellErrors
        Get
            Return m_CellErrors
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property SelectionManager() As lbnCommon.SelectionManager
        Get
            Return m_SelectionManager
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property MenuManager() As MenuManager
        Get
            ' Created lazily on first access.
            If m_MenuManager Is Nothing Then
                m_MenuManager = New MenuManager(Me)
            End If
            Return m_MenuManager
        End Get
    End Property

    Friend ReadOnly Property AreaManager() As lbnCommon.RectAreaManager
        Get
            Return m_AreaMgr
        End Get
    End Property

    Public Property SelectionMode() As Enums.NetGridSelectionMode
        Get
            Return SelectionManager.SelectionMode
        End Get
        Set(ByVal Value As Enums.NetGridSelectionMode)
            SelectionManager.SelectionMode = Value
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property KeyPressManager() As lbnCommon.KeyPressManager
        Get
            Return m_KeyPressManager
        End Get
    End Property

    ''' <summary>
    ''' Returns the same object as RowHeadersInfo, typed as the public interface.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property RowHeaders() As lbnCommon.IRowHeaders
        Get
            Return m_RowHeaders
        End Get
    End Property

    <Browsable(False)> _
    Friend ReadOnly Property RowHeadersInfo() As lbnCommon.RowHeaders
        Get
            Return m_RowHeaders
        End Get
    End Property
    <Browsable(False)> _
    Friend ReadOnly Property ColumnHeadersInfo() As lbnCommon.ColumnHeaders
        Get
            Return m_ColumnHeaders
        End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property ColumnHeaders() As lbnCommon.IColumnHeaders
        Get
            Return m_ColumnHeaders
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property ColumnFooters() As lbnCommon.ColumnFooters
        Get
            Return m_ColumnFooters
        End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property DefaultCellStyle() As elriRel.Style
        Get
            Return m_DefaultCellStyle
        End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property RowsDefaultCellStyle() As elriRel.Style
        Get
            Return RowsInfo.DefaultCellStyle
        End Get
    End Property

    ''' <summary>
    ''' Created lazily as an empty collection on first access.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Properties() As lbnCommon.GridPropertyCollection
        Get
            If m_Properties Is Nothing Then
                m_Properties = New lbnCommon.GridPropertyCollection
                With m_Properties
                    Dim oStyle As elriRel.Style = DefaultCellStyle
                End With


            End If
            Return m_Properties
        End Get
    End Property


    <Browsable(False)> _
        Public ReadOnly Property DefaultCellImageWH() As Integer
        Get
            ' Always 20.
            Return 20
        End Get
    End Property

    Friend ReadOnly Property MergedRanges() As lbnCommon.MergedRangeCollection

        Get
            Return m_MergedRanges
        End Get
    End Property


#End Region


#Region "  Simple Bind"

    Public Function GetDataSource() As Object
        ' The data source is held by the cell collection; both methods forward to it.
        Return m_Cells.DataSource
    End Function

    Public Sub SetDataSource(ByVal oDataSource As Object)
        m_Cells.DataSource = oDataSource
    End Sub
#End Region


End Class
