' Implements a straight-line report shape drawn across its drawing rect, with selection marks only
' at the left-top and right-bottom ends. Hit testing accepts points inside the bounds, inside a
' slightly widened box when the line is thin, or on either end mark. Border and background
' painting are no-ops, so only DrawLine produces pixels.
#Region "Imports clauses"
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Imports lbDrawEngine
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.elriRel.Border
Imports lbDrawEngine.lbnUtilities

Imports lbDrawEngine.dorteVel.Shapes.ReportMenus
#End Region

Namespace lbDrawEngine.dorteVel.Shapes
	Public Class RptLine
		Inherits RptShape

		Public Overrides Function GetIconKey() As String
			Return "LineIcon"
		End Function


		''' <summary>
		''' Marks the shape as a line type inside an update block on the root.
		''' </summary>
		Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
			MyBase.New(oRoot, bAllocID)
			Call oRoot.BeginUpdate()
			Me.Name = "Line"
            Me.ReadOnly = True
			Call Me.F_SetShapeType(NetRptShapeType.IsLine)
			Call oRoot.EndUpdate(False)
		End Sub

		Public Overloads Overrides Sub PaintSelectedMarks(ByVal e As elriRel.ReportDrawArgs)
			If Not Me.HasSelectedMarks Then Return
			Call Me.PaintSelectedMark(e, NetRptMarkPostion.LeftTop)
			Call Me.PaintSelectedMark(e, NetRptMarkPostion.RightBottom)
		End Sub

		''' <summary>
		''' Checks the left-top mark before the right-bottom one, so a point inside both marks
		''' reports LeftTop; a point on neither reports None.
		''' </summary>
		Public Overrides Function GetMousePosition(ByVal ClientPt As System.Drawing.Point) As Enums.NetRptMarkPostion
            Dim nPos As NetRptMarkPostion = NetRptMarkPostion.LeftTop
			Dim rectMark As Rectangle

			rectMark = Me.InnerGetSelectedMarkRect(nPos, False)
			If rectMark.Contains(ClientPt) Then
				Return nPos
			End If

            nPos = NetRptMarkPostion.RightBottom

            rectMark = Me.InnerGetSelectedMarkRect(nPos, False)
            If rectMark.Contains(ClientPt) Then
				Return nPos
			End If
            Return NetRptMarkPostion.None
		End Function

        ''' <summary>
        ''' Works in screen coordinates: the client rect is mapped through the parent container, and
        ''' the marks are requested in screen form with True.
        ''' </summary>
        Public Overrides Function ContainsScreenPt(ByVal ScreenPt As System.Drawing.Point) As Boolean
            Dim rectScreen As Rectangle

			rectScreen = Me.ParentContainer.RectToScreen(Me.m_ClientRect)
			If rectScreen.Contains(ScreenPt) Then
				Return True
			End If

			rectScreen = Me.InnerGetSelectedMarkRect(NetRptMarkPostion.RightBottom, True)
			If rectScreen.Contains(ScreenPt) Then
				Return True
			End If

			rectScreen = Me.InnerGetSelectedMarkRect(NetRptMarkPostion.LeftTop, True)
			If rectScreen.Contains(ScreenPt) Then
				Return True
			End If
			Return False
		End Function


		''' <summary>
		''' A horizontal or vertical line has a zero or tiny extent, so the box is widened to stay
		''' clickable. The tolerance is 2 pixels per side when the line is selected and 1 when it is
		''' not; a selected 0-wide line becomes 4 wide, starting 2 pixels to the left.
		''' </summary>
		Public Overrides Function ContainsPoint(ByVal ClientPt As System.Drawing.Point) As Boolean
			Dim rectClient As Rectangle
            Dim rectMark As Rectangle

			rectClient = Me.ValidatedRect(Me.GetClientRect())

			If rectClient.Contains(ClientPt) Then
				Return True
			End If

			If Me.Selected Then
				If rectClient.Width <= 2 Then
					rectClient.Inflate(2, 0)
				End If
				If rectClient.Height <= 2 Then
					rectClient.Inflate(0, 2)
				End If
			Else
				If rectClient.Width <= 1 Then
					rectClient.Inflate(1, 0)
				End If
				If rectClient.Height <= 1 Then
					rectClient.Inflate(0, 1)
				End If
			End If

			If rectClient.Contains(ClientPt) Then
                    Return True
                End If

            rectMark = Me.InnerGetSelectedMarkRect(NetRptMarkPostion.RightBottom, False)
            If rectMark.Contains(ClientPt) Then
                Return True
            End If

            rectMark = Me.InnerGetSelectedMarkRect(NetRptMarkPostion.LeftTop, False)
            If rectMark.Contains(ClientPt) Then
                Return True
            End If
            Return False
        End Function

		Public Overrides Sub DrawBorders(ByVal e As ReportDrawArgs)
			' do nothing here
		End Sub

		''' <summary>
		''' Clips to the parent container so a line lying on its bounding edges is not cut off by
		''' its own thin rect.
		''' </summary>
		Public Overrides Function GetScreenClipRect(ByVal e As ReportDrawArgs) As Rectangle
			If Me.HasParent Then
				Return Me.ParentContainer.GetScreenClipRect(e)
			Else
				Return Me.m_ClientRect
			End If
		End Function

		Public Overrides Sub OnPaintBackgroud(ByVal sender As Object, ByVal e As ReportDrawArgs)
			' do nothing here
		End Sub

		Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As elriRel.ReportDrawArgs)
			If Not Me.HasParent Then Return
			Dim rect As Rectangle
			Dim oExView As elriRel.IExtendedDrawing

			oExView = e.ExtendedDrawing
			rect = e.DrawingRect
			Call oExView.DrawLine(e, rect, Me.Style)
			oExView = Nothing
		End Sub

		''' <summary>
		''' A line may be zero in one dimension but not in both. A 50x0 rect gives a minimum height
		''' of 0 and a minimum width of 1; a 0x0 rect gives 1 for both.
		''' </summary>
		Public Overrides Function GetMinHeight() As Integer
			If Me.GetClientRect.Width > 0 Then
				Return 0
			Else
				Return 1
			End If
		End Function

		Public Overrides Function GetMinWidth() As Integer
			If Me.GetClientRect.Height > 0 Then
				Return 0
			Else
				Return 1
			End If
		End Function

	End Class
End Namespace
