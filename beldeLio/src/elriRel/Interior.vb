' Describes a cell background as a fill colour, a pattern colour and a pattern style, turns it
' into a GDI+ brush, and serialises it as two ARGB integers and a pattern byte. GetBrush creates a
' new brush on every call, which GdiManager caches under a key built from all three values. Clone
' and CopyFrom copy the values between instances.
Imports System.Drawing.Drawing2D

Namespace elriRel
	Public Class Interior
		Implements IReadWrite

		Public Enum PatternStyle
			None = 0
			Solid = 1
			Gray75 = 2
			Gray50 = 3
			Gray25 = 4
			Gray125 = 5
			Gray0625 = 6
			HorzStripe = 7
			VertStripe = 8
			ReverseDiagStripe = 9
			DiagStripe = 10
			DiagCross = 11
			ThickDiagCross = 12
			ThinHorzStripe = 13
			ThinVertStripe = 14
			ThinReverseDiagStripe = 15
			ThinDiagStripe = 16
			ThinHorzCross = 17
			ThinDiagCross = 18
		End Enum

		Private _color As Color
		Private _patternColor As Color
		Private _pattern As PatternStyle

		''' <summary>
		''' Reads the ARGB colour, the ARGB pattern colour and a pattern byte, in the order Write
		''' uses; nine bytes in all.
		''' </summary>
		Public Sub Read(rd As System.IO.BinaryReader) Implements IReadWrite.Read
			_color = Color.FromArgb(rd.ReadInt32())
			_patternColor = Color.FromArgb(rd.ReadInt32())
			_pattern = rd.ReadByte()
		End Sub

		Public Sub Write(wt As System.IO.BinaryWriter) Implements IReadWrite.Write
			wt.Write(_color.ToArgb())
			wt.Write(_patternColor.ToArgb())
			wt.Write(CByte(_pattern))
		End Sub

		''' <summary>
		''' Defaults to a white background with a white pattern colour and pattern None, which
		''' GetBrush draws as solid white.
		''' </summary>
		Public Sub New()
			_color = Color.White
			_patternColor = _color
		End Sub

		Public Sub New(color As Color, patternColor As Color, pattern As PatternStyle)
			' Validate parameters.
			If (color.IsEmpty) Then
				Throw New ArgumentOutOfRangeException("Interior color cannot be empty.")
			End If
			' A pattern colour is required only when a hatch is drawn; None and Solid use the fill
			' colour alone.
			Select Case pattern
				Case PatternStyle.None, PatternStyle.Solid
					''may be empty
					Exit Select
				Case Else
					If (patternColor.IsEmpty) Then
						Throw New ArgumentOutOfRangeException("Interior pattern color cannot be empty if pattern style has a value other than None.")
					End If
					Exit Select
			End Select
			_color = color
			_patternColor = patternColor
			_pattern = pattern
		End Sub

		''' <summary>
		''' Builds an instance from raw ARGB values and a pattern byte as stored by Write, without
		''' the validation done by the other constructor.
		''' </summary>
		Public Sub New(lColor As Integer, lPatternColor As Integer, bPattern As Byte)
			_color = Color.FromArgb(lColor)
			_patternColor = Color.FromArgb(lPatternColor)
			_pattern = bPattern
		End Sub

		Public Sub CopyFrom(oInterior As Interior)

			' A null source is ignored, which leaves this instance unchanged.
			If (oInterior Is Nothing) Then
				Return
			End If
			With oInterior
				_color = .Color
				_patternColor = .PatternColor
				_pattern = .Pattern
			End With
		End Sub

		Public Shared Sub Clone(oSourInterior As Interior, ByRef oDestInterior As Interior)
			If (oSourInterior Is Nothing) Then
				oDestInterior = Nothing
				Return
			End If
			If (oDestInterior Is Nothing) Then
				oDestInterior = New Interior()
			End If
			oDestInterior.CopyFrom(oSourInterior)
		End Sub

		Public Property Pattern() As PatternStyle
			Get
				Return _pattern
			End Get
			Set(value As PatternStyle)
				If (_pattern = value) Then
					Return
				End If
				_pattern = value
			End Set
		End Property

		Public Property Color() As Color
			Get
				Return _color
			End Get
			Set(value As Color)
				If (_color.Equals(value)) Then
					Return
				End If
				_color = value
			End Set
		End Property

		Public Property PatternColor() As Color
			Get
				Return _patternColor
			End Get
			Set(value As Color)
				If (_patternColor.Equals(value)) Then
					Return
				End If
				_patternColor = value
			End Set
		End Property

		''' <summary>
		''' Hatch brushes take the pattern colour as foreground and the fill colour as background.
		''' For example, Gray50 with a black pattern on white gives an even mix of black and white
		''' pixels.
		''' </summary>
		Public Function GetBrush() As Brush
			Select Case CInt(_pattern)
				Case PatternStyle.None, PatternStyle.Solid
					Return New SolidBrush(_color)

				Case PatternStyle.Gray75
					Return New HatchBrush(HatchStyle.Percent75, _patternColor, _color)
				Case PatternStyle.Gray50
					Return New HatchBrush(HatchStyle.Percent50, _patternColor, _color)
				Case PatternStyle.Gray25
					Return New HatchBrush(HatchStyle.Percent25, _patternColor, _color)
				' Gray125 and Gray0625 map to the 10 and 5 percent hatches, the closest densities
				' HatchStyle offers.
				Case PatternStyle.Gray125
					Return New HatchBrush(HatchStyle.Percent10, _patternColor, _color)
				Case PatternStyle.Gray0625
					Return New HatchBrush(HatchStyle.Percent05, _patternColor, _color)
				Case PatternStyle.HorzStripe
					Return New HatchBrush(HatchStyle.DarkHorizontal, _patternColor, _color)
				Case PatternStyle.VertStripe
					Return New HatchBrush(HatchStyle.DarkVertical, _patternColor, _color)
				Case PatternStyle.ReverseDiagStripe
					Return New HatchBrush(HatchStyle.DarkDownwardDiagonal, _patternColor, _color)
				Case PatternStyle.DiagStripe
					Return New HatchBrush(HatchStyle.DarkUpwardDiagonal, _patternColor, _color)
				' DiagCross is drawn as a small checkerboard and ThickDiagCross as a trellis,
				' while the diagonal cross hatch is used for ThinDiagCross.
				Case PatternStyle.DiagCross
					Return New HatchBrush(HatchStyle.SmallCheckerBoard, _patternColor, _color)
				Case PatternStyle.ThickDiagCross
					Return New HatchBrush(HatchStyle.Trellis, _patternColor, _color)
				Case PatternStyle.ThinHorzStripe
					Return New HatchBrush(HatchStyle.LightHorizontal, _patternColor, _color)
				Case PatternStyle.ThinVertStripe
					Return New HatchBrush(HatchStyle.LightVertical, _patternColor, _color)
				Case PatternStyle.ThinReverseDiagStripe
					Return New HatchBrush(HatchStyle.LightDownwardDiagonal, _patternColor, _color)
				Case PatternStyle.ThinDiagStripe
					Return New HatchBrush(HatchStyle.LightUpwardDiagonal, _patternColor,
										  _color)
				Case PatternStyle.ThinHorzCross
					Return New HatchBrush(HatchStyle.SmallGrid, _patternColor, _color)
				Case PatternStyle.ThinDiagCross
					Return New HatchBrush(HatchStyle.DiagonalCross, _patternColor,
										  _color)
			End Select
			' Any pattern value outside the enum, which the byte-based Read and constructor can
			' store, falls through to a solid fill of the background colour.
			Return New SolidBrush(_color)
		End Function
	End Class
End Namespace
