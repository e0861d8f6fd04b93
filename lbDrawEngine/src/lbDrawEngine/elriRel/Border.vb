Imports lbDrawEngine.Enums
Namespace lbDrawEngine.elriRel
	''' <summary>
	''' One border line: color, dash style and weight. It is saved as 6 bytes (style 1, ARGB 4,
	''' weight 1).
	''' </summary>
	Public Class Border
		Implements IReadWrite

		Public Enum LineStyle As Byte
			None = 0
			Continuous = 1
			Dash = 2
			Dot = 3
			DashDot = 4
			DashDotDot = 5
			SlantDashDot = 6
			[Double] = 7
			Solid = Continuous
		End Enum

		Public Enum LineWeight As Byte
			None = 0
			Hairline = 1
			Thin = 2
			Medium = 3
			Thick = 4
			One = Hairline
		End Enum

		Private _style As LineStyle = LineStyle.Continuous
		Private _color As Color = Color.Black
		Private _weight As LineWeight = LineWeight.Hairline

		Public Sub SetValues(tColor As Color, eStyle As LineStyle, eWeight As LineWeight)
			_color = tColor
			_style = eStyle
			_weight = eWeight
		End Sub

		''' <summary>
		''' The order must match Write: style, color, weight.
		''' </summary>
		Public Sub Read(rd As System.IO.BinaryReader) Implements IReadWrite.Read
			_style = rd.ReadByte()
			_color = Color.FromArgb(rd.ReadInt32())
			_weight = rd.ReadByte()
		End Sub

		Public Sub Write(wt As System.IO.BinaryWriter) Implements IReadWrite.Write
			wt.Write(CByte(_style))
			wt.Write(_color.ToArgb())
			wt.Write(CByte(_weight))
		End Sub

		Public Sub New()
		End Sub

		Public Sub New(tColor As Color, eStyle As LineStyle, eWeight As LineWeight)
			If (tColor.IsEmpty) Then
				Throw New ArgumentOutOfRangeException("Border color cannot be empty.")
			End If
			_style = eStyle
			_color = tColor
			_weight = eWeight
		End Sub

		Public Sub New(oBorder As Border)
			If (oBorder Is Nothing) Then
				Return
			End If
			_style = oBorder.Style
			_color = oBorder.Color
			_weight = oBorder.Weight
		End Sub

		Public Sub CopyFrom(oBorder As Border)
			With oBorder
				_style = .Style
				_color = .Color
				_weight = .Weight
			End With
		End Sub

		Public Shared Sub Clone(oSourBorder As Border, ByRef oDestBorder As Border)
			If (oSourBorder Is Nothing) Then
				oDestBorder = Nothing
				Return
			End If
			If (oDestBorder Is Nothing) Then
				oDestBorder = New Border()
			End If
			oDestBorder.CopyFrom(oSourBorder)
		End Sub

		Public Property Style() As LineStyle
			Get
				Return _style
			End Get
			Set(value As LineStyle)
				If (_style = value) Then
					Return
				End If
				_style = value
			End Set
		End Property
		Public Property Weight() As LineWeight
			Get
				Return _weight
			End Get
			Set(value As LineWeight)
				If (_weight = value) Then
					Return
				End If
				_weight = value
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

		Public Function GetPen() As Pen
			' The pen width is the numeric weight: Hairline 1, Thin 2, Medium 3, Thick 4.
			Dim pn As New Pen(_color, CSng(CByte(_weight)))
			'Dash style
			Select Case _style
				Case LineStyle.Continuous
					pn.DashStyle = Drawing2D.DashStyle.Solid
					Exit Select
				Case LineStyle.Dash
					pn.DashStyle = Drawing2D.DashStyle.Dash
					Exit Select
				Case LineStyle.DashDot
					pn.DashStyle = Drawing2D.DashStyle.DashDot
					Exit Select
				Case LineStyle.DashDotDot
					pn.DashStyle = Drawing2D.DashStyle.DashDotDot
					Exit Select
				Case LineStyle.Dot
					pn.DashStyle = Drawing2D.DashStyle.Dot
					Exit Select
				' Double and SlantDashDot have no dash style here and draw solid. None matches no
				' case and keeps the pen's default solid style.
				Case LineStyle.Double
					pn.DashStyle = Drawing2D.DashStyle.Solid
					Exit Select
				Case LineStyle.SlantDashDot
					pn.DashStyle = Drawing2D.DashStyle.Solid
					Exit Select
			End Select
			Return pn
		End Function

		Public Sub FromPen(oPen As Pen)
			Dim eStyle As LineStyle
			' The mapping back is lossy: Custom and any other style become Continuous, and Double
			' or SlantDashDot never result.
			Select Case oPen.DashStyle
				Case Drawing2D.DashStyle.Solid
					eStyle = LineStyle.Continuous
					Exit Select
				Case Drawing2D.DashStyle.Dash
					eStyle = LineStyle.Dash
					Exit Select
				Case Drawing2D.DashStyle.DashDot
					eStyle = LineStyle.DashDot
					Exit Select
				Case Drawing2D.DashStyle.DashDotDot
					eStyle = LineStyle.DashDotDot
					Exit Select
				Case Drawing2D.DashStyle.Dot
					eStyle = LineStyle.Dot
					Exit Select
				Case Drawing2D.DashStyle.Custom
					eStyle = LineStyle.Continuous
					Exit Select
				Case Else
					eStyle = LineStyle.Continuous
					Exit Select
			End Select
			' CByte rounds the width half to even (2.5 becomes 2, 1.6 becomes 2). Widths above 255
			' throw, and results above 4 are kept though no LineWeight member matches.
			SetValues(oPen.Color, eStyle, CType(CByte(oPen.Width), LineWeight))
		End Sub

		''' <summary>
		''' Weight None marks a border that should not be drawn.
		''' </summary>
		Public Function IsValid() As Boolean
			Return _weight <> LineWeight.None
		End Function

	End Class


	''' <summary>
	''' Four borders in the fixed order left, top, right, bottom. Nothing entries are skipped by
	''' every member.
	''' </summary>
	Public Class Borders
		Private m_arrBorder() As Border

		Public Sub New(oLeftBorder As Border, oTopBorder As Border, oRightBorder As Border, oBottomBorder As Border)
			ReDim m_arrBorder(3)
			m_arrBorder(0) = oLeftBorder
			m_arrBorder(1) = oTopBorder
			m_arrBorder(2) = oRightBorder
			m_arrBorder(3) = oBottomBorder
		End Sub

		Public Sub SetValues(tColor As Color, eStyle As Border.LineStyle, eWeight As Border.LineWeight)
			Dim nLast As Integer = m_arrBorder.GetUpperBound(0)
			Dim po As Border
			For i As Integer = 0 To nLast
				po = m_arrBorder(i)
				If (Not (po Is Nothing)) Then
					po.SetValues(tColor, eStyle, eWeight)
				End If
			Next

		End Sub

		''' <summary>
		''' Reads from the first non-Nothing border and falls back to Continuous if all are Nothing.
		''' Setting applies to every non-Nothing border.
		''' </summary>
		Public Property Style() As Border.LineStyle
			Get
				Dim nLast As Integer = m_arrBorder.GetUpperBound(0)
				For i As Integer = 0 To nLast
					If (Not (m_arrBorder(i) Is Nothing)) Then
						Return m_arrBorder(i).Style
					End If
				Next
				Return Border.LineStyle.Continuous
			End Get
			Set(value As Border.LineStyle)
				Dim nLast As Integer = m_arrBorder.GetUpperBound(0)
				For i As Integer = 0 To nLast
					If (Not (m_arrBorder(i) Is Nothing)) Then
						m_arrBorder(i).Style = value
					End If
				Next
			End Set
		End Property

		Public Property Weight() As Border.LineWeight
			Get
				Dim nLast As Integer = m_arrBorder.GetUpperBound(0)
				For i As Integer = 0 To nLast
					If (Not (m_arrBorder(i) Is Nothing)) Then
						Return m_arrBorder(i).Weight
					End If
				Next
				Return Border.LineWeight.Hairline
			End Get
			Set(value As Border.LineWeight)
				Dim nLast As Integer = m_arrBorder.GetUpperBound(0)
				For i As Integer = 0 To nLast
					If (Not (m_arrBorder(i) Is Nothing)) Then
						m_arrBorder(i).Weight = value
					End If
				Next
			End Set
		End Property

		Public Property Color() As Color
			Get
				Dim nLast As Integer = m_arrBorder.GetUpperBound(0)
				For i As Integer = 0 To nLast
					If (Not (m_arrBorder(i) Is Nothing)) Then
						Return m_arrBorder(i).Color
					End If
				Next
				Return Color.Black
			End Get
			Set(value As Color)
				Dim nLast As Integer = m_arrBorder.GetUpperBound(0)
				For i As Integer = 0 To nLast
					If (Not (m_arrBorder(i) Is Nothing)) Then
						m_arrBorder(i).Color = value
					End If
				Next
			End Set
		End Property
	End Class
End Namespace
