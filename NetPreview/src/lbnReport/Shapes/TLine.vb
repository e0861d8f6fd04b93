Option Strict On
Option Explicit On

Imports NetPreview.lbnReport.Graph


Namespace lbnReport.Shapes

	''' <summary>
	''' A line drawn through the shape's root rectangle, with no background fill and no outline.
	''' </summary>
	Public Class TLine : Inherits TShapeBase

		Public Sub New(ByVal oReportManager As lbcReportManager)
            MyBase.New(oReportManager, C_Shape, C_Line)
			' Only this constructor sets the hairline weight; the container constructor keeps
			' whatever style the base gives it.
			Style.LeftBorder.Weight = NetPreview.lbnReport.Border.LineWeight.Hairline
		End Sub

		Public Sub New(ByVal oParentContainer As TContainer)
            MyBase.New(oParentContainer, C_Shape, C_Line)
		End Sub

		Protected Overrides Sub OnFillBackgroup(ByVal dr As ShapeDrawArgs)
		End Sub

		Protected Overrides Sub OnPaintOutline(ByVal dr As ShapeDrawArgs)
		End Sub

		Protected Overrides Sub OnPaint(ByVal dr As ShapeDrawArgs)
			dr.ExtendedDrawing.DrawLine(dr, OnGetRootRect(), Style)
		End Sub

		''' <summary>
		''' Returns the style's LeftBorder object itself, so any change made through it alters the
		''' style directly.
		''' </summary>
		Public ReadOnly Property Border() As NetPreview.lbnReport.Border
			Get
				Return Style.LeftBorder
			End Get
		End Property
	End Class
End Namespace
