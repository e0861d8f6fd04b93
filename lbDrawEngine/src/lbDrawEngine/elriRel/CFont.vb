Imports lbDrawEngine.Enums
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace lbDrawEngine.elriRel
	''' <summary>
	''' Describes a font by name, size and style. A GDI+ Font is built from it on demand.
	''' </summary>
	Public Class CFont
		Implements IReadWrite
		Private _fontSize As Short
		Private _fontStyle As FontStyle
		Private _fontName As String = ""

		Public Sub CopyFrom(ByRef oFont As CFont)
			With oFont
				_fontName = .FontName
				_fontSize = .FontSize
				_fontStyle = .FontStyle
			End With
		End Sub

		''' <summary>
		''' This overload copies only name and size and leaves the style unchanged. The size is
		''' rounded to a Short, so 8.25 becomes 8.
		''' </summary>
		Public Sub CopyFrom(ByRef oFont As Font)
			With oFont
				_fontName = .Name
				_fontSize = CShort(.Size)
			End With
		End Sub


		Public Shared Sub Clone(oSourFont As CFont, ByRef oDestFont As CFont)
			If (oSourFont Is Nothing) Then
				oDestFont = Nothing
				Return
			End If
			If (oDestFont Is Nothing) Then
				oDestFont = New CFont()
			End If
			oDestFont.CopyFrom(oSourFont)
		End Sub

		Public Property FontName As String
			Get
				' An empty name reads as "Verdana", while the field itself stays empty; FontKey
				' uses this property.
				If (Len(_fontName) < 1) Then
					Return "Verdana"
				End If
				Return _fontName
			End Get
			Set(eName As String)
				If (_fontName = eName) Then
					Return
				End If
				_fontName = eName
			End Set
		End Property

		Public Property FontSize As Short
			Get
				Return _fontSize
			End Get
			Set(value As Short)
				If (_fontSize = value) Then
					Return
				End If
				_fontSize = value

			End Set
		End Property

		Public Property FontStyle() As FontStyle
			Get
				Return _fontStyle
			End Get
			Set(value As FontStyle)
				If (_fontStyle = value) Then
					Return
				End If
				_fontStyle = value
			End Set
		End Property

		Public Sub SetFont(sFontName As String, nFontSize As Short, eFontStyle As FontStyle)
			If (_fontName = sFontName AndAlso (_fontSize = nFontSize) AndAlso _fontStyle = eFontStyle) Then
				Return
			End If
			_fontName = sFontName
			_fontSize = nFontSize
			_fontStyle = eFontStyle

		End Sub

		''' <summary>
		''' Scale of the drawn font size; 1 draws at FontSize.
		''' </summary>
		Public Property Zoom As Single = 1

		Public Function GetFont() As Font
			Dim oFont As New Font(FontName, CSng(_fontSize) * If(Zoom > 0, Zoom, 1), _fontStyle)
			Return oFont
		End Function

		Public ReadOnly Property FontKey() As String
			Get
				' Name, size and style are concatenated. For example, Verdana 10 Bold (style 1)
				' gives "Verdana101".
				Return FontName & CStr(CInt(_fontSize)) & CStr(CInt(_fontStyle)) & "@" & CStr(Zoom)
			End Get
		End Property

		Public Sub New()
		End Sub

		Public Sub New(sFontName As String, nFontSize As Short, eFontStyle As FontStyle)
			_fontName = sFontName
			_fontSize = nFontSize
			_fontStyle = eFontStyle
		End Sub

		''' <summary>
		''' The order must match Write: size (2 bytes), style (1 byte), then the length-prefixed
		''' name.
		''' </summary>
		Public Sub Read(rd As System.IO.BinaryReader) Implements IReadWrite.Read
			_fontSize = rd.ReadInt16()
			_fontStyle = rd.ReadByte()
			_fontName = rd.ReadString()
		End Sub

		Public Sub Write(wt As System.IO.BinaryWriter) Implements IReadWrite.Write
			wt.Write(_fontSize)
			' FontStyle flags add up to at most 15, so one byte holds them.
			wt.Write(CByte(_fontStyle))
			wt.Write(_fontName)
		End Sub
	End Class
End Namespace
