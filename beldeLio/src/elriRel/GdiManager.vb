' Caches GDI+ drawing objects so that each distinct brush, pen, font and string format is created
' once and then shared. Each pool lookup builds a string key from the requested values, returns
' the stored object on a hit and otherwise creates and stores it; the pools own these objects.
' Helpers also measure text and draw a reversible rubber-band line over the grid. MeasureText
' needs StartMeasure before any measuring call and EndMeasure afterwards.
Imports beldeLio.lbnUtilities
Imports System.Drawing.Drawing2D

Namespace elriRel
	Public Class GdiManager
		Protected _textBrushPool As Hashtable	'Hashtable - Stores SolidBrushes keyed by color
		Protected _borderPenPool As Hashtable	'Hashtable - Stores Pens keyed by color,style,weight
		Protected _fontPool As Hashtable			'Hashtable - Stores Fonts keyed by font name, size, style
		Protected _hfontPool As Hashtable			'Hashtable - Stores HFONTS keyed by actual font object
		Protected _stringFormatPool As Hashtable	'Hashtable - Stores StringFormats keyed by horizontal and vertical alignment
		Protected _interiorBrushPool As Hashtable

		Public Sub New()
			Initialize()
		End Sub

		Private Sub Initialize()
			_textBrushPool = New Hashtable()
			_borderPenPool = New Hashtable()
			_interiorBrushPool = New Hashtable()
			_fontPool = New Hashtable()
			_hfontPool = New Hashtable()
			_stringFormatPool = New Hashtable()
		End Sub

		''' <summary>
		''' Disposes every pooled brush, pen, font and string format, releases each cached HFONT
		''' through the Win32 DeleteObject call, and then drops the tables.
		''' </summary>
		Private Sub Terminate()

			Dim oBrush As Brush
			For Each oBrush In _textBrushPool.Values
				oBrush.Dispose()
			Next
			_textBrushPool = Nothing

			Dim oPen As Pen
			For Each oPen In _borderPenPool.Values
				oPen.Dispose()
			Next
			_borderPenPool = Nothing

			For Each oBrush In _interiorBrushPool.Values
				oBrush.Dispose()
			Next
			_interiorBrushPool = Nothing

			Dim oFont As Font
			For Each oFont In _fontPool.Values
				oFont.Dispose()
			Next
			_fontPool = Nothing

			Dim hFont As IntPtr

			For Each hFont In _hfontPool.Values
				Win32API.DeleteObject(hFont)
			Next
			_hfontPool = Nothing

			Dim oStringFormat As StringFormat
			For Each oStringFormat In _stringFormatPool.Values
				oStringFormat.Dispose()
			Next
			_stringFormatPool = Nothing


		End Sub

		Public Function GetTextBrush(cForeColor As Color) As Brush
			'Shares and persists SolidBrushes
			Dim sKey As String = cForeColor.ToArgb().ToString()
			' A missing Hashtable key yields Nothing, which triggers creation; opaque red, for
			' example, is keyed as -65536. The brush is shared, so callers must not dispose it.
			Dim po As Brush = _textBrushPool(sKey)
			If (po Is Nothing) Then
				po = New SolidBrush(cForeColor)
				_textBrushPool.Add(sKey, po)
			End If
			Return po
		End Function

		Public Function GetInteriorBrush(interior As Interior) As Brush
			Dim key As String = interior.Color.ToArgb() & "|" & CStr(CInt(interior.Pattern)) & "|" & interior.PatternColor.ToArgb()
			Dim brush As Brush = _interiorBrushPool(key)
			If (brush Is Nothing) Then
				brush = interior.GetBrush()
				_interiorBrushPool.Add(key, brush)
			End If
			Return brush
		End Function


		Public Function GetBorderPen(border As Border) As Pen

			' The parts are joined without separators, so black (-16777216) with Continuous (1)
			' and Thin (2) gives -1677721612.
			Dim sKey As String = CStr(border.Color.ToArgb()) & CStr(CByte(border.Style)) & CStr(CByte(border.Weight))
			Dim pn As Pen = _borderPenPool(sKey)
			If (pn Is Nothing) Then
				pn = border.GetPen()
				_borderPenPool.Add(sKey, pn)
			End If
			Return pn
		End Function


		Public Function GetFont(ByVal ofont As CFont) As Font
			Dim fn As Font
			Dim sKey As String = ofont.FontKey
			fn = _fontPool(sKey)

			If (fn Is Nothing) Then
				fn = ofont.GetFont()
				_fontPool.Add(sKey, fn)
			End If
			Return fn
		End Function


		Friend Function GetStringFormat(hAlign As StringAlignment, ByVal vAlign As StringAlignment) As StringFormat
			' Near, Center and Far are 0, 1 and 2, so centred text aligned to the bottom is keyed
			' 12.
			Dim sKey As String = CStr(CInt(hAlign)) & CStr(CInt(vAlign))
			Dim sf As StringFormat = _stringFormatPool(sKey)
			If (sf Is Nothing) Then
				sf = StringFormat.GenericTypographic.Clone()
				' Assigning FormatFlags replaces the flags cloned from GenericTypographic rather
				' than adding to them.
				sf.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.LineLimit
				sf.Alignment = hAlign
				sf.LineAlignment = vAlign
				_stringFormatPool.Add(sKey, sf)
			End If
			Return sf
		End Function

		Private Function APIHFont(font As Font) As IntPtr
			'Caching of APIHFONTS
			Dim hFont As IntPtr
			' Keyed by the Font object itself; the handle from ToHfont is kept until Terminate
			' deletes it.
			If Not _hfontPool.ContainsKey(font) Then
				hFont = font.ToHfont()
				_hfontPool.Add(font, hFont)
			Else
				hFont = CType(_hfontPool(font), IntPtr)
			End If
			Return hFont
		End Function
	End Class

	Public Class MeasureText
		Private m_ParentControl As UserControl
		Private m_Graphics As Graphics

		Public Sub New(p_ParentControl As UserControl)
			m_Graphics = Nothing
			m_ParentControl = p_ParentControl
		End Sub
		Public ReadOnly Property ParentControl() As UserControl
			Get
				Return m_ParentControl
			End Get
		End Property
		Public Sub StartMeasure()
			EndMeasure()
			' A failure to create the Graphics is swallowed, which leaves it Nothing so IsOK
			' reports False. The measuring functions need IsOK to be true.
			On Error Resume Next
			m_Graphics = ParentControl.CreateGraphics()
		End Sub
		Public Sub EndMeasure()
			If Not (m_Graphics Is Nothing) Then
				m_Graphics.Dispose()
				m_Graphics = Nothing
			End If
		End Sub
		Public Function IsOK() As Boolean
			Return Not (m_Graphics Is Nothing)
		End Function
		Public Function GetStringSizeF(sText As String, oFont As Font) As SizeF
			Return m_Graphics.MeasureString(sText, oFont)
		End Function

		Public Function GetStringSize(sText As String, oFont As Font) As Size
			Dim sz As SizeF = m_Graphics.MeasureString(sText, oFont)
			' CInt rounds to the nearest integer with halves going to even, so a width of 12.5
			' becomes 12 and 12.6 becomes 13.
			Return New Size(CInt(sz.Width), CInt(sz.Height))

		End Function

		Public Function GetStringHeight(sText As String, oFont As Font) As Integer
			Return CInt(m_Graphics.MeasureString(sText, oFont).Height)
		End Function

		Public Function GetStringWidth(sText As String, oFont As Font) As Integer
			Return CInt(m_Graphics.MeasureString(sText, oFont).Width)
		End Function

	End Class

	Public Class RubberLine
		Inherits lbnCommon.MyObectBase
		Private m_oldPt1 As Point
		Private m_oldPt2 As Point
		Private m_Drawed As Boolean = False
		Public ForeColor As Color = Color.Black
		Public Sub New(p_Grid As NetGrid)
			MyBase.New(p_Grid)
		End Sub

		''' <summary>
		''' Forgets the drawn line without erasing it, so the next draw or removal will not touch
		''' its old pixels.
		''' </summary>
		Public Sub Reset()
			m_Drawed = False
		End Sub

		Private Sub F_DrawReversibleLine(p1 As Point, p2 As Point)
			' ControlPaint draws in screen coordinates, hence PointToScreen. Drawing the same line
			' twice restores the pixels underneath.
			ControlPaint.DrawReversibleLine(m_Grid.PointToScreen(p1), m_Grid.PointToScreen(p2), ForeColor)

			Dim p11, p22 As New Point
			' A second line offset by one pixel makes the mark two pixels wide. The offset is to
			' the right for a vertical line, so (10,5)-(10,50) also draws (11,5)-(11,50), and
			' downwards for any other line.
			If p1.X = p2.X Then
				p11.X = p1.X + 1
				p11.Y = p1.Y
				p22.X = p2.X + 1
				p22.Y = p2.Y
			Else
				p11.X = p1.X
				p11.Y = p1.Y + 1
				p22.X = p2.X
				p22.Y = p2.Y + 1
			End If
			ControlPaint.DrawReversibleLine(m_Grid.PointToScreen(p11), m_Grid.PointToScreen(p22), ForeColor)
		End Sub

		Public Sub DrawReversibleLine(p1 As Point, p2 As Point)
			' If either point lies outside the client area, nothing happens and any earlier line
			' stays on screen. Otherwise the previous line is erased by drawing it again, then the
			' new line is drawn and remembered.
			If m_Grid.ClientRectangle.Contains(p1) AndAlso m_Grid.ClientRectangle.Contains(p2) Then
				If (m_Drawed) Then
					F_DrawReversibleLine(m_oldPt1, m_oldPt2)
				End If
				F_DrawReversibleLine(p1, p2)
				m_oldPt1 = p1
				m_oldPt2 = p2
				m_Drawed = True
			End If
		End Sub

		Public Sub DrawReversibleLine(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
			DrawReversibleLine(New Point(x1, y1), New Point(x2, y2))
		End Sub
		Public Sub RemoveReversibleLine()
			If m_Drawed Then
				F_DrawReversibleLine(m_oldPt1, m_oldPt2)
				m_Drawed = False
			End If
		End Sub
	End Class
End Namespace
