Option Strict On
Option Explicit On

Imports NetPreview.lbnReport.Graph
Imports System.IO

Namespace lbnReport.Shapes
	''' <summary>
	''' An ellipse that can carry centered text inside its bounding rectangle; the text and the
	''' word-wrap characters are the only state stored beyond the base shape.
	''' </summary>
	Public Class TEllipse : Inherits TShapeBase

		Protected m_Text As String = ""
		''' <summary>
		''' Passed unchanged to DrawCellText as its word-wrap argument; it defaults to an empty
		''' string.
		''' </summary>
		Public WordWrapChars As String = ""

		Public Sub New(ByVal oReportManager As lbcReportManager)
			MyBase.New(oReportManager, C_Shape, C_Ellipse)
			Style.Alignment.Vertical = NetPreview.lbnReport.Alignment.VerticalAlignment.Center
			Style.Alignment.Horizontal = NetPreview.lbnReport.Alignment.HorizontalAlignment.Center
		End Sub

		Protected Overrides Sub OnPaint(ByVal dr As NetPreview.lbnReport.Graph.ShapeDrawArgs)
			' The ellipse is painted first so that the text lands on top of it, and the text step
			' is skipped when FormatedText is empty.
			dr.ExtendedDrawing.PaintEllipse(dr, OnGetRootRect(), Style)

			If Len(FormatedText()) > 0 Then
				dr.ExtendedDrawing.DrawCellText(dr, FormatedText(), OnGetRootRect(), Style, WordWrapChars)
			End If
		End Sub

		Overrides Sub Draw(ByVal dr As ShapeDrawArgs)
			' Only OnPaint runs here and MyBase.Draw is never called, so everything visible for
			' this shape comes from OnPaint.
			OnPaint(dr)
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
			' Base fields come first, then WordWrapChars, then the text, and Write uses the same
			' order, so the two must change together.
			MyBase.Read(rd)
			WordWrapChars = rd.ReadString()
			m_Text = rd.ReadString()
		End Sub

		Public Overrides Sub Write(ByVal wt As BinaryWriter)
			MyBase.Write(wt)
			wt.Write(WordWrapChars)
			wt.Write(m_Text)
		End Sub
	End Class
End Namespace
