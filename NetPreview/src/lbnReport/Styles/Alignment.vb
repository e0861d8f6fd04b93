Namespace lbnReport
	''' <summary>
	''' Text alignment, indent and wrapping of a cell, saved and loaded through IReadWrite.
	''' </summary>
	Public Class Alignment
		Implements IReadWrite

		Public Enum VerticalAlignment As Byte
			Automatic
			Top
			Bottom
			Center
			Justify
			Distributed
			JustifyDistributed
		End Enum

		''' <summary>
		''' Same values as Enums.HorizontalAlignment; Justified is another name of Justify.
		''' </summary>
		Public Enum HorizontalAlignment As Byte
			Automatic
			Left
			Center
			Right
			Fill
			Justify
			CenterAcrossSelection
			Distributed
			JustifyDistributed
			Justified = Justify
		End Enum

		Private _vertical As VerticalAlignment
		Private _horizontal As HorizontalAlignment
		Private _indent As Byte
		Private _wrapText As Boolean


		Public Sub New()

		End Sub

		''' <summary>
		''' A Nothing source leaves the default values.
		''' </summary>
		Public Sub New(oAlignment As Alignment)
			If (oAlignment Is Nothing) Then
				Return
			End If
			With oAlignment
				_horizontal = .Horizontal
				_vertical = .Vertical
				_indent = .Indent
				_wrapText = .WrapText
			End With
		End Sub

		''' <summary>
		''' Throws on Nothing, unlike the copy constructor.
		''' </summary>
		Public Sub CopyFrom(oAlignment As Alignment)
			With oAlignment
				_horizontal = .Horizontal
				_vertical = .Vertical
				_indent = .Indent
				_wrapText = .WrapText
			End With
		End Sub

		''' <summary>
		''' A Nothing source sets the destination to Nothing. An existing destination is updated in
		''' place, so other references to it see the change.
		''' </summary>
		Public Shared Sub Clone(oSourAlignment As Alignment, ByRef oDestAlignment As Alignment)
			If (oSourAlignment Is Nothing) Then
				oDestAlignment = Nothing
				Return
			End If
			If (oDestAlignment Is Nothing) Then
				oDestAlignment = New Alignment()
			End If
			oDestAlignment.CopyFrom(oSourAlignment)
		End Sub

		Public Sub New(horizontal As HorizontalAlignment, vertical As VerticalAlignment, indent As Integer, wrapText As Boolean)
			' Indent is stored as a Byte. Negative values are rejected here, and values above 255
			' make CByte throw OverflowException.
			If (indent < 0) Then
				Throw New ArgumentOutOfRangeException("Indent value must be greater than or equal to zero.")
			End If
			_horizontal = horizontal
			_vertical = vertical
			_indent = CByte(indent)
			_wrapText = wrapText
		End Sub

		Public Property Horizontal() As HorizontalAlignment
			Get
				Return _horizontal
			End Get
			Set(value As HorizontalAlignment)
				If (_horizontal = value) Then
					Return
				End If
				_horizontal = value
			End Set
		End Property

		Public Property Vertical() As VerticalAlignment
			Get
				Return _vertical
			End Get
			Set(value As VerticalAlignment)
				If (_vertical = value) Then
					Return
				End If
				_vertical = value
			End Set
		End Property

		Public Property Indent() As Byte
			Get
				Return _indent
			End Get
			Set(value As Byte)
				If (_indent = value) Then
					Return
				End If
				_indent = value
			End Set
		End Property

		Public Property WrapText() As Boolean
			Get
				Return _wrapText
			End Get
			Set(value As Boolean)
				If (_wrapText = value) Then
					Return
				End If
				_wrapText = value
			End Set
		End Property

		''' <summary>
		''' The order must match Write: vertical, horizontal, indent, wrap, four bytes in all.
		''' </summary>
		Public Sub Read(rd As System.IO.BinaryReader) Implements IReadWrite.Read
			_vertical = rd.ReadByte()
			_horizontal = rd.ReadByte()
			_indent = rd.ReadByte()
			_wrapText = rd.ReadBoolean()
		End Sub

		Public Sub Write(wt As System.IO.BinaryWriter) Implements IReadWrite.Write
			wt.Write(CByte(_vertical))
			wt.Write(CByte(_horizontal))
			wt.Write(_indent)
			wt.Write(_wrapText)
		End Sub
	End Class

End Namespace
