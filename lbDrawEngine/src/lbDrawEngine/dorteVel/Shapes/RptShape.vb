' Implements a general report shape that paints itself clipped to its parent chain, maps its
' coordinates to the screen, and re-raises input callbacks as public events. Paint gets the clip
' rectangle from GetScreenClipRect and, when drawing on screen, narrows it to the root's clip. It
' then paints the background, content and, for containers, borders. It restores the clip and, on
' screen only, adds selection marks and re-places an active editor. Double-click and click notify
' the root after raising their events. DrawRotateText draws a string along a rectangle's top-left
' to bottom-right diagonal.
Imports lbDrawEngine.dorteVel.Enums
Imports lbDrawEngine.elriRel
Imports System.Drawing.Text

Imports priraRex.FileContainer
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.dorteVel.Shapes.Popup
Imports System.Windows.Forms
Imports lbDrawEngine.dorteVel.Maths
Imports lbDrawEngine.dorteVel.Shapes.Editors
Imports lbDrawEngine.dorteVel.Shapes.ReportSections
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus
Imports System.Drawing
Imports Microsoft.VisualBasic

Namespace lbDrawEngine.dorteVel.Shapes
''' <summary>
''' Subclasses that draw their own content override OnPaint; Paint supplies clipping, background and
''' borders around it.
''' </summary>
Public Class RptShape
    Inherits RptShapeBase

    ''' <summary>
    ''' Each of these events is raised by the matching On* override below, passing the sender and
    ''' arguments through unchanged.
    ''' </summary>
    Public Event DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Public Event DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Public Event DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Public Event GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
    Public Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

    ''' <summary>
    ''' The base receives an empty string. m_Type1 marks this as a generic Shape and the specific
    ''' shape type starts as None.
    ''' </summary>
    Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID, "")
        m_Type1 = NetRptShapeTypeA.Shape
        Me.F_SetShapeType(NetRptShapeType.None)
    End Sub

#Region " Abstract Functions for RptShape "
    Public Overrides Sub DrawBorders(ByVal e As ReportDrawArgs)
        e.ExtendedDrawing.DrawBorders(e, e.DrawingRect, Me.Style)
    End Sub

    Public Overrides Sub FillBackgroup(ByVal e As ReportDrawArgs)
        e.ExtendedDrawing.FillRectangle(e, e.DrawingRect, Me.Style)
    End Sub


    ''' <summary>
    ''' With a parent, the shape's validated screen rectangle is intersected with the parent's clip,
    ''' which recurses up the container chain, so a child never paints outside an ancestor. Width
    ''' and height grow by one so the right and bottom edge pixels are kept. Example: rect
    ''' (10,10,50,20) becomes (10,10,51,21), and a parent clip of (0,0,40,40) gives (10,10,30,21).
    ''' Without a parent, ValidatedRect is not applied.
    ''' </summary>
    Public Overrides Function GetScreenClipRect(ByVal e As ReportDrawArgs) As System.Drawing.Rectangle
        If HasParent() Then
            Dim parentScreenClip As System.Drawing.Rectangle
            Dim screenRect As System.Drawing.Rectangle

            parentScreenClip = Me.ParentContainer.GetScreenClipRect(e)
            screenRect = Me.ValidatedRect(Me.GetScreenRect(e))
            screenRect.Width += 1
            screenRect.Height += 1

            Return Rectangle.Intersect(parentScreenClip, screenRect)
        Else
            Dim tRect As System.Drawing.Rectangle = GetScreenRect(e)
            tRect.Width += 1
            tRect.Height += 1
            Return tRect
        End If

    End Function

    ''' <summary>
    ''' m_ClientRect is in the parent's coordinates; ParentContainer.RectToScreen lifts it through
    ''' the containers. Root.RectToScreen is applied only when drawing on screen. IIf evaluates both
    ''' branches, so Root must be set even for other targets.
    ''' </summary>
    Public Overrides Function GetScreenRect(ByVal e As ReportDrawArgs) As System.Drawing.Rectangle
        Dim trect As System.Drawing.Rectangle
        If HasParent() Then
            trect = ParentContainer.RectToScreen(m_ClientRect)
            Return CType(IIf(e.IsDrawingOnScreen(), Root.RectToScreen(trect), trect), System.Drawing.Rectangle)
        Else
            Return CType(IIf(e.IsDrawingOnScreen(), Root.RectToScreen(m_ClientRect), m_ClientRect), System.Drawing.Rectangle)
        End If
    End Function

    ''' <summary>
    ''' The point is wrapped in a zero-size rectangle so the parent's RectToScreen can map it, and
    ''' the mapped Location is taken back.
    ''' </summary>
    Public Overrides Function GetScreenPoint(ByVal e As ReportDrawArgs, ByVal clientPoint As System.Drawing.Point) As System.Drawing.Point
        Dim tPoint As System.Drawing.Point

        If HasParent() Then
            tPoint = ParentContainer.RectToScreen(New System.Drawing.Rectangle(clientPoint, System.Drawing.Size.Empty)).Location
            Return CType(IIf(e.IsDrawingOnScreen(), Root.PointToScreen(tPoint), tPoint), System.Drawing.Point)
        Else
            Return CType(IIf(e.IsDrawingOnScreen(), Root.PointToScreen(clientPoint), clientPoint), System.Drawing.Point)
        End If
    End Function

    ''' <summary>
    ''' Same mapping as the parameterless overload, but for any rectangle given in the parent's
    ''' coordinate space.
    ''' </summary>
    Public Overrides Function GetScreenRect(ByVal e As ReportDrawArgs, ByVal clientRect As System.Drawing.Rectangle) As System.Drawing.Rectangle
        Dim tRect As System.Drawing.Rectangle

        If HasParent() Then
            tRect = ParentContainer.RectToScreen(clientRect)
            Return CType(IIf(e.IsDrawingOnScreen(), Root.RectToScreen(tRect), tRect), System.Drawing.Rectangle)
        Else
            Return CType(IIf(e.IsDrawingOnScreen(), Root.RectToScreen(clientRect), clientRect), System.Drawing.Rectangle)
        End If
    End Function

    Public Overrides Sub OnDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        RaiseEvent DragDrop(sender, e)
    End Sub

    Public Overrides Sub OnDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        RaiseEvent DragEnter(sender, e)
    End Sub

    Public Overrides Sub OnDragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent DragLeave(sender, e)
    End Sub

    Public Overrides Sub OnDragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        RaiseEvent DragOver(sender, e)
    End Sub

    Public Overrides Sub OnGiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        RaiseEvent GiveFeedback(sender, e)
    End Sub

    Public Overrides Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent KeyDown(sender, e)
    End Sub

    Public Overrides Sub OnKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        RaiseEvent KeyPress(sender, e)
    End Sub

    Public Overrides Sub OnKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent KeyUp(sender, e)
    End Sub

    ''' <summary>
    ''' A read-only root blocks everything here, including the event and the root notification.
    ''' Otherwise an editable shape gets an editor first, with False, unlike the repaint-time call
    ''' in PlaceTextEditor. The public event and then Root.OnDoubleClickShape follow.
    ''' </summary>
    Public Overrides Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If HasRoot() Then
            If Root.ReadOnly = True Then Exit Sub
        End If

        If Me.Editable Then
            Root.EditorManager.PlaceEditor(Me, False)
        End If

        RaiseEvent MouseDoubleClick(sender, e)

        If HasRoot() Then Root.OnDoubleClickShape(Me)
    End Sub

    Public Overrides Sub OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RaiseEvent MouseDown(sender, e)
    End Sub

    Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RaiseEvent MouseMove(sender, e)
    End Sub

    Public Overrides Sub OnMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RaiseEvent MouseUp(sender, e)
    End Sub

    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        ' When inherit this class, you can override this function.
        ' If you wanna draw irregular shape control, you need to implement
        ' OnPaint function.
        ' OnPaint function paints the shape.
    End Sub


    ''' <summary>
    ''' FillBackgroup reads e.DrawingRect, which Paint sets just before calling this.
    ''' </summary>
    Public Overrides Sub OnPaintBackgroud(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Me.FillBackgroup(e)
    End Sub

    Public Overrides Sub OnPreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        RaiseEvent PreviewKeyDown(sender, e)
    End Sub

    ''' <summary>
    ''' Invisible shapes are skipped entirely, so their children drawn through this path are skipped
    ''' too.
    ''' </summary>
    Public Overrides Sub Paint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        If Not Me.Visible Then Exit Sub

        Dim bRestoreClip As Boolean = False
        Dim tOldClip As Drawing.Region = Nothing
        Dim tScreenClipRect As System.Drawing.Rectangle

        Try
            tScreenClipRect = Me.GetScreenClipRect(e)

            ' On screen, the drawing target's root clip further limits the area, so off-view
            ' shapes end up with an empty rectangle.
            If e.IsDrawingOnScreen Then
                Dim rootRect As Rectangle
                rootRect = Me.Root.GetClipRect(e.DrawingTarget)
                tScreenClipRect = System.Drawing.Rectangle.Intersect(rootRect, tScreenClipRect)
            End If

            ' An empty intersection means nothing is visible, so no clip is set and bRestoreClip
            ' stays False.
            If Not tScreenClipRect.IsEmpty() Then

                ' DrawingRect must be set before the background, content and borders, since each
                ' of them draws into it.
                e.DrawingRect = Me.GetScreenRect(e)

                ' SetClip returns the previous clip; the flag lets Finally restore it only if it
                ' was actually replaced.
                tOldClip = e.ExtendedDrawing.SetClip(e, tScreenClipRect)
                bRestoreClip = True

                ' Draw the background color + background image
                OnPaintBackgroud(sender, e)

                ' Draw the shape content.
                OnPaint(sender, e)

                ' Draw the borders
                If IsContainer() Then DrawBorders(e)
            End If

        Catch ex As Exception
        Finally
            ' Any exception raised while drawing is caught and not rethrown, so this restore still
            ' runs. Selection marks and the editor come after the restore, so they are not cut off
            ' by the shape's clip, and only for ToScreen.
            If bRestoreClip Then
                e.ExtendedDrawing.RestoreClip(e, tOldClip)

                If e.DrawingTarget = lbeDrawingTarget.ToScreen Then
                    PaintSelectedMarks(e)
                    PlaceTextEditor()
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' On each screen paint, if an edit started on this same shape is still in progress, the editor
    ''' is placed again over it, passing True.
    ''' </summary>
    Private Sub PlaceTextEditor()
        If Editable() AndAlso HasParent() Then
            Dim tEditInfo As EditorManager.OldEditInfo
            tEditInfo = Root.EditorManager.GetOldEditorInfo

            If tEditInfo.IsStartEditing AndAlso tEditInfo.OldShape Is Me Then
                Root.EditorManager.PlaceEditor(Me, True)
            End If
        End If
    End Sub

#End Region

#Region " New Methods For RptShape "

    ''' <summary>
    ''' Text is laid along the diagonal from tScreenRect's top-left to bottom-right, with the angle
    ''' in degrees from MathLine.KAngle. Empty or Nothing text draws nothing, since Len returns 0.
    ''' </summary>
    Public Sub DrawRotateText(ByVal e As ReportDrawArgs, ByVal tScreenRect As System.Drawing.Rectangle, ByVal oStyle As Style, _
                ByVal sText As String, Optional ByVal bUseGraphPathDraw As Boolean = False)
        Dim tMathLine As MathLine
        Dim tAngle As Double
        Dim tRadian As Double
        Dim tGraphics As Graphics
        Dim tMatrix0 As Drawing2D.Matrix
        Dim tMatrix1 As Drawing2D.Matrix
        Dim tGdiFont As Font
        Dim tGraphicsPath As Drawing2D.GraphicsPath
        Dim tBrush As Brush
        Dim tNewForePos As Point
        Dim tNewForePosF As PointF
        Dim tNewForeSizeF As SizeF
        Dim tStrRect As Rectangle
        Dim tFontFamily As FontFamily
        Dim tPen As Pen
        Dim tGraphPath As Drawing2D.GraphicsPath
        Dim tStrFormat As StringFormat

        If Len(sText) > 0 Then
            tMathLine = New MathLine(tScreenRect.Left, tScreenRect.Top, tScreenRect.Right, tScreenRect.Bottom)
            tAngle = tMathLine.KAngle
            tRadian = tAngle / 180 * Math.PI
            tGraphics = e.Graphics

            ' This sets the caller's style font to the root zoom before the GDI font is fetched
            ' and measured; the change stays on oStyle.
            oStyle.Font.Zoom = Root.Zoom

            tGdiFont = e.GdiManager.GetFont(oStyle.Font)

            tNewForeSizeF = tGraphics.MeasureString(sText, tGdiFont)

            tMatrix0 = New System.Drawing.Drawing2D.Matrix
            tMatrix1 = New System.Drawing.Drawing2D.Matrix

            tGraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            tMatrix0.RotateAt(CSng(tAngle), tScreenRect.Location)
            ' tMatrix1 rotates by the opposite angle around the top-left corner, turning the
            ' diagonal's end point into an unrotated position. tStrRect then spans from the corner
            ' to that point.
            tMatrix1.RotateAt(CSng(-tAngle), tScreenRect.Location)

            tGraphicsPath.AddLine(tScreenRect.Location, New Point(tScreenRect.Right, tScreenRect.Bottom))

            tGraphicsPath.Transform(tMatrix1)

            tNewForePosF = tGraphicsPath.GetLastPoint

            tStrRect = Rectangle.FromLTRB(tScreenRect.X, tScreenRect.Y, CInt(tNewForePosF.X), CInt(tNewForePosF.Y))

            ' The text is centred along the unrotated span, shifted 3 right, and set above the
            ' line, 2 pixels lower than its full height. Example: start (10,20), span width 100
            ' and text 60 by 14 give (10+20+3, 20-14+2) = (33, 8).
            tNewForePos = New Point(tStrRect.Left + (tStrRect.Width - tNewForeSizeF.Width) / 2 + 3, _
                     tStrRect.Top - tNewForeSizeF.Height + 2)
            tBrush = New SolidBrush(oStyle.ForeColor)

            ' The outline mode builds the glyphs as a path at the unrotated position. It rotates
            ' the path by tMatrix0 and strokes it with the left-border pen, with rounded joins,
            ' instead of filling it.
            If bUseGraphPathDraw Then
                tGraphPath = New System.Drawing.Drawing2D.GraphicsPath

                tFontFamily = New FontFamily(tGdiFont.Name)
                tStrFormat = New StringFormat()

                tGraphPath.AddString(sText, tFontFamily, 0, _
                                     tGdiFont.Size, tNewForePos, tStrFormat)

                tPen = e.GdiManager.GetBorderPen(oStyle.LeftBorder)

                tPen.LineJoin = Drawing2D.LineJoin.Round

                tGraphPath.Transform(tMatrix0)

                tGraphics.DrawPath(tPen, tGraphPath)

                tGraphPath.Dispose()
                tFontFamily.Dispose()
                tStrFormat.Dispose()

            Else
                ' The default mode rotates only the text origin with tMatrix0. It moves and
                ' rotates the Graphics there and draws at (0,0). ResetTransform then sets the
                ' Graphics back to identity, dropping any transform the caller had applied.
                tGraphicsPath.Dispose()
                tGraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
                tGraphicsPath.AddLine(tScreenRect.Location, tNewForePos)

                tGraphicsPath.Transform(tMatrix0)

                tNewForePosF = tGraphicsPath.GetLastPoint

                tGraphics.TranslateTransform(tNewForePosF.X, tNewForePosF.Y)
                tGraphics.RotateTransform(CSng(tAngle))

                tGraphics.DrawString(sText, tGdiFont, tBrush, 0, 0)
                tGraphics.ResetTransform()

            End If

            tBrush.Dispose()
            tGraphicsPath.Dispose()
            tMatrix0.Dispose()
            tMatrix1.Dispose()
        End If

    End Sub

#End Region

#Region " Abstract Methods Of RptShapeBase"
    Public Overrides Sub UpdateConnectedShapes()

    End Sub

    ''' <summary>
    ''' Any earlier menu state is reset, then only the edit and property menus are shown; nothing
    ''' happens without a root or menu manager.
    ''' </summary>
    Public Overrides Sub ManagePopupMenus(ByVal tMouseLocation As Point)
        Dim tMenuManager As MenuManager

        If HasRoot() Then
            tMenuManager = Me.Root.MenuManager
            If Not tMenuManager Is Nothing Then
                tMenuManager.Reset()
                tMenuManager.EditMenus.Visible = True
                tMenuManager.PropertyMenus.Visible = True
            End If
        End If
    End Sub

    Public Overrides Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As MenuArgs)

    End Sub


    ''' <summary>
    ''' Returning False leaves every command key unhandled by this shape.
    ''' </summary>
    Public Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The public event is raised before the root is told about the click.
    ''' </summary>
    Public Overrides Sub OnMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RaiseEvent MouseClick(sender, e)
        If HasRoot() Then Root.OnClickShape(Me)
    End Sub
#End Region

End Class
End Namespace
