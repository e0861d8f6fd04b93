Option Strict On
Option Explicit On

Imports NetPreview.lbnReport.Graph
Imports System.IO

Namespace lbnReport.Shapes
	''' <summary>
	''' A plain text shape created with kind C_Text and subtype 0, unlike the other shapes here,
	''' which use C_Shape with a shape subtype.
	''' </summary>
	Public Class TText : Inherits TShapeBase

		Protected m_Text As String = ""

		Public Sub New(ByVal oReportManager As lbcReportManager)
			MyBase.New(oReportManager, C_Text, 0)
			Style.Alignment.Vertical = Alignment.VerticalAlignment.Top
			Style.Alignment.Horizontal = Alignment.HorizontalAlignment.Left
			' The background pattern and all four borders are turned off, so by default only the
			' text shows; they can be set again through Style.
			Style.Interior.Pattern = Interior.PatternStyle.None

			Style.LeftBorder.Style = Border.LineStyle.None
			Style.TopBorder.Style = Border.LineStyle.None
			Style.RightBorder.Style = Border.LineStyle.None
			Style.BottomBorder.Style = Border.LineStyle.None

		End Sub

		Protected Overrides Sub OnPaint(ByVal dr As ShapeDrawArgs)
			' Empty text draws nothing, and no word-wrap characters are passed.
			If Len(FormatedText()) > 0 Then
				dr.ExtendedDrawing.DrawCellText(dr, FormatedText(), OnGetRootRect(), Style, "")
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
			' The text follows the base fields in the stream, matching Write.
			MyBase.Read(rd)
			m_Text = rd.ReadString()
		End Sub

		Public Overrides Sub Write(ByVal wt As BinaryWriter)
			MyBase.Write(wt)
			wt.Write(m_Text)
		End Sub
	End Class

End Namespace
