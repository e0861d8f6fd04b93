' Implements a note shape: a text box with a light yellow background whose outline has its
' top-right corner folded in. Only the border drawing is replaced; text and the rest of the
' behavior come from the text box base.
Imports System
Imports System.Drawing

Imports lbDrawEngine
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.elriRel.Border
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus

Namespace lbDrawEngine.dorteVel.Shapes

	Public Class RptNote
		Inherits RptTextBox


		Public Overrides Function GetIconKey() As String
			Return "NoteIcon"
		End Function

		Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
			MyBase.New(oRoot, bAllocID)
			Call oRoot.BeginUpdate()
			Me.Style.Interior.Color = System.Drawing.Color.LightYellow
			Me.Name = "Note"
			Call oRoot.EndUpdate(False)
		End Sub

		''' <summary>
		''' Draws every edge with the left border's style. With a rect at (0,0) of size 100x50,
		''' pt1=(90,0), pt2=(100,10) and pt3=(90,10); the fold is the triangle pt1-pt2 plus the two
		''' lines into pt3. The right edge starts at pt2, below the cut corner.
		''' </summary>
		Public Overrides Sub DrawBorders(ByVal e As ReportDrawArgs)
			Dim rect As Rectangle
			Dim pt1 As Point
			Dim pt2 As Point
			Dim pt3 As Point
			Dim sizeArrow As Integer
			Dim cx As Border
			Dim oExView As elriRel.IExtendedDrawing

			rect = e.DrawingRect
			sizeArrow = 10
			pt1 = New Point(rect.Right - sizeArrow, rect.Top)
			pt2 = New Point(rect.Right, rect.Top + sizeArrow)
			pt3 = New Point(rect.Right - sizeArrow, rect.Top + sizeArrow)

			cx = Me.Style.LeftBorder
			oExView = e.ExtendedDrawing

			Call oExView.DrawLine(e, rect.Location, pt1, cx)
			Call oExView.DrawLine(e, pt1, pt2, cx)
			Call oExView.DrawLine(e, pt1, pt3, cx)
			Call oExView.DrawLine(e, pt2, pt3, cx)

			Call oExView.DrawLine(e, pt2, New Point(rect.Right, rect.Bottom), cx)
			Call oExView.DrawLine(e, New Point(rect.Left, rect.Bottom), New Point(rect.Right, rect.Bottom), cx)
			Call oExView.DrawLine(e, New Point(rect.Left, rect.Top), New Point(rect.Left, rect.Bottom), cx)

			oExView = Nothing
		End Sub

	End Class

End Namespace
