Option Strict On
Option Explicit On

Imports NetPreview.lbnReport.Graph
Imports System.IO

Namespace lbnReport.Shapes

	''' <summary>
	''' A named field whose text is drawn as plain top-left text on screen or print, but which is
	''' added as a form field when the output goes to PDF.
	''' </summary>
	Public Class TFormField : Inherits TShapeBase

		Protected m_Text As String = ""

		Public Sub New(ByVal oReportManager As lbcReportManager, ByVal sName As String)
			MyBase.New(oReportManager, C_Shape, C_FormField)
			Name = sName
			Style.Alignment.Vertical = NetPreview.lbnReport.Alignment.VerticalAlignment.Top
			Style.Alignment.Horizontal = NetPreview.lbnReport.Alignment.HorizontalAlignment.Left
		End Sub

		Protected Overrides Sub OnPaint(ByVal dr As ShapeDrawArgs)
			' Empty text draws nothing, and no word-wrap characters are passed.
			If Len(FormatedText()) > 0 Then
				dr.ExtendedDrawing.DrawCellText(dr, FormatedText(), OnGetRootRect(), Style, "")
			End If
		End Sub

		Overrides Sub Draw(ByVal dr As ShapeDrawArgs)
			' For PDF output the shape hands itself to AddFormField and returns, so neither the
			' base Draw nor this OnPaint runs in that case.
			If dr.IsToPDF() Then
				dr.ExtendedDrawing.AddFormField(dr, Me)
				Exit Sub
			End If
			MyBase.Draw(dr)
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
			' The text is read after the base fields, the same order Write uses.
			MyBase.Read(rd)
			m_Text = rd.ReadString()
		End Sub

		Public Overrides Sub Write(ByVal wt As BinaryWriter)
			MyBase.Write(wt)
			wt.Write(m_Text)
		End Sub

	End Class
End Namespace
