Option Strict On
Option Explicit On

Imports NetPreview.lbnReport.Graph
Imports System.IO

Namespace lbnReport.Shapes
	''' <summary>
	''' Text painted as a path inside the root rectangle; FullFit is passed through to PaintTextPath
	''' and is stored with the shape.
	''' </summary>
	Public Class TTextPath : Inherits TShapeBase

		Protected m_Text As String = ""
		Public FullFit As Boolean = True

		Public Sub New(ByVal oReportManager As lbcReportManager)
			MyBase.New(oReportManager, C_Shape, C_TextPath)
			Style.Alignment.Vertical = Alignment.VerticalAlignment.Center
			Style.Alignment.Horizontal = Alignment.HorizontalAlignment.Center
		End Sub

		Protected Overrides Sub OnPaint(ByVal dr As ShapeDrawArgs)
			If Len(FormatedText()) > 0 Then
				' Nothing is painted for empty text, so a blank shape of this kind shows nothing
				' at all.
				dr.ExtendedDrawing.PaintTextPath(dr, FormatedText(), OnGetRootRect(), Style, FullFit)
			End If
		End Sub

		Overrides Sub Draw(ByVal dr As ShapeDrawArgs)
			' Only OnPaint runs here and MyBase.Draw is not called.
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
			MyBase.Read(rd)
			' FullFit is read as a Boolean before the text, mirroring the order in Write.
			FullFit = rd.ReadBoolean()
			m_Text = rd.ReadString()
		End Sub

		Public Overrides Sub Write(ByVal wt As BinaryWriter)
			MyBase.Write(wt)
			wt.Write(FullFit)
			wt.Write(m_Text)
		End Sub
	End Class
End Namespace
