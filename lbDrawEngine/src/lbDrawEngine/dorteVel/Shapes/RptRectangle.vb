' Provides a rectangle shape: a text box with a solid light-sky-blue interior. Its OnPaint skips
' RptTextBox's fill step, draws text inside GetScreenRect(e) rather than e.DrawingRect, and then
' draws the borders directly; the background and border overrides simply defer to the base class.
Imports lbDrawEngine.elriRel
Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptRectangle
    Inherits RptTextBox

    Public Overrides Function GetIconKey() As String
        Return "RectangleIcon"
    End Function

#Region " Implementation "
    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        ' The name is assigned to the field m_Name inside the update bracket, not through the Name
        ' property.
        BeginUpdate()
        m_Name = "Rectangle"
        With Style
            .Interior.Color = Color.LightSkyBlue
            .Interior.Pattern = Interior.PatternStyle.Solid
        End With
        EndUpdate(False)
    End Sub

    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Dim xd As IExtendedDrawing = e.ExtendedDrawing
        Dim screenRC As Rectangle = GetScreenRect(e)

        Dim shapeStyle As Style = Me.Style
        Dim zoom As Single = Root.Zoom
        ' Text is scaled by setting the font zoom to Root.Zoom before DrawShapeTextInBox uses this
        ' style.
        shapeStyle.Font.Zoom = zoom

        DrawShapeTextInBox(e, screenRC, shapeStyle)
        xd.DrawBorders(e, screenRC, shapeStyle)
        xd = Nothing
    End Sub

    Public Overrides Sub OnPaintBackgroud(ByVal sender As Object, ByVal e As lbDrawEngine.elriRel.ReportDrawArgs)
        MyBase.OnPaintBackgroud(sender, e)
    End Sub

    Public Overrides Sub DrawBorders(ByVal e As ReportDrawArgs)
        MyBase.DrawBorders(e)
    End Sub
#End Region

End Class
End Namespace
