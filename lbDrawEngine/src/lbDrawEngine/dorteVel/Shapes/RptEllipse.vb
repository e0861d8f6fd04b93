' Ellipse shape that reuses the rectangle shape's bounds. It paints an ellipse with optional text
' instead of a background and borders. It answers connector touch points on the ellipse rather
' than on the box.
Option Explicit

Imports System.ComponentModel

Imports System

Imports System.Drawing
Imports lbDrawEngine.elriRel
Imports System.Drawing.Drawing2D

Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Maths

Namespace lbDrawEngine.dorteVel.Shapes

Public Class RptEllipse
    Inherits RptRectangle

    Public Overrides Function GetIconKey() As String
        Return "EllipseIcon"
    End Function

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        oRoot.BeginUpdate()
        Me.ReadOnly = True
        Me.Style.Alignment.Horizontal = Enums.HorizontalAlignment.Center
        Me.Style.Alignment.Vertical = Enums.VerticalAlignment.Center
        Me.name = "Ellipse"
        oRoot.EndUpdate(False)
    End Sub

    Public Overrides Sub OnPaintBackgroud(ByVal sender As Object, ByVal e As ReportDrawArgs)
        '不画背景
    End Sub


    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)

        ' Text is drawn only when non-empty; Len gives 0 for Nothing as well as for an empty
        ' string, so both skip the text.
        With e.ExtendedDrawing
            .PaintEllipse(e, e.DrawingRect, Me.Style)
            If Len(Me.Text) > 0 Then
                .DrawCellText(e, Me.Text, e.DrawingRect, Me.Style, "")
            End If
        End With
    End Sub

    Public Overrides Sub DrawBorders(ByVal e As ReportDrawArgs)
        '  不画边框
    End Sub

    Public Overrides Function GetTouchPoint(ByVal eConnArgs As RptTouchPointArgs) As Point
        Dim tEll As MathEllipse
        ' The ellipse is built from the shape's own Left, Top, Right and Bottom, so it is
        ' inscribed in the bounding box; the result is where the connection line crosses that
        ' ellipse.
        tEll = New MathEllipse(Me.Left, Me.Top, Me.Right, Me.Bottom)
        GetTouchPoint = MathEllipse.globalCrossPoint(tEll, eConnArgs.ConnLine)

    End Function

End Class
End Namespace
