' Wraps one GDI+ Graphics together with a GdiManager that supplies fonts, pens, brushes and string
' formats, and builds grid-cell drawing helpers on top of it: shapes, rounded and capsule paths,
' borders from Border and Style objects, images, icons and aligned cell text. Path-based drawing
' goes through FillPath and DrawPath, which turn on anti-aliasing only for that call and then
' restore the caller's SmoothingMode. DrawCellText clips to the cell with SetClip and puts the
' clip back with RestoreClip. These two share one saved-region field, so their calls must come in
' pairs and must not nest.
Imports System.Runtime.InteropServices

Namespace elriRel
    Public Class ExtendedGraphics

        ''' <summary>
        ''' Units added per Alignment.Indent step when placing cell text; with a value of 1, an
        ''' indent of 3 shifts the text by 3.
        ''' </summary>
        Private Const CELL_INDENT_SIZE As Byte = 1
        ''' <summary>
        ''' Padding used in text placement, always multiplied by three (so 3 units), and as the
        ''' inset for auto-sized images that are larger than their box.
        ''' </summary>
        Private Const CELL_XY_PAD As Byte = 1

        ''' <summary>
        ''' Win32 device-capability query; the index is one of the DeviceCapsIndex values declared
        ''' at the end of this class.
        ''' </summary>
        <DllImport("gdi32.dll")> _
        Private Shared Function GetDeviceCaps(ByVal hdc As IntPtr, ByVal index As DeviceCapsIndex) As Integer
        End Function

        Private _graphics As Graphics
        Private m_GdiManager As GdiManager
        ''' <summary>
        ''' Clip region saved by SetClip and consumed by RestoreClip. Nothing means no clip is
        ''' waiting to be restored, which makes RestoreClip do nothing.
        ''' </summary>
        Private m_oldClip As Region = Nothing


        Public ReadOnly Property GdiManager() As GdiManager
            Get
                Return m_GdiManager
            End Get
        End Property

        Public ReadOnly Property Graphics() As Graphics
            Get
                Return _graphics
            End Get
        End Property

        ''' <summary>
        ''' Neither argument is checked. The wrapper draws on g, asks oGdiManager for drawing
        ''' objects, and disposes neither of them.
        ''' </summary>
        Public Sub New(ByVal oGdiManager As GdiManager, ByVal g As Graphics)
            m_GdiManager = oGdiManager
            _graphics = g
        End Sub

        ''' <summary>
        ''' Builds a closed outline from four edges and four corner arcs, each arc sized radius by
        ''' radius at a corner of the box; GraphicsPath joins consecutive segments with straight
        ''' lines. The fill is painted before the outline so the pen stays on top, either step is
        ''' skipped when its object is Nothing, and the path is disposed afterwards.
        ''' </summary>
        Public Sub PaintRoundRect(ByVal p As Pen, ByVal fillBrush As Brush, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer)
            Dim gp As New System.Drawing.Drawing2D.GraphicsPath
            gp.AddLine(x + radius, y, x + width - radius, y)
            gp.AddArc(x + width - radius, y, radius, radius, 270, 90)
            gp.AddLine(x + width, y + radius, x + width, y + height - radius)
            gp.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90)
            gp.AddLine(x + width - radius, y + height, x + radius, y + height)
            gp.AddArc(x, y + height - radius, radius, radius, 90, 90)
            gp.AddLine(x, y + height - radius, x, y + radius)
            gp.AddArc(x, y, radius, radius, 180, 90)
            gp.CloseFigure()

            If fillBrush IsNot Nothing Then
                Graphics.FillPath(fillBrush, gp)
            End If

            If p IsNot Nothing Then
                Graphics.DrawPath(p, gp)
            End If
            gp.Dispose()
        End Sub

        Public Sub PaintPoint(ByVal color As Color, ByVal xy As Point, ByVal width As Integer)
            ' Draws nothing for Color.Transparent or for a width of zero or less; the temporary
            ' brush is disposed after use.
            If color = Color.Transparent OrElse width <= 0 Then Return

            Dim brush As New SolidBrush(color)
            ' Centers a circle of diameter width on xy. CInt rounds half to even, so width 5 at X
            ' 10 gives CInt(7.5) = 8.
            Dim x As Integer = CInt(xy.X - (width / 2.0))
            Dim y As Integer = CInt(xy.Y - (width / 2.0))
            Graphics.FillEllipse(brush, x, y, width, width)
            brush.Dispose()
        End Sub

        Public Sub PaintPoint(ByVal color As Color, ByVal xy As PointF, ByVal width As Single)
            If color = Color.Transparent OrElse width <= 0 Then Return

            Dim brush As New SolidBrush(color)
            ' The Single overload keeps fractional centers, so no rounding happens here.
            Graphics.FillEllipse(brush, xy.X - (width / 2.0F), xy.Y - (width / 2.0F), width, width)
            brush.Dispose()
        End Sub

        ''' <summary>
        ''' Fills first, then draws the outline; a Nothing brush or pen skips that step, and a
        ''' transparent pen is not drawn. PaintPolygon and PaintRectangle follow the same order.
        ''' </summary>
        Public Sub PaintEllipse(ByVal pen As Pen, ByVal brush As Brush, ByVal bounds As Rectangle)
            If brush IsNot Nothing Then Graphics.FillEllipse(brush, bounds)
            If pen IsNot Nothing AndAlso pen.Color <> Color.Transparent Then Graphics.DrawEllipse(pen, bounds)
        End Sub

        Public Sub PaintPolygon(ByVal pen As Pen, ByVal brush As Brush, ByVal points As Point())
            If brush IsNot Nothing Then Graphics.FillPolygon(brush, points)
            If pen IsNot Nothing AndAlso pen.Color <> Color.Transparent Then Graphics.DrawPolygon(pen, points)
        End Sub

        Public Sub PaintRectangle(ByVal pen As Pen, ByVal brush As Brush, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
            If brush IsNot Nothing Then Graphics.FillRectangle(brush, x, y, width, height)
            If pen IsNot Nothing AndAlso pen.Color <> Color.Transparent Then Graphics.DrawRectangle(pen, x, y, width, height)
        End Sub

        ''' <summary>
        ''' Shared helper for callers that have no instance; it creates and disposes its own
        ''' one-unit pen.
        ''' </summary>
        Public Shared Sub DrawRectangle(ByVal g As Graphics, ByVal c As Color, ByVal r As Rectangle)
            Dim pen As New Pen(c)
            g.DrawRectangle(pen, r)
            pen.Dispose()
        End Sub

        Public Shared Sub DrawFocusRect(ByVal g As Graphics, ByVal c As Color, ByVal r As Rectangle, ByVal LineWidth As Integer)
            ' A width below 1 is raised to 1, so 0 or a negative value still draws a one-unit
            ' outline.
            If LineWidth < 1 Then LineWidth = 1
            Dim pen As New Pen(c, LineWidth)
            g.DrawRectangle(pen, r)
            pen.Dispose()
        End Sub

        ''' <summary>
        ''' Returns the direction in degrees from (x1,y1) to (x2,y2) using Atan of the slope plus a
        ''' quadrant offset. A vertical line gives 90 or -90, and identical points give 0. Examples
        ''' from the origin: (1,1) gives 45, (-1,1) gives -45+180 = 135, (-1,-1) gives 45+180 = 225,
        ''' and (1,-1) gives -45+360 = 315.
        ''' </summary>
        Private Function GetAngle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
            Dim Radians2Degree As Double = 57.29577951308232 ' having 1 Radian = X Degrees

            If x2 = x1 Then
                If y1 > y2 Then Return -90
                If y1 < y2 Then Return 90

                Return 0
            End If

            If y2 > y1 Then
                If x2 > x1 Then ' between 0 and 90
                    Return Math.Atan((y2 - y1) / (x2 - x1)) * Radians2Degree
                Else
                    Return (Math.Atan((y2 - y1) / (x2 - x1)) + Math.PI) * Radians2Degree
                End If
            End If

            ' not between 90 and 180
            If x2 > x1 Then ' not between 180 and 270
                Return (Math.Atan((y2 - y1) / (x2 - x1)) + Math.PI * 2) * Radians2Degree
            Else
                Return (Math.Atan((y2 - y1) / (x2 - x1)) + Math.PI) * Radians2Degree
            End If
        End Function

        ''' <summary>
        ''' Angle 0 lies at the top of the ellipse, (orgX, orgY - radiusY), and 90 lies at its left,
        ''' (orgX - radiusX, orgY), because sin(90 - angle) equals cos(angle). The Double results
        ''' are rounded to Integer on assignment.
        ''' </summary>
        Private Function GetPointOnEllipse(ByVal orgX As Double, ByVal orgY As Double, ByVal radiusX As Double, ByVal radiusY As Double, ByVal angle As Double) As Point
            Dim Ptx As Integer
            Dim Pty As Integer
            Dim Degree2Radians As Double = 0.01745329251994329448999393971774 ' having 1 Degree = X Radians

            Ptx = orgX - (Math.Sin(angle * Degree2Radians) * radiusX)
            Pty = orgY - (Math.Sin((90 - angle) * Degree2Radians) * radiusY)
            Dim pt As New Point(Ptx, Pty)
            Return pt
        End Function

        ''' <summary>
        ''' Rotates (ptX,ptY) about (orgX,orgY) by angle degrees. The angle is negated before the
        ''' standard rotation, so with y growing downward a positive angle turns counterclockwise on
        ''' screen. Example: origin (0,0), point (10,0) and angle 90 give (0,-10). Angle 0 skips the
        ''' trigonometry and only rounds the point.
        ''' </summary>
        Private Function RotatePoint(ByVal orgX As Double, ByVal orgY As Double, ByVal ptX As Double, ByVal ptY As Double, ByVal angle As Double) As Point
            If angle <> 0 Then
                Dim radians As Double
                Dim iSin As Double
                Dim iCos As Double
                Dim ptDiffX As Double
                Dim ptDiffY As Double

                radians = -((Math.PI * angle) / 180)
                ptDiffX = ptX - orgX
                ptDiffY = ptY - orgY
                iCos = Math.Cos(radians)
                iSin = Math.Sin(radians)
                Dim pt As New Point((ptDiffX * iCos) - (ptDiffY * iSin) + orgX, (ptDiffX * iSin) + (ptDiffY * iCos) + orgY)
                Return pt
            End If

            Dim pt2 As New Point(CInt(ptX), CInt(ptY))
            Return pt2
        End Function

        ''' <summary>
        ''' Passes straight through to the wrapped Graphics.
        ''' </summary>
        Public Property SmoothingMode() As System.Drawing.Drawing2D.SmoothingMode
            Get
                Return _graphics.SmoothingMode
            End Get
            Set(ByVal Value As System.Drawing.Drawing2D.SmoothingMode)
                _graphics.SmoothingMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns a new path that the caller disposes. A radius of 0 or less gives a plain
        ''' rectangle. A radius that reaches half the shorter side gives a capsule instead; for
        ''' example, a 40 by 20 rectangle with radius 10. Otherwise one square arc box of side
        ''' 2*radius is moved clockwise through the four corners (radius 4 uses 8 by 8 boxes), and
        ''' CloseFigure joins the arcs with straight edges.
        ''' </summary>
        Public Function GenerateRoundedRectangle(ByVal rectangle As RectangleF, ByVal radius As Single) As System.Drawing.Drawing2D.GraphicsPath
            Dim diameter As Single
            Dim path As New System.Drawing.Drawing2D.GraphicsPath
            Dim arc As RectangleF
            Dim size As SizeF

            If radius <= 0.0F Then
                path.AddRectangle(rectangle)
                path.CloseFigure()
                Return path
            End If

            If radius >= (System.Math.Min(rectangle.Width, rectangle.Height) / 2.0F) Then
                Return GenerateCapsule(rectangle)
            End If

            ' Calculate rectangle
            diameter = radius * 2.0F
            size = New SizeF(diameter, diameter)
            arc = New RectangleF(rectangle.Location, size)

            ' Top left
            path.AddArc(arc, 180, 90)

            ' Top right
            arc.X = rectangle.Right - diameter

            path.AddArc(arc, 270, 90)

            ' Bottom right
            arc.Y = rectangle.Bottom - diameter

            path.AddArc(arc, 0, 90)

            ' Bottom left
            arc.X = rectangle.Left

            path.AddArc(arc, 90, 90)

            path.CloseFigure()

            Return path
        End Function

        ''' <summary>
        ''' The arc follows the ellipse inscribed in rectangle, starting at startAngle and running
        ''' over sweepAngle degrees; the figure is left open.
        ''' </summary>
        Public Function GenerateCirclePath( _
         ByVal rectangle As RectangleF, Optional ByVal startAngle As Single = 0, _
         Optional ByVal sweepAngle As Single = 0) As System.Drawing.Drawing2D.GraphicsPath
            Dim path As New System.Drawing.Drawing2D.GraphicsPath
            path.AddArc(rectangle, startAngle, sweepAngle)
            Return path
        End Function

        ''' <summary>
        ''' Rounds the two short ends into half circles whose diameter is the short side. A wide box
        ''' gets left and right ends, a tall box gets top and bottom ends, and a square becomes an
        ''' ellipse. For a 60 by 20 box, the arc boxes are 20 by 20 at the left edge and at Right -
        ''' 20.
        ''' </summary>
        Public Function GenerateCapsule( _
                ByVal baseRect As RectangleF) As System.Drawing.Drawing2D.GraphicsPath

            Dim diameter As Single
            Dim arc As RectangleF
            Dim path As New System.Drawing.Drawing2D.GraphicsPath
            Try
                If baseRect.Width > baseRect.Height Then
                    diameter = baseRect.Height
                    Dim sizeF As New SizeF(diameter, diameter)
                    arc = New RectangleF(baseRect.Location, sizeF)
                    path.AddArc(arc, 90, 180)
                    arc.X = baseRect.Right - diameter
                    path.AddArc(arc, 270, 180)
                ElseIf baseRect.Width < baseRect.Height Then
                    diameter = baseRect.Width
                    Dim sizeF As New SizeF(diameter, diameter)
                    arc = New RectangleF(baseRect.Location, sizeF)
                    path.AddArc(arc, 180, 180)
                    arc.Y = baseRect.Bottom - diameter
                    path.AddArc(arc, 0, 180)
                Else
                    path.AddEllipse(baseRect)
                End If
            Catch
                ' Any failure while adding arcs falls back to an ellipse over the same box, and
                ' Finally closes the figure on every path out.
                path.AddEllipse(baseRect)
            Finally
                path.CloseFigure()
            End Try
            Return path
        End Function

        ''' <summary>
        ''' Both overloads build a rounded path, draw it anti-aliased through DrawPath, and dispose
        ''' the path.
        ''' </summary>
        Public Sub DrawRoundedRectangle(ByVal tPen As Pen, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Single)
            Dim rect As New Rectangle(x, y, width, height)
            DrawRoundedRectangle(tPen, rect, radius)
        End Sub

        Public Sub DrawRoundedRectangle(ByVal tPen As Pen, ByVal rect As Rectangle, ByVal radius As Single)
            Dim path As System.Drawing.Drawing2D.GraphicsPath = GenerateRoundedRectangle(rect, radius)
            DrawPath(tPen, path)
            path.Dispose()
        End Sub

        Public Sub FillRoundedRectangle(ByVal brush As Brush, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Single)
            Dim rect As New Rectangle(x, y, width, height)
            Dim path As System.Drawing.Drawing2D.GraphicsPath = GenerateRoundedRectangle(rect, radius)
            FillPath(brush, path)
            path.Dispose()
        End Sub

        ''' <summary>
        ''' The Integer radius widens to Single for GenerateRoundedRectangle; otherwise this matches
        ''' the other overload.
        ''' </summary>
        Public Sub FillRoundedRectangle(ByVal brush As Brush, ByVal rect As Rectangle, ByVal radius As Integer)
            Dim path As System.Drawing.Drawing2D.GraphicsPath = GenerateRoundedRectangle(rect, radius)
            FillPath(brush, path)
            path.Dispose()
        End Sub

        ''' <summary>
        ''' Anti-aliasing is switched on only for this fill, and the caller's SmoothingMode is put
        ''' back so later drawing is unaffected. DrawPath does the same for outlines.
        ''' </summary>
        Public Sub FillPath(ByVal brush As Brush, ByVal oPath As System.Drawing.Drawing2D.GraphicsPath)
            Dim oldMode As System.Drawing.Drawing2D.SmoothingMode = _graphics.SmoothingMode
            _graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            _graphics.FillPath(brush, oPath)
            _graphics.SmoothingMode = oldMode
        End Sub

        Public Sub DrawPath(ByVal tPen As Pen, ByVal oPath As System.Drawing.Drawing2D.GraphicsPath)
            Dim oldMode As System.Drawing.Drawing2D.SmoothingMode = _graphics.SmoothingMode
            _graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            _graphics.DrawPath(tPen, oPath)
            _graphics.SmoothingMode = oldMode
        End Sub

        ''' <summary>
        ''' Nothing means that edge has no border, so the line is skipped. The pen comes from
        ''' GdiManager and is not disposed here.
        ''' </summary>
        Public Sub DrawBorder(ByVal oBorder As Border, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
            If oBorder Is Nothing Then
                Exit Sub
            End If

            Dim pen As Pen = m_GdiManager.GetBorderPen(oBorder)
            _graphics.DrawLine(pen, x1, y1, x2, y2)
        End Sub

        Public Sub DrawRectBorders(ByVal oBorder As Border, ByVal rect As Rectangle)
            If oBorder Is Nothing Then
                Exit Sub
            End If

            Dim pen As Pen = m_GdiManager.GetBorderPen(oBorder)
            _graphics.DrawRectangle(pen, rect)
        End Sub

        ''' <summary>
        ''' Converts the two corners into a Rectangle of size x2 - x1 by y2 - y1 before drawing the
        ''' outline.
        ''' </summary>
        Public Sub DrawRectBorders(ByVal oBorder As Border, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
            Dim rect As Rectangle = New Rectangle(x1, y1, x2 - x1, y2 - y1)
            DrawRectBorders(oBorder, rect)
        End Sub

        Public Sub DrawBorder(ByVal oBorder As Border, ByVal pt1 As Point, ByVal pt2 As Point)
            DrawBorder(oBorder, pt1.X, pt1.Y, pt2.X, pt2.Y)
        End Sub

        ''' <summary>
        ''' Draws each edge of rect with that side's border, so a side set to Nothing is left out.
        ''' The right and bottom edges lie on rect.Right and rect.Bottom.
        ''' </summary>
        Public Sub DrawBorder(ByVal oStyle As Style, ByVal rect As Rectangle)
            DrawBorder(oStyle.LeftBorder, rect.X, rect.Y, rect.X, rect.Bottom)
            DrawBorder(oStyle.TopBorder, rect.X, rect.Y, rect.Right, rect.Y)
            DrawBorder(oStyle.RightBorder, rect.Right, rect.Y, rect.Right, rect.Bottom)
            DrawBorder(oStyle.BottomBorder, rect.X, rect.Bottom, rect.Right, rect.Bottom)
        End Sub

        ''' <summary>
        ''' Without AutoSizeImage, the image is stretched to fill imgRect. With it, the image keeps
        ''' its own size: it is centered on each axis where it fits, and otherwise placed
        ''' CELL_XY_PAD in from the left or top. Example: imgRect at (10,5), sized 100 by 20, with a
        ''' 16 by 16 image gives (52,7); a 32-high image gets y = 6 instead.
        ''' </summary>
        Public Sub DrawImage(ByVal oImage As Image, ByVal imgRect As RectangleF, ByVal AutoSizeImage As Boolean)
            Dim r As RectangleF = imgRect
            If AutoSizeImage = True Then
                Dim w As Integer = oImage.Width
                Dim h As Integer = oImage.Height

                Dim x As Integer
                Dim y As Integer
                If w <= r.Width Then
                    x = imgRect.Left + (imgRect.Width - w) / 2
                Else
                    x = imgRect.Left + CELL_XY_PAD
                End If

                If h <= r.Height Then
                    y = imgRect.Top + (imgRect.Height - h) / 2
                Else
                    y = imgRect.Top + CELL_XY_PAD
                End If

                Dim rect As New Rectangle(x, y, w, h)
                r = rect
            End If

            _graphics.DrawImage(oImage, r)
        End Sub

        Public Sub DrawImage(ByVal oImage As Image, ByVal imgRect As RectangleF)
            _graphics.DrawImage(oImage, imgRect)
        End Sub

        ''' <summary>
        ''' Converts the icon to a temporary bitmap for drawing; the Using block disposes the bitmap
        ''' afterwards.
        ''' </summary>
        Public Sub DrawIcon(ByVal oIcon As Icon, ByVal imgRect As RectangleF)
            Using bmp As Bitmap = oIcon.ToBitmap()
                DrawImage(bmp, imgRect)
            End Using
        End Sub

        Public Sub DrawIcon(ByVal oIcon As Icon, ByVal imgRect As RectangleF, ByVal AutoSizeImage As Boolean)
            Using bmp As Bitmap = oIcon.ToBitmap()
                DrawImage(bmp, imgRect, AutoSizeImage)
            End Using
        End Sub

        ''' <summary>
        ''' Uses the font that GdiManager maps from the style, the same font DrawCellText draws
        ''' with, so the measured size matches what is painted.
        ''' </summary>
        Public Function MeasureString(ByVal sText As String, ByVal oStyle As Style) As SizeF
            Return _graphics.MeasureString(sText, m_GdiManager.GetFont(oStyle.Font))
        End Function

        ''' <summary>
        ''' Nothing or empty text returns before the clip is touched, since Len of Nothing is 0.
        ''' Otherwise drawing is clipped to rect, and the previous clip is restored through
        ''' RestoreClip at the end.
        ''' </summary>
        Public Sub DrawCellText(ByVal [Text] As String, ByVal oStyle As Style, ByVal rect As Rectangle, Optional ByVal WordWrapChars As String = "")
            If Len([Text]) < 1 Then Exit Sub

            SetClip(rect)

            Dim tFont As System.Drawing.Font
            tFont = m_GdiManager.GetFont(oStyle.Font)
            Dim oAlign As Alignment = oStyle.Alignment
            Dim eAlign As Enums.HorizontalAlignment = oAlign.Horizontal

            Dim oriRect As RectangleF
            oriRect = rect

            ' Wrapped text is laid out by GDI+ inside rect, using a StringFormat from GdiManager.
            ' Center and Automatic are centered, Right is pulled in from the right edge, and
            ' anything else is left-aligned and shifted right by Indent * CELL_INDENT_SIZE + 3 *
            ' CELL_XY_PAD. For example, indent 2 moves X right by 5 and narrows the width by 5.
            If oAlign.WrapText = True Then
                Dim sAlign As StringAlignment
                Select Case eAlign
                    Case Enums.HorizontalAlignment.Center, Enums.HorizontalAlignment.Automatic
                        sAlign = StringAlignment.Center
                    Case Enums.HorizontalAlignment.Right, Enums.HorizontalAlignment.Automatic
                        sAlign = StringAlignment.Far
                        rect.Width -= oAlign.Indent * CELL_INDENT_SIZE + 3 * CELL_XY_PAD
                    Case Else
                        sAlign = StringAlignment.Near
                        Dim midIndent As Integer = oAlign.Indent * CELL_INDENT_SIZE + 3 * CELL_XY_PAD
                        rect.X += midIndent
                        rect.Width -= midIndent
                End Select

                Dim lAlign As StringAlignment
                Select Case oAlign.Vertical
                    Case beldeLio.Enums.VerticalAlignment.Top
                        lAlign = StringAlignment.Near
                    Case beldeLio.Enums.VerticalAlignment.Center
                        lAlign = StringAlignment.Center
                    ' Any vertical value other than Top or Center anchors the text to the bottom.
                    Case Else
                        lAlign = StringAlignment.Far
                End Select
                _graphics.DrawString(Text, tFont, m_GdiManager.GetTextBrush(oStyle.ForeColor), _
                    New RectangleF(CSng(rect.X), CSng(rect.Y), CSng(rect.Width), CSng(rect.Height)), _
                    m_GdiManager.GetStringFormat(sAlign, lAlign))

            Else
                ' Unwrapped text is measured and placed by hand. Example with rect X 0, width 100
                ' and a text 40 wide: Center gives x = 30, Right with indent 0 gives 100 - 40 - 3
                ' = 57, and left with indent 0 gives x = 1.
                Dim tSize As SizeF = _graphics.MeasureString(Text, tFont)
                Dim x As Integer = rect.X
                Dim y As Integer = rect.Y
                If eAlign = Enums.HorizontalAlignment.Center Then
                    x += CInt((rect.Width - tSize.Width)) \ 2
                ElseIf eAlign = Enums.HorizontalAlignment.Right Then
                    x = CInt(rect.Right - tSize.Width - 3 * CELL_XY_PAD - oAlign.Indent * CELL_INDENT_SIZE)
                Else
                    x += CELL_INDENT_SIZE + oAlign.Indent * CELL_INDENT_SIZE
                End If

                ' Top leaves a one-unit gap, Center splits the spare height, and every other value
                ' puts the bottom of the text one unit above rect.Bottom.
                Select Case oAlign.Vertical
                    Case beldeLio.Enums.VerticalAlignment.Top
                        y += 1
                    Case beldeLio.Enums.VerticalAlignment.Center
                        y += CInt((rect.Height - tSize.Height)) \ 2
                    Case Else
                        y = CInt(rect.Bottom - tSize.Height - 1)
                End Select

                ' With a separator, each piece from Split is drawn as its own line, aligned on its
                ' own and stacked LineHeight apart. LineHeight is two less than the height
                ' measured for the whole text.
                If Len(WordWrapChars) > 0 Then
                    Dim LineHeight As Single = tSize.Height - 1.0 - 1.0
                    Dim Words() As String = Split([Text], WordWrapChars)
                    ' This initial value is replaced in every branch below. Example: 3 lines of
                    ' height 13, centered in a 50-high rect at top 0, give (50 - 39) \ 2 = 5, so
                    ' the lines start at 5, 18 and 31.
                    Dim yStart As Single = rect.Height - LineHeight * (Words.GetUpperBound(0) + 1)
                    Select Case oAlign.Vertical
                        Case beldeLio.Enums.VerticalAlignment.Top
                            yStart = rect.Top + 1
                        Case beldeLio.Enums.VerticalAlignment.Center
                            yStart = CInt(rect.Top + (rect.Height - LineHeight * (Words.GetUpperBound(0) + 1)) \ 2)
                        Case Else
                            yStart = rect.Bottom - LineHeight * (Words.GetUpperBound(0) + 1) - 1
                    End Select
                    Dim i As Integer
                    For i = 0 To Words.GetUpperBound(0)
                        ' Each piece is measured on its own, so alignment uses that line's width
                        ' with the same offsets as the single-line case.
                        tSize = _graphics.MeasureString(Words(i), tFont)
                        If eAlign = Enums.HorizontalAlignment.Center Then
                            x = CInt(rect.X + (rect.Width - tSize.Width) \ 2)
                        ElseIf eAlign = Enums.HorizontalAlignment.Right Then
                            x = CInt(rect.Right - tSize.Width - 3 * CELL_XY_PAD - oAlign.Indent * CELL_INDENT_SIZE)
                        Else
                            x = CInt(rect.X + CELL_INDENT_SIZE + oAlign.Indent * CELL_INDENT_SIZE)
                        End If

                        y = CInt(yStart + LineHeight * i) ' No padding between lines
                        _graphics.DrawString(Words(i), tFont, m_GdiManager.GetTextBrush(oStyle.ForeColor), x, y)
                    Next
                Else
                    _graphics.DrawString([Text], tFont, m_GdiManager.GetTextBrush(oStyle.ForeColor), x, y)
                End If
            End If
            ' Must run after every branch above, because SetClip holds the only copy of the
            ' previous clip.
            RestoreClip()
        End Sub

        ''' <summary>
        ''' A Nothing interior leaves the area unpainted; otherwise GdiManager supplies the brush
        ''' for it.
        ''' </summary>
        Public Sub DrawCellInterior(ByVal oInterior As Interior, ByVal recFill As Rectangle)
            If oInterior Is Nothing Then Exit Sub

            _graphics.FillRectangle(m_GdiManager.GetInteriorBrush(oInterior), recFill)
        End Sub

        Public Sub DrawCellInterior(ByVal oBrush As Brush, ByVal recFill As Rectangle)
            _graphics.FillRectangle(oBrush, recFill)
        End Sub

        ''' <summary>
        ''' Shrinks rc by one unit on every side and moves it down one unit when pressed. It then
        ''' fills the lower-right triangle under the diagonal from bottom-left to top-right with
        ''' bFillColor, anti-aliased, and strokes that diagonal in black.
        ''' </summary>
        Public Sub DrawMyPopupButton(ByVal rc As Rectangle, ByVal bFillColor As Color, ByVal bPressDown As Boolean)
            rc.Inflate(-1, -1)
            Dim brush As Brush
            ' Path of leaning parallel fill
            Dim path As New System.Drawing.Drawing2D.GraphicsPath
            ' Check if button is pressed down
            If bPressDown Then
                rc.Y += 1
            End If
            path.StartFigure()
            path.AddLine(New Point(rc.X, rc.Bottom), New Point(rc.Right, rc.Y))
            path.AddLine(New Point(rc.Right, rc.Y), New Point(rc.Right, rc.Bottom))
            path.AddLine(New Point(rc.X, rc.Bottom), New Point(rc.Right, rc.Bottom))

            path.CloseFigure()
            ' Brush for filling
            brush = m_GdiManager.GetTextBrush(bFillColor)
            ' Fill the path inside control
            FillPath(brush, path)
            ' Draw leaning parallel line
            _graphics.DrawLine(System.Drawing.Pens.Black, rc.X, rc.Bottom, rc.Right, rc.Y)
            path.Dispose()
            path = Nothing
        End Sub

        ''' <summary>
        ''' Puts back the clip that SetClip saved and disposes it. Without a saved clip it does
        ''' nothing, so an extra call does no harm.
        ''' </summary>
        Public Sub RestoreClip()
            If m_oldClip Is Nothing Then Return
            _graphics.SetClip(m_oldClip, Drawing2D.CombineMode.Replace)
            m_oldClip.Dispose()
            m_oldClip = Nothing
        End Sub

        ''' <summary>
        ''' Saves the current clip, then replaces it. Each call needs a matching RestoreClip before
        ''' the next SetClip, because only one region is kept; the RectangleF overload works the
        ''' same way.
        ''' </summary>
        Public Sub SetClip(ByVal tClipRect As System.Drawing.Rectangle)
            m_oldClip = _graphics.Clip
            _graphics.SetClip(tClipRect)
        End Sub

        Public Sub SetClip(ByVal tClipRect As System.Drawing.RectangleF)
            m_oldClip = _graphics.Clip
            _graphics.SetClip(tClipRect)
        End Sub


        ''' <summary>
        ''' Index values passed to GetDeviceCaps, as named.
        ''' </summary>
        Private Enum DeviceCapsIndex
            PhysicalOffsetX = 112
            PhysicalOffsetY = 113
            PhysicalHeight = 111
            PhysicalWidth = 110
        End Enum

    End Class

End Namespace
