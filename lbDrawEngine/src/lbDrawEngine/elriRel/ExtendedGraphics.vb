Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Namespace lbDrawEngine.elriRel

	''' <summary>
	''' Wraps one Graphics and one GdiManager. Pens, fonts and brushes from GdiManager are used as
	''' handed out and never disposed here. Only locally created pens, brushes and paths are
	''' disposed.
	''' </summary>
	Public Class ExtendedGraphics

#Region "Structure Declarations"

		''' <summary>
		''' Index values handed to GetDeviceCaps.
		''' </summary>
		Private Enum DeviceCapsIndex
			PhysicalOffsetX = 112
			PhysicalOffsetY = 113
			PhysicalHeight = 111
			PhysicalWidth = 110
		End Enum

		<DllImport("gdi32.dll")> _
		Private Shared Function GetDeviceCaps( _
		ByVal hdc As IntPtr, _
		ByVal index As DeviceCapsIndex _
		) As Integer
		End Function
#End Region

#Region "Public Properties"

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

		Public Sub New(ByVal oGdiManager As GdiManager, ByVal g As Graphics)
			m_GdiManager = oGdiManager
			_graphics = g
		End Sub

#End Region

#Region "Public Painting Functions"
		''' <summary>
		''' Draws a rounded rectangle specified by a pair of coordinates, a width, a height, and the radius for the arc that rounds off the corners.
		''' </summary>
		''' <param name="p">System.Drawing.Pen that determines the color, width, and style of the sides of the rectangle.</param>
		''' <param name="fillBrush">System.Drawing.Drawing2D.Brush that determines the background color of the rectangle.</param>
		''' <param name="x">The x-coordinate of the upper-left corner of the rectangle to draw.</param>
		''' <param name="y">The y-coordinate of the upper-left corner of the rectangle to draw.</param>
		''' <param name="width">The width of the rectangle to draw.</param>
		''' <param name="height">The height of the rectangle to draw.</param>
		''' <param name="radius">The radius of the arc used to round off the edges of the corners of the rectangle.</param>
		Public Sub PaintRoundRect(ByVal p As Pen, ByVal fillBrush As Brush, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer)
			' Here radius is the side of each corner arc's bounding square, and the straight edges
			' are inset by the same amount. Radius 10 gives 10x10 arc boxes.
			' GenerateRoundedRectangle uses a box of radius * 2 instead.
			Dim gp As GraphicsPath = New GraphicsPath()

			gp.AddLine(x + radius, y, x + width - radius, y)
			gp.AddArc(x + width - radius, y, radius, radius, 270, 90)
			gp.AddLine(x + width, y + radius, x + width, y + height - radius)
			gp.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90)
			gp.AddLine(x + width - radius, y + height, x + radius, y + height)
			gp.AddArc(x, y + height - radius, radius, radius, 90, 90)
			gp.AddLine(x, y + height - radius, x, y + radius)
			gp.AddArc(x, y, radius, radius, 180, 90)
			gp.CloseFigure()

			If Not fillBrush Is Nothing Then _graphics.FillPath(fillBrush, gp)
			If Not p Is Nothing Then _graphics.DrawPath(p, gp)

			gp.Dispose()
		End Sub

		''' <summary>
		''' Draw a point
		''' </summary>
		''' <param name="width">Integer: Size of the point drawn (As Integer)</param>
		''' <remarks>Integer: Size of the point drawn</remarks>
		Public Sub PaintPoint(ByVal color As Color, ByVal xy As PointF, ByVal width As Integer)

			' Only the named Color.Transparent is skipped. A zero-alpha colour made with FromArgb
			' does not compare equal and is still drawn.
			If color <> Color.Transparent AndAlso width > 0 Then
				Dim brush As New SolidBrush(color)

				' Centres a circle of diameter width on xy, rounded to whole pixels. (10.4,5) with
				' width 3 gives x 9 and y 4.
				Dim x As Integer = CInt(xy.X - width / 2)
				Dim y As Integer = CInt(xy.Y - width / 2)

				_graphics.FillEllipse(brush, x, y, width, width)

				brush.Dispose()
			End If
		End Sub

		''' <summary>
		''' Draw a point
		''' </summary>
		''' <param name="color">Color: Color of the point drawn</param>
		''' <param name="xy">PointF: The point</param>
		''' <param name="width">Single: Size of the point drawn</param>
		Public Sub PaintPoint(ByVal color As Color, ByVal xy As PointF, ByVal width As Single)

			If color <> Color.Transparent AndAlso width > 0 Then
				Dim brush As New SolidBrush(color)

				_graphics.FillEllipse(brush, xy.X - width / 2, xy.Y - width / 2, width, width)

				brush.Dispose()
			End If
		End Sub

		''' <summary>
		''' Paint an ellipse
		''' </summary>
		''' <param name="pen">Pen: Outline of the ellipse</param>
		''' <param name="brush">Brush: Fill for the ellipse</param>
		''' <param name="bounds">Bounds of the ellipse</param>
		Public Sub PaintEllipse(ByVal pen As Pen, ByVal brush As Brush, ByVal bounds As RectangleF)
			If Not brush Is Nothing Then _graphics.FillEllipse(brush, bounds)

			If Not pen Is Nothing AndAlso pen.Color <> Color.Transparent Then _graphics.DrawEllipse(pen, bounds)
		End Sub

		Public Sub PaintPolygon(ByVal pen As Pen, ByVal brush As Brush, ByVal points As PointF())
			If Not brush Is Nothing Then _graphics.FillPolygon(brush, points)

			If Not pen Is Nothing AndAlso pen.Color <> Color.Transparent Then _graphics.DrawPolygon(pen, points)
		End Sub

		''' <summary>
		''' Paint a rectangle with software
		''' </summary>
		Public Sub PaintRectangle(ByVal pen As Pen, ByVal brush As Brush, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)

			If Not brush Is Nothing Then _graphics.FillRectangle(brush, x, y, width, height)

			If Not pen Is Nothing AndAlso pen.Color <> Color.Transparent Then _graphics.DrawRectangle(pen, x, y, width, height)
		End Sub

		Public Shared Sub DrawRectangle(ByVal g As Graphics, ByVal c As Color, ByVal r As RectangleF)
			Dim p As New Pen(c)
			g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
			p.Dispose()
		End Sub

		Public Shared Sub DrawFocusRect(ByVal g As Graphics, ByVal c As Color, ByVal r As RectangleF, ByVal LineWidth As Integer)
			If LineWidth < 1 Then LineWidth = 1
			Dim p As New Pen(c, CSng(LineWidth))
			g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
			p.Dispose()
		End Sub

		''' <summary>
		''' Maps the text path's own bounds onto rc using three corners (upper left, upper right,
		''' lower left). This stretches the glyphs to fill rc in both directions.
		''' </summary>
		Public Function GetTextPath_FullFit(ByVal s As String, ByVal oSysFont As System.Drawing.Font, ByVal rc As RectangleF) As System.Drawing.Drawing2D.GraphicsPath
			Dim pBounds As RectangleF
			Dim pPoints() As PointF
			Dim gp As New GraphicsPath
			Dim ft As Font = oSysFont
			Dim sf As New StringFormat()
			gp.AddString(s, ft.FontFamily, ft.Style, ft.Size, New PointF(rc.Left, rc.Top), sf)
			sf.Dispose()
			pBounds = gp.GetBounds

			Dim pts(2) As PointF
			pts(0) = New PointF(rc.Left, rc.Top)
			pts(1) = New PointF(rc.Right, rc.Top)
			pts(2) = New PointF(rc.Left, rc.Bottom)

			pPoints = pts

			Try
				Using m As New Matrix(pBounds, pPoints)
					gp.Transform(m)
				End Using

			Catch
				'do nothing...
			End Try
			Return gp
		End Function

		Public Function GetTextPath(ByVal sText As String, ByVal oSysFont As System.Drawing.Font, ByVal ptLocation As PointF) As System.Drawing.Drawing2D.GraphicsPath
			Dim gp As New GraphicsPath
			Dim ft As Font = oSysFont
			' ft.Size goes in as the em height in world units whatever the font's Unit is, so the
			' path size can differ from DrawString with the same font.
			gp.AddString(sText, ft.FontFamily, ft.Style, ft.Size, ptLocation, New StringFormat())
			Return gp
		End Function

		''' <summary>
		''' Degrees with y pointing down. (0,0) to (1,1) gives 45, and (0,0) to (-1,-1) gives 180 +
		''' 45 = 225.
		''' </summary>
		Private Function GetAngle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
			Dim radiant As Double = 180 / Math.PI
			If (x2 = x1) Then
				If (y1 > y2) Then
					Return -90
				ElseIf (y1 < y2) Then
					Return 90
				Else
					Return 0
				End If
			Else
				If (y2 > y1) Then
					If (x2 > x1) Then
						Return Math.Atan((y2 - y1) / (x2 - x1)) * radiant
					Else
						Return (Math.Atan((y2 - y1) / (x2 - x1)) + Math.PI) * radiant
					End If
				Else
					If (x2 > x1) Then
						Return (Math.Atan((y2 - y1) / (x2 - x1)) + 2 * Math.PI) * radiant
					Else
						Return (Math.Atan((y2 - y1) / (x2 - x1)) + Math.PI) * radiant
					End If
				End If
			End If
		End Function

		''' <summary>
		''' Calculates a point on the radius in given angle
		''' </summary>
		Private Function GetPointOnEllipse(ByVal orgX As Double, ByVal orgY As Double, ByVal radiusX As Double, ByVal radiusY As Double, ByVal angle As Double) As PointF
			Dim radiant As Double = Math.PI / 180
			Dim ptX As Integer = CInt((orgX - (Math.Sin((angle * radiant)) * radiusX)))
			Dim ptY As Integer = CInt((orgY - (Math.Sin(((90 - angle) * radiant)) * radiusY)))
			Dim p As New PointF(ptX, ptY)

			Return p
		End Function

		''' <summary>
		''' Rotates a point in given angle regarding origin
		''' </summary>
		Private Function RotatePoint(ByVal orgX As Double, ByVal orgY As Double, ByVal ptX As Double, ByVal ptY As Double, ByVal angle As Double) As PointF
			' The angle is negated so that with screen y pointing down, a positive angle turns
			' counter-clockwise on screen. Origin (0,0), point (10,0), angle 90 gives (0,-10).
			' Results are rounded to whole pixels.
			If angle <> 0 Then
				Dim rad As Double = -(Math.PI * angle / 180)
				Dim difx As Double = ptX - orgX
				Dim dify As Double = ptY - orgY
				Dim cosinus As Double = Math.Cos(rad)
				Dim sinus As Double = Math.Sin(rad)
				Return New PointF(CInt(((difx * cosinus) - (dify * sinus) + orgX)), CInt(((difx * sinus) + (dify * cosinus) + orgY)))
			Else
				Return New PointF(CInt(ptX), CInt(ptY))
			End If
		End Function
		Public Property SmoothingMode() As SmoothingMode
			Get
				Return _graphics.SmoothingMode
			End Get
			Set(ByVal value As SmoothingMode)
				_graphics.SmoothingMode = value
			End Set
		End Property

		Public Function GenerateRoundedRectangle(ByVal RectangleF As RectangleF, ByVal radius As Single) As GraphicsPath
			Dim path As New GraphicsPath()

			' If corner radius is less than or equal to zero, 
			' return the original rectangle 
			If radius <= 0.0F Then
				path.AddRectangle(RectangleF)
				path.CloseFigure()
				Return path
			End If

			' If the corner radius is greater than or equal to 
			' half the width, or height (whichever is shorter) 
			' then return a capsule instead of a lozenge 
			If radius >= (Math.Min(RectangleF.Width, RectangleF.Height)) / 2.0F Then
				Return GenerateCapsule(RectangleF)
			End If

			' Create the arc for the rectangle corners
			Dim diameter As Single = radius * 2.0F
			Dim sizeF As New SizeF(diameter, diameter)
			Dim arc As New RectangleF(RectangleF.Location, sizeF)


			' Top left corner 
			path.AddArc(arc, 180, 90)

			' Top right corner 
			arc.X = RectangleF.Right - diameter
			path.AddArc(arc, 270, 90)

			' Bottom right corner 
			arc.Y = RectangleF.Bottom - diameter
			path.AddArc(arc, 0, 90)

			' Bottom left corner 
			arc.X = RectangleF.Left
			path.AddArc(arc, 90, 90)

			path.CloseFigure()
			Return path
		End Function

		''' <summary>
		''' Generate a circle.
		''' If you want to generate a pie, pass startAngle and/or sweepAngle.
		''' </summary>
		''' <param name="RectangleF">Rectangle to create circle from</param>
		''' <param name="startAngle">The angle measured in degrees clockwise from the x-axis to the starting point of the arc.</param>
		''' <param name="sweepAngle">The angle measured in degrees clockwise from the startAngle parameter to ending point of the arc.</param>
		''' <returns>GraphicsPath of circle or pie (or full ellipse if rect is not square)</returns>
		Public Function GenerateCirclePath(ByVal RectangleF As RectangleF, Optional ByVal startAngle As Single = 0.0F, Optional ByVal sweepAngle As Single = 0.0F) As GraphicsPath
			Dim path As New GraphicsPath()

			path.AddArc(RectangleF, startAngle, sweepAngle)

			Return path
		End Function

		Public Function GenerateCapsule(ByVal baseRect As RectangleF) As GraphicsPath
			Dim diameter As Single
			Dim arc As RectangleF
			Dim path As New GraphicsPath()
			Try
				' For 100x40 the diameter is 40. The left half circle sits at x 0 and the right
				' one at x 60.
				If baseRect.Width > baseRect.Height Then
					' Return horizontal capsule 
					diameter = baseRect.Height
					Dim sizeF As New SizeF(diameter, diameter)
					arc = New RectangleF(baseRect.Location, sizeF)
					path.AddArc(arc, 90, 180)
					arc.X = baseRect.Right - diameter
					path.AddArc(arc, 270, 180)
				ElseIf baseRect.Width < baseRect.Height Then
					' Return vertical capsule 
					diameter = baseRect.Width
					Dim sizeF As New SizeF(diameter, diameter)
					arc = New RectangleF(baseRect.Location, sizeF)
					path.AddArc(arc, 180, 180)
					arc.Y = baseRect.Bottom - diameter
					path.AddArc(arc, 0, 180)
				Else
					' Return circle 
					path.AddEllipse(baseRect)
				End If
			Catch
				path.AddEllipse(baseRect)
			Finally
				path.CloseFigure()
			End Try
			Return path
		End Function

#Region "Some shortcut methods"

		Public Sub DrawRoundedRectangle(ByVal tPen As Pen, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Single)
			Dim r As New RectangleF(x, y, width, height)
			DrawRoundedRectangle(tPen, r, radius)
		End Sub

		Public Sub DrawRoundedRectangle(ByVal tPen As Pen, ByVal rect As RectangleF, ByVal radius As Single)
			Dim pth As GraphicsPath = GenerateRoundedRectangle(rect, radius)
			DrawPath(tPen, pth)
			pth.Dispose()
		End Sub

		Public Sub FillRoundedRectangle(ByVal brush As Brush, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Single)
			Dim r As New RectangleF(x, y, width, height)
			' The radius is rounded to whole pixels before use. 2.5 becomes 2.
			FillRoundedRectangle(brush, r, CInt(radius))
		End Sub

		Public Sub FillRoundedRectangle(ByVal brush As Brush, ByVal rect As RectangleF, ByVal radius As Integer)
			Dim pth As GraphicsPath = GenerateRoundedRectangle(rect, radius)
			FillPath(brush, pth)
			pth.Dispose()
		End Sub

		''' <summary>
		''' Fill the shape with a smooth specified edge
		''' </summary>
		''' <param name="brush">The brush to be used</param>
		''' <param name="oPath">The GraphicsPath instance to be filled</param>
		''' <remarks>Just a shortcut</remarks>
		Public Sub FillPath(ByVal brush As Brush, ByVal oPath As GraphicsPath)
			Dim tSmoothingMode As System.Drawing.Drawing2D.SmoothingMode = _graphics.SmoothingMode
			_graphics.SmoothingMode = SmoothingMode.AntiAlias
			_graphics.FillPath(brush, oPath)
			_graphics.SmoothingMode = tSmoothingMode
		End Sub

		''' <summary>
		''' Draw a path with smooth edges
		''' </summary>
		''' <param name="tPen">The pen to be used</param>
		''' <param name="oPath">The GraphicsPath instance to be drawn</param>
		''' <remarks>Just a shortcut</remarks>
		Public Sub DrawPath(ByVal tPen As Pen, ByVal oPath As GraphicsPath)
			Dim tSmoothingMode As System.Drawing.Drawing2D.SmoothingMode = _graphics.SmoothingMode
			_graphics.SmoothingMode = SmoothingMode.AntiAlias
			_graphics.DrawPath(tPen, oPath)
			_graphics.SmoothingMode = tSmoothingMode
		End Sub

#End Region
#End Region

		Public Sub DrawBorder(ByVal oBorder As Border, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
			If oBorder Is Nothing Then Return
			If oBorder.Style = Border.LineStyle.None Then Return
			Dim borderPen As Pen = m_GdiManager.GetBorderPen(oBorder)
			_graphics.DrawLine(borderPen, x1, y1, x2, y2)
		End Sub

		Public Sub DrawRectBorders(ByVal oBorder As Border, ByVal rect As RectangleF)
			If oBorder Is Nothing Then Return
			' Both a None style and a None weight suppress the rectangle.
			If oBorder.Style = Border.LineStyle.None OrElse oBorder.Weight = Border.LineWeight.None Then Return

			Dim borderPen As Pen = m_GdiManager.GetBorderPen(oBorder)
			_graphics.DrawRectangle(borderPen, rect.X, rect.Y, rect.Width, rect.Height)
		End Sub

		Public Sub DrawRectBorders(ByVal oBorder As Border, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
			' x2 and y2 are taken as width and height, not as a second corner.
			Dim rect As New RectangleF(x1, y1, x2, y2)
			DrawRectBorders(oBorder, rect)
		End Sub

		Public Sub DrawBorder(ByVal oBorder As Border, ByVal pt1 As PointF, ByVal pt2 As PointF)
			DrawBorder(oBorder, CInt(pt1.X), CInt(pt1.Y), CInt(pt2.X), CInt(pt2.Y))
		End Sub

		''' <summary>
		''' oStyle must not be Nothing. Each side uses its own border, and coordinates are rounded
		''' to whole pixels.
		''' </summary>
		Public Sub DrawBorders(ByVal oStyle As Style, ByVal rect As RectangleF)
			' left
			DrawBorder(oStyle.LeftBorder, CInt(rect.X), CInt(rect.Y), CInt(rect.X), CInt(rect.Bottom))

			' top
			DrawBorder(oStyle.TopBorder, CInt(rect.X), CInt(rect.Y), CInt(rect.Right), CInt(rect.Y))

			' right
			DrawBorder(oStyle.RightBorder, CInt(rect.Right), CInt(rect.Y), CInt(rect.Right), CInt(rect.Bottom))

			' bottom
			DrawBorder(oStyle.BottomBorder, CInt(rect.X), CInt(rect.Bottom), CInt(rect.Right), CInt(rect.Bottom))
		End Sub

		''' <summary>
		''' If AutoSizeImage is true, draw the image so it is centered within the imgRect.
		''' </summary>
		Public Sub DrawImage(ByVal oImage As Image, ByVal imgRect As RectangleF, ByVal AutoSizeImage As Boolean)

			Dim oRect As RectangleF = imgRect

			If AutoSizeImage Then
				Dim imw As Integer = oImage.Width
				Dim imh As Integer = oImage.Height

				' Only the width decides. A narrower image is centred at its pixel size, even when
				' it is taller than imgRect. Otherwise it is stretched to imgRect. Rect
				' (0,0,100,50) with a 40x20 image gives (30,15,40,20).
				If imw < oRect.Width Then
					Dim x As Integer = CInt(imgRect.Left + (imgRect.Width - imw) / 2)
					Dim y As Integer = CInt(imgRect.Top + (imgRect.Height - imh) / 2)

					oRect = New RectangleF(x, y, imw, imh)
				End If

			End If

			_graphics.DrawImage(oImage, oRect)
		End Sub

		Public Sub DrawImage(ByVal oImage As Image, ByVal imgRect As RectangleF)
			_graphics.DrawImage(oImage, imgRect)
		End Sub

		Public Sub DrawIcon(ByVal oIcon As Icon, ByVal imgRect As RectangleF)
			' ToBitmap makes a new Bitmap on every call.
			Using bmp As Bitmap = oIcon.ToBitmap()
				DrawImage(bmp, imgRect)
			End Using
		End Sub

		Public Sub DrawIcon(ByVal oIcon As Icon, ByVal imgRect As RectangleF, ByVal AutoSizeImage As Boolean)
			Using bmp As Bitmap = oIcon.ToBitmap()
				DrawImage(bmp, imgRect, AutoSizeImage)
			End Using
		End Sub

		Public Function MeasureString(ByVal sText As String, ByVal oStyle As Style) As SizeF
			Dim font As Font = m_GdiManager.GetFont(oStyle.Font)
			Return _graphics.MeasureString(sText, font)
		End Function

		Public Sub DrawCellText(ByVal Text As String, ByVal oStyle As Style, ByVal rect As RectangleF, Optional ByVal WordWrapChars As String = "")
			InnerDrawText(Text, oStyle, rect, True, WordWrapChars)
		End Sub

		Public Sub DrawTextNoClip(ByVal Text As String, ByVal oStyle As Style, ByVal rect As RectangleF, Optional ByVal WordWrapChars As String = "")
			InnerDrawText(Text, oStyle, rect, False, WordWrapChars)
		End Sub

		Public Sub DrawRotatedText(ByVal sText As String, ByVal oStyle As Style, ByVal rect As RectangleF, ByVal fAngle As Single, Optional ByVal bUseGraphPathDraw As Boolean = False)
			Dim font As Font = m_GdiManager.GetFont(oStyle.Font)
			Dim g As Graphics = _graphics
			Dim pt As PointF = rect.Location
			Dim path As GraphicsPath = New GraphicsPath()

			' Path mode rotates the path about the world origin, not about pt. It outlines the
			' glyphs with the left border's pen and does not fill them with ForeColor.
			If bUseGraphPathDraw Then
				Dim m As New System.Drawing.Drawing2D.Matrix()
				m.Rotate(fAngle)

				Dim fontFamily As FontFamily = New FontFamily(font.Name)
				Dim format As StringFormat = New StringFormat()
				path.AddString(sText, fontFamily, 0, font.Size, pt, format)
				fontFamily.Dispose()
				format.Dispose()


				Dim p As Pen
				p = m_GdiManager.GetBorderPen(oStyle.LeftBorder)
				p.LineJoin = LineJoin.Round
				path.Transform(m)
				m.Dispose()
				g.DrawPath(p, path)

				path.Dispose()
			Else
				Dim b As Brush = m_GdiManager.GetTextBrush(oStyle.ForeColor)

				' The text pivots around rect's top-left corner. ResetTransform afterwards sets
				' the identity matrix, so any transform the caller had set is gone too.
				g.TranslateTransform(pt.X, pt.Y)
				g.RotateTransform(fAngle)
				g.DrawString(sText, font, b, 0, 0)

				g.ResetTransform()
				path.Dispose()
			End If
		End Sub

		Private Sub InnerDrawText(ByVal Text As String, ByVal oStyle As Style, ByVal rect As RectangleF, ByVal bClipText As Boolean, Optional ByVal WordWrapChars As String = "")
			Dim x As Integer = CInt(rect.X)
			Dim y As Integer = CInt(rect.Y)

			' Text must not be Nothing. Empty text draws nothing.
			If Text.Length < 1 Then Exit Sub

			Dim font As Font = m_GdiManager.GetFont(oStyle.Font)
			Dim tAlignment As Alignment = oStyle.Alignment
			Dim horAlig As lbDrawEngine.Enums.HorizontalAlignment = CType(tAlignment.Horizontal, lbDrawEngine.Enums.HorizontalAlignment)

			Dim oldRect As RectangleF = rect
			If tAlignment.WrapText Then
				Dim horAlignment As System.Drawing.StringAlignment
				Dim verAlignment As System.Drawing.StringAlignment

				' Centred wrapped text ignores the indent. Right alignment trims width, and left
				' alignment shifts x, by Indent * CELL_INDENT_SIZE + 3. Indent 2 gives 5.
				If horAlig = lbDrawEngine.Enums.HorizontalAlignment.Center OrElse horAlig = lbDrawEngine.Enums.HorizontalAlignment.Automatic Then
					horAlignment = System.Drawing.StringAlignment.Center
				Else
					If horAlig = lbDrawEngine.Enums.HorizontalAlignment.Right OrElse horAlig = lbDrawEngine.Enums.HorizontalAlignment.Automatic Then
						horAlignment = System.Drawing.StringAlignment.Far
						rect.Width = rect.Width - (tAlignment.Indent * CELL_INDENT_SIZE + 3)
					Else
						horAlignment = System.Drawing.StringAlignment.Near
						Dim withoutIndent As Integer = (tAlignment.Indent * CELL_INDENT_SIZE + 3)
						rect.X = rect.X + withoutIndent
						rect.Width = rect.Width - withoutIndent
					End If
				End If

				Select Case tAlignment.Vertical
					Case lbDrawEngine.Enums.VerticalAlignment.Bottom
						verAlignment = System.Drawing.StringAlignment.Far
					Case lbDrawEngine.Enums.VerticalAlignment.Center
						verAlignment = System.Drawing.StringAlignment.Center
					Case Else
						verAlignment = System.Drawing.StringAlignment.Near
				End Select

				_graphics.DrawString(Text, font, m_GdiManager.GetTextBrush(oStyle.ForeColor), New RectangleF(rect.X, rect.Y, rect.Width, rect.Height), m_GdiManager.GetStringFormat(horAlignment, verAlignment))
			Else
				Dim oSize As SizeF = _graphics.MeasureString(Text, font)

				If horAlig = lbDrawEngine.Enums.HorizontalAlignment.Center Then
					' \ rounds its Single operands to whole numbers before dividing. Width 100 and
					' text 41.5 give 58.5, which rounds to 58, so the offset is 29.
					x = CInt(x + (rect.Width - oSize.Width) \ 2)
				ElseIf horAlig = lbDrawEngine.Enums.HorizontalAlignment.Right Then
					x = CInt(rect.Right - oSize.Width - 3 - (tAlignment.Indent * CELL_INDENT_SIZE))
				Else
					x = x + (CELL_XY_PAD + tAlignment.Indent * CELL_INDENT_SIZE)
				End If

				Select Case tAlignment.Vertical
					Case lbDrawEngine.Enums.VerticalAlignment.Bottom
						y = CInt(rect.Bottom - oSize.Height - 1)
					Case lbDrawEngine.Enums.VerticalAlignment.Center
						y = CInt(y + (rect.Height - oSize.Height) \ 2)
					Case Else
						y = y + 1
				End Select

				If Len(WordWrapChars) > 0 Then
					Dim sArray() As String
					Dim fLineHeight As Single
					Dim fFirstY As Single
					Dim i As Integer
					Dim sz2 As SizeF = _graphics.MeasureString("AA", font)
					' Line height is the height of "AA" minus 2, so split lines sit closer than
					' DrawString spacing. A height of 15 gives 13, and three lines start at
					' fFirstY, +13 and +26.
					fLineHeight = CSng(sz2.Height - 1.0 - 1.0)
					' WordWrapChars as a whole string is the separator, not a set of single
					' characters.
					sArray = Split(Text, WordWrapChars)
					fFirstY = 0
					Select Case tAlignment.Vertical
						Case lbDrawEngine.Enums.VerticalAlignment.Bottom
							fFirstY = rect.Bottom - fLineHeight * (sArray.GetUpperBound(0) + 1) - 1
						Case lbDrawEngine.Enums.VerticalAlignment.Center
							fFirstY = rect.Top + (rect.Height - (fLineHeight * (sArray.GetUpperBound(0) + 1))) \ 2
						Case Else
							fFirstY = rect.Top + 1
					End Select
					' Each line is measured and aligned by itself. Only the vertical start is
					' shared.
					For i = 0 To sArray.GetUpperBound(0)
						oSize = _graphics.MeasureString(sArray(i), font)
						If horAlig = lbDrawEngine.Enums.HorizontalAlignment.Center Then
							x = CInt(rect.X + (rect.Width - oSize.Width) \ 2)
						ElseIf horAlig = lbDrawEngine.Enums.HorizontalAlignment.Right Then
							x = CInt(rect.Right - oSize.Width - 3 - (tAlignment.Indent * CELL_INDENT_SIZE))
						Else
							x = CInt(rect.X + 1 + (tAlignment.Indent * CELL_INDENT_SIZE))
						End If

						y = CInt(fFirstY + fLineHeight * i)
						_graphics.DrawString(sArray(i), font, m_GdiManager.GetTextBrush(oStyle.ForeColor), x, y)

					Next i
				Else
					_graphics.DrawString(Text, font, m_GdiManager.GetTextBrush(oStyle.ForeColor), x, y)
				End If
			End If
		End Sub

		Public Sub PrintText(ByVal Text As String, ByVal oStyle As Style, ByVal Pt As PointF)
			If Text.Length < 1 Then Exit Sub
			Dim font As Font = m_GdiManager.GetFont(oStyle.Font)
			_graphics.DrawString(Text, font, m_GdiManager.GetTextBrush(oStyle.ForeColor), Pt.X, Pt.Y)
		End Sub


		Public Sub DrawCellInterior(ByVal oInterior As Interior, ByVal recFill As RectangleF)
			If oInterior Is Nothing Then Return
			If oInterior.Pattern = Interior.PatternStyle.None Then
				'Cell is transparent, so we don't need to draw anything.
				Exit Sub
			End If
			_graphics.FillRectangle(m_GdiManager.GetInteriorBrush(oInterior), recFill)
		End Sub

		Public Sub DrawCellInterior(ByVal oBrush As Brush, ByVal recFill As RectangleF)
			_graphics.FillRectangle(oBrush, recFill)
		End Sub

		Public Sub DrawMyPopupButton(ByVal rc As RectangleF, ByVal bFillColor As Color, ByVal bPressDown As Boolean)
			' The button is drawn 1 px inside rc, and 1 px lower when pressed. Rc (0,0,12,12)
			' gives the triangle (1,11), (11,1), (11,11).
			rc.Inflate(-1, -1)

			Dim path As GraphicsPath = New GraphicsPath
			Dim b As Brush
			If bPressDown Then
				rc.Y += 1
			End If
			path.StartFigure()
			path.AddLine(New PointF(rc.X, rc.Bottom), New PointF(rc.Right, rc.Y))
			path.AddLine(New PointF(rc.Right, rc.Y), New PointF(rc.Right, rc.Bottom))
			path.AddLine(New PointF(rc.X, rc.Bottom), New PointF(rc.Right, rc.Bottom))
			path.CloseFigure()
			b = m_GdiManager.GetTextBrush(bFillColor)
			FillPath(b, path)
			' The black diagonal goes over the fill after it.
			_graphics.DrawLine(Pens.Black, rc.X, rc.Bottom, rc.Right, rc.Y)

			path.Dispose()
			path = Nothing

		End Sub

		''' <summary>
		''' Unlike DrawCellInterior, this fills even when Pattern is None.
		''' </summary>
		Public Sub FillRect(ByVal oInterior As Interior, ByVal recFill As RectangleF)
			If oInterior Is Nothing Then Return
			_graphics.FillRectangle(m_GdiManager.GetInteriorBrush(oInterior), recFill)
		End Sub

		Public Sub FillRect(ByVal oBrush As Brush, ByVal recFill As RectangleF)
			_graphics.FillRectangle(oBrush, recFill)
		End Sub

		Public Sub RestoreClip()
			'If clip is stored, restore it to this Graphics object
			If m_oldClip Is Nothing Then Exit Sub
			_graphics.SetClip(m_oldClip, CombineMode.Replace)
			m_oldClip.Dispose()
			m_oldClip = Nothing
		End Sub

		''' <summary>
		''' Only the first SetClip after a RestoreClip saves the clip. Nested SetClip calls replace
		''' the clip, but RestoreClip returns to the clip from before the first of them, not the one
		''' in between.
		''' </summary>
		Public Sub SetClip(ByVal tClipRect As RectangleF)
			' Find the current clip region only once per call to this function,
			' if no clipping region has been previously set.
			If m_oldClip Is Nothing Then m_oldClip = _graphics.Clip
			_graphics.SetClip(tClipRect, CombineMode.Replace)
		End Sub

		''' <summary>
		''' The caller keeps the returned region and passes it to sysRestoreClip. This pair is
		''' separate from m_oldClip, so it does not disturb SetClip/RestoreClip.
		''' </summary>
		Public Function sysSetClip(ByVal tClipRect As RectangleF) As Region
			'This is the same as SetClip, but exposes Region so that it can be stored externally

			Dim oldClip As Region = _graphics.Clip
			If m_hasParentClip Then
				' When the parent rectangle and tClipRect do not overlap, Intersect gives an empty
				' rectangle, so nothing draws until the clip is restored.
				Dim clipRect As RectangleF = RectangleF.Intersect(tClipRect, m_ParentClipRect)
				_graphics.SetClip(clipRect, CombineMode.Replace)
			Else
				_graphics.SetClip(tClipRect, CombineMode.Replace)
			End If
			Return oldClip
		End Function

		Public Sub sysRestoreClip(ByVal OldClip As Region)
			_graphics.SetClip(OldClip, CombineMode.Replace)
		End Sub

		Public Property ParentClipRect() As RectangleF
			Get
				Return m_ParentClipRect
			End Get
			Set(ByVal value As RectangleF)
				m_ParentClipRect = value
				' Assigning RectangleF.Empty is how parent clipping is turned off again.
				If m_ParentClipRect.IsEmpty Then
					m_hasParentClip = False
				Else
					m_hasParentClip = True
				End If
			End Set
		End Property

		Public ReadOnly Property hasParentClip() As Boolean
			Get
				Return m_hasParentClip
			End Get
		End Property

#Region "Member Variables"
		''' <summary>
		''' One pixel per indent level. Indent 3 shifts text by 3 px.
		''' </summary>
		Private Const CELL_INDENT_SIZE As Byte = 1
		Private Const CELL_XY_PAD As Byte = 1

		Private _graphics As Graphics
		Private m_GdiManager As GdiManager
		Private m_oldClip As Region = Nothing
		Private m_ParentClipRect As RectangleF = RectangleF.Empty
		Private m_hasParentClip As Boolean = False

#End Region
	End Class
End Namespace
