' Draws a use-case shape as a header box holding the name and optional text, with a dashed
' vertical line from the header down to the shape's bottom. Paint runs the sequence:
' AdjustClientRect sizes the header and stretches the shape down its parent, then the clip is
' computed, and background, text and borders are drawn before the clip is restored. Hit testing,
' selection marks and the editor work on the header; below it only the center line counts.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.lbnUtilities

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptUseCase : Inherits RptTextBox
    Public Overrides Function GetIconKey() As String
        Return "UseCaseIcon"
    End Function

    Public Sub New(oRoot As IRoot, bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        oRoot.BeginUpdate()
        Me.Style.Interior.Color = Color.LightYellow
        Me.Style.Alignment.Horizontal = HorizontalAlignment.Center
        Me.Name = "UseCase" : Me.ReadOnly = True
        oRoot.EndUpdate(False)
    End Sub

    Public Overrides Sub DrawBorders(e As ReportDrawArgs)
        Dim oStyle As Style = Me.Style,
            rc0 As Rectangle = Me.GetScreenRect(e), xm = 10,
            x1 As Integer, p1 As Point, p2 As Point,
            xD As IExtendedDrawing = e.ExtendedDrawing,
            oBorder As Border, rcHead As Rectangle

        ' The dashed pen is built from the left border's settings. The header outline uses the
        ' style's borders, and the line runs at the horizontal center.
        oBorder = New Border(oStyle.LeftBorder)
        oBorder.Style = Border.LineStyle.Dash
        rcHead = Me.GetHeadScreenRect(e)
        rcHead.Width = rc0.Width - 1
        x1 = rc0.Left + rc0.Width / 2
        xD.DrawBorders(e, rcHead, oStyle)

        p1 = New Point(x1, rcHead.Bottom) : p2 = New Point(x1, rc0.Bottom)
        xD.DrawLine(e, p1, p2, oBorder)
        xD = Nothing
    End Sub

    ''' <summary>
    ''' Limiting the mark rect to the header height keeps selection marks and the inline editor on
    ''' the header box.
    ''' </summary>
    Protected Overrides Function GetMarkClientRect() As Rectangle
        Dim rc0 = GetClientRect
        rc0.Height = Me.m_HeadHeight
        Return rc0
    End Function

    Public Overrides Function GetEditorRect() As Rectangle
        Dim rc0 = Me.ParentContainer.RectToScreen(Me.GetMarkClientRect)
        rc0.Inflate(-3, -3) : Return rc0
    End Function

    ''' <summary>
    ''' Extends the shape down to the bottom of the parent's clip, then intersects with that clip. A
    ''' top of 100 and a parent clip bottom of 500 give a height of 400.
    ''' </summary>
    Public Overrides Function GetScreenClipRect(e As ReportDrawArgs) As Rectangle
        Dim rc0 = MyBase.GetScreenRect(e), rc1 = Me.ParentContainer.GetScreenClipRect(e)
        Dim h = rc1.Bottom - rc0.Top
        rc0.Height = h
        Return Rectangle.Intersect(rc0, rc1)
    End Function

    Public Overrides Sub OnPaint(sender As Object, e As lbDrawEngine.elriRel.ReportDrawArgs)
        Dim rc0 As Rectangle = Me.GetHeadScreenRect(e), fh As Integer


        ' The header is split into two halves, with the name in the upper one and the text shifted
        ' down by fh - 1. With the default 36-pixel head, the text band starts 17 pixels down.
        fh = rc0.Height / 2
        rc0.Height = fh : e.ExtendedDrawing.DrawCellText(e, Me.Name, rc0, Me.Style, "")
        If Len(Me.Text) > 0 Then
            rc0.Y += fh - 1 : e.ExtendedDrawing.DrawCellText(e, Me.Text, rc0, Me.Style, "")
        End If
    End Sub

    Private m_HeadHeight As Integer = 36
    Private Function GetHeadScreenRect(e As ReportDrawArgs) As Rectangle
        Dim rc0 = Me.ParentContainer.RectToScreen(Me.GetMarkClientRect)
        ' On screen the rect is also converted through the root; other targets keep the rect the
        ' parent container returns.
        Return IIf(e.IsDrawingOnScreen, Me.Root.RectToScreen(rc0), rc0)
    End Function


    Private Sub AdjustClientRect(e As ReportDrawArgs)
        If Not Me.HasParent Then Return
        Dim xStyle = Me.Style : xStyle.Font.Zoom = Me.Root.Zoom
        Dim fSz = e.ExtendedGraphics.MeasureString("A", xStyle), sz0 As Integer, h As Integer
        ' m_HeadHeight only grows and never shrinks: it must fit two lines of the zoomed font plus
        ' 2, so a 20-pixel line raises it to 42.
        sz0 = fSz.Height * 2 + 2
        If m_HeadHeight < sz0 Then m_HeadHeight = sz0
        With Me.ParentContainer
            h = .Height
            ' The margin is 20 inside a page and 5 in other containers, so a top of 50 in a
            ' 600-high page gives a height of 530.
            Me.Height = h - Me.Top - IIf(.Type1 = NetRptShapeTypeA.Page, 20, 5)
        End With
    End Sub

    Public Overrides Sub OnPaintBackgroud(sender As Object, e As ReportDrawArgs)
        Dim rc0 = Me.GetHeadScreenRect(e)
        e.ExtendedDrawing.FillRectangle(e, rc0, Me.Style)
        e.DrawingRect = rc0
    End Sub
    Public Overrides Sub Paint(sender As Object, e As ReportDrawArgs)
        If Not Me.Visible Then Return
        If Not Me.HasParent Then Return
        Dim IsRendered As Boolean = False, rgn As Region = Nothing, rc0 As Rectangle, rc1 As Rectangle
        Try
            AdjustClientRect(e)
            rc0 = Me.GetScreenClipRect(e)

            ' On screen the clip is also limited to the root's clip for the drawing target; an
            ' empty result skips all drawing.
            If e.IsDrawingOnScreen Then
                rc1 = Me.Root.GetClipRect(e.DrawingTarget)
                rc0 = Rectangle.Intersect(rc1, rc0)
            End If

            If Not rc0.IsEmpty Then
                e.DrawingRect = Me.GetScreenRect(e)
                rgn = e.ExtendedDrawing.SetClip(e, rc0)
                IsRendered = True

                Me.OnPaintBackgroud(sender, e)
                Me.OnPaint(sender, e)
                Me.DrawBorders(e)
            End If
        Catch ex As Exception

        Finally
            ' The Finally block restores the clip only when SetClip ran, even after an exception,
            ' and draws selection marks only for screen output.
            If IsRendered Then
                e.ExtendedDrawing.RestoreClip(e, rgn)
                If e.DrawingTarget = elriRel.lbeDrawingTarget.ToScreen Then
                    Me.PaintSelectedMarks(e)
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Inside the rect, the header area always hits, but below it only points within 10 pixels of
    ''' the center line do, such as x 41 to 59 for a shape from 0 to 100 wide. Outside the rect,
    ''' only a selected shape's marks can hit.
    ''' </summary>
    Public Overrides Function ContainsPoint(ClientPt As Point) As Boolean
        Dim rc0 As Rectangle = Me.GetClientRect
        If Me.RectContains(rc0, ClientPt) Then
            If ClientPt.Y > rc0.Top + Me.m_HeadHeight Then
                Dim xLine = Maths.MathLine.DefaultLine, xc As Integer
                xc = rc0.Left + rc0.Width / 2
                xLine.SetValues(xc, rc0.Top + Me.m_HeadHeight, xc, rc0.Bottom)
                If ClientPt.Y >= xLine.Y1 AndAlso ClientPt.Y <= xLine.Y2 Then
                    If Math.Abs(ClientPt.X - xLine.X1) < 10 Then
                        Return True
                    End If
                End If
                Return False
            Else
                Return True
            End If
        Else
            If Not Me.Selected Then Return False
            Return MyBase.SelectedMarksContainsPt(ClientPt)
        End If
    End Function

    ''' <summary>
    ''' X is always the shape's center. Y comes from the touch dot's offset when this shape is the
    ''' connector's start or end, and otherwise from the connector line: Y2 when IsStartOrEnd is
    ''' set, Y1 when not.
    ''' </summary>
    Public Overrides Function GetTouchPoint(eConnArgs As RptTouchPointArgs) As Point
        Dim pt As Point
        pt.X = Me.CenterX
        With eConnArgs.Connector
            If .ConnectorType = NetRptConnectorType.IsMessage Then
                If Me Is .StartTouchDot.ConnShape Then
                    pt.Y = .StartTouchDot.OffsetY + Me.Top
                ElseIf Me Is .EndTouchDot.ConnShape Then
                    pt.Y = .EndTouchDot.OffsetY + Me.Top
                Else
                    If eConnArgs.IsStartOrEnd Then
                        pt.Y = eConnArgs.ConnLine.Y2
                    Else
                        pt.Y = eConnArgs.ConnLine.Y1
                    End If
                End If

            Else
                If Me Is .StartTouchDot.ConnShape Then
                    pt.Y = .StartTouchDot.OffsetY + Me.Top
                ElseIf Me Is .EndTouchDot.ConnShape Then
                    pt.Y = .EndTouchDot.OffsetY + Me.Top
                Else
                    If eConnArgs.IsStartOrEnd Then
                        pt.Y = eConnArgs.ConnLine.Y2
                    Else
                        pt.Y = eConnArgs.ConnLine.Y1
                    End If
                End If
            End If
        End With

        Return pt
    End Function
End Class
End Namespace
