Option Strict On
Option Explicit On

Imports NetPreview.lbnReport.Graph
Imports System.IO

Namespace lbnReport.Shapes
	''' <summary>
	''' A rectangle with rounded corners of radius m_Radius, which defaults to 2, that can carry
	''' centered text.
	''' </summary>
	Public Class TRoundRectangle : Inherits TShapeBase

		Protected m_Text As String = ""
		Protected m_Radius As Single = 2

		Public WordWrapChars As String = ""

		Public Sub New(ByVal oReportManager As lbcReportManager)
			MyBase.New(oReportManager, C_Shape, C_RoundRectangle)	'C_RoundRectangle = 4
			Style.Alignment.Vertical = Alignment.VerticalAlignment.Center
			Style.Alignment.Horizontal = Alignment.HorizontalAlignment.Center
		End Sub

		''' <summary>
		''' The value goes to the drawing calls unchanged, and no range is enforced here.
		''' </summary>
		Public Property Radius() As Single
			Get
				Return m_Radius
			End Get
			Set(ByVal Value As Single)
				m_Radius = Value
			End Set
		End Property

		Protected Overrides Sub OnFillBackgroup(ByVal dr As ShapeDrawArgs)
			' The fill takes the radius as an Integer, so CInt rounds it (2.5 becomes 2 and 3.5
			' becomes 4), while the outline gets the exact Single; with a fractional radius the
			' fill corners and outline corners can differ.
			dr.ExtendedDrawing.FillRoundedRectangle(dr, OnGetRootRect(), CInt(m_Radius), Style)
		End Sub

		Protected Overrides Sub OnPaintOutline(ByVal dr As ShapeDrawArgs)
			dr.ExtendedDrawing.DrawRoundedRectangle(dr, OnGetRootRect(), m_Radius, Style)
		End Sub

		Protected Overrides Sub OnPaint(ByVal dr As ShapeDrawArgs)
			If Len(FormatedText()) > 0 Then
				' Text is skipped when empty and is otherwise wrapped using WordWrapChars.
				dr.ExtendedDrawing.DrawCellText(dr, FormatedText(), OnGetRootRect(), Style, WordWrapChars)
			End If
		End Sub

		Public Property Text() As String
			Get
				Return m_Text
			End Get
			Set(ByVal Value As String)
				m_Text = Value
			End Set
		End Property

		Public Function FormatedText() As String
			Return m_Text
		End Function

		Public Overrides Sub Read(ByVal rd As BinaryReader)
			MyBase.Read(rd)
			' The stored order is radius, then WordWrapChars, then the text, all after the base
			' fields, and Write must follow the same order.
			m_Radius = rd.ReadSingle()
			WordWrapChars = rd.ReadString()
			m_Text = rd.ReadString()
		End Sub

		Public Overrides Sub Write(ByVal wt As BinaryWriter)
			MyBase.Write(wt)
			wt.Write(m_Radius)
			wt.Write(WordWrapChars)
			wt.Write(m_Text)
		End Sub
	End Class
End Namespace
