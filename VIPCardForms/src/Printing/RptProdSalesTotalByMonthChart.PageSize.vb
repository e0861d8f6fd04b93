Imports System.Drawing
Imports lbDrawEngine.dorteVel.Shapes

Namespace Printing
	Partial Public Class RptProdSalesTotalByMonthChart

		''' <summary>The view the charts are laid out on: the report's active page.</summary>
		Private ReadOnly Property vp() As RptProdSalesTotalByMonthChart
			Get
				Return Me
			End Get
		End Property

		''' <summary>
		''' Grows the active page (custom paper in its own unit) so that it holds a chart placed at
		''' oLocation with oSize; the charts are stacked downwards, one per product (and shop).
		''' </summary>
		Private Sub AdjustCurPageSize(ByVal oLocation As Point, ByVal oSize As Size)
			Dim oPage As RptPage = ActivePage()
			Dim oPaper As lbcPaper = CType(oPage.Paper, lbcPaper)
			Dim w As Single = Math.Max(oPaper.Width, oLocation.X + oSize.Width)
			Dim h As Single = Math.Max(oPaper.Height, oLocation.Y + oSize.Height)
			If w > oPaper.Width OrElse h > oPaper.Height Then
				oPaper.SetPaper(lbePaperType.ptCustom, oPaper.PageUnit, New SizeF(w, h), oPaper.Orientation)
				oPage.UpdateSizeFromPaper()
			End If
		End Sub
	End Class
End Namespace
