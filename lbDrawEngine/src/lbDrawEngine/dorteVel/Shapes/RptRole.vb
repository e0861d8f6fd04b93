' Draws a role as a stick figure instead of a box. The background and border overrides are empty,
' so only OnPaint's ellipse head and lines appear, all stroked with the left border set in the
' constructor over a light yellow fill.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.lbnUtilities

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptRole : Inherits RptRectangle
    Public Overrides Function GetIconKey() As String
        Return "RoleIcon"
    End Function

    Public Sub New(oRoot As IRoot, bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        oRoot.BeginUpdate()
        Me.ReadOnly = True
        Me.Style.Alignment.Horizontal = HorizontalAlignment.Center
        Me.Style.Alignment.Vertical = VerticalAlignment.Center
        Me.Name = "Role"
        Me.Style.Interior.SetValues(Color.LightYellow, Interior.PatternStyle.None, Color.LightYellow)
        Me.Style.LeftBorder.SetValues(Color.Black, Border.LineStyle.Continuous, Border.LineWeight.Hairline)
        oRoot.EndUpdate(False)
    End Sub

    Public Overrides Sub OnPaintBackgroud(sender As Object, e As ReportDrawArgs)
    End Sub

    Public Overrides Sub OnPaint(sender As Object, e As ReportDrawArgs)
        Dim xD As IExtendedDrawing = e.ExtendedDrawing,
            ClientStyle As Style = Me.Style,
            rc0 As Rectangle, rc1 As Rectangle, rcHead As Rectangle, rcBody As Rectangle
        rc0 = e.DrawingRect
        ' The head is the top third of the rect, shrunk by 3 on each side, and body and rc1 are
        ' equal bands stacked below it. For a 60x90 rect at 0,0 the head is (3,3,54,24), the body
        ' runs from y 27 to 51, rc1 ends at 75, and xc is 30 and yc 45. The legs then run from
        ' (30,51) to (3,75) and (57,75), and the arms cross at y 45.
        rcHead = rc0 : rcHead.Height = rc0.Height / 3
        rcHead.Inflate(-3, -3)
        rcBody = rcHead : rcBody.Y += rcHead.Height : rc1 = rcBody : rc1.Y += rc1.Height

        xD.PaintEllipse(e, rcHead, ClientStyle)
        Dim xc As Integer = rcHead.X + rcHead.Width / 2, yc As Integer = rc0.Y + rc0.Height / 2
        xD.DrawLine(e, New Drawing.Point(xc, rcHead.Bottom), New Drawing.Point(xc, rcBody.Bottom), ClientStyle.LeftBorder)
        xD.DrawLine(e, New Drawing.Point(xc, rcBody.Bottom), New Drawing.Point(rc1.X, rc1.Bottom), ClientStyle.LeftBorder)
        xD.DrawLine(e, New Drawing.Point(xc, rcBody.Bottom), New Drawing.Point(rc1.Right, rc1.Bottom), ClientStyle.LeftBorder)
        xD.DrawLine(e, New Drawing.Point(rcBody.X, yc), New Drawing.Point(rcBody.Right, yc), ClientStyle.LeftBorder)
        xD = Nothing
    End Sub

    Public Overrides Sub DrawBorders(e As ReportDrawArgs)
    End Sub

End Class
End Namespace
