' Provides an editable text box shape with no interior pattern and a 50x25 size at position (1,1).
' It paints in three steps: fill, text inset by 3 pixels on each side, then borders.
' DrawShapeTextInBox is protected so that RptRectangle can share the inset text drawing.
Imports lbDrawEngine.elriRel
Imports System.drawing.Printing

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptTextBox
    Inherits RptShape

    Public Overrides Function GetIconKey() As String
        Return "TextBoxIcon"
    End Function

#Region " Implementation "
    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        oRoot.BeginUpdate()
        Style.Interior.Pattern = Interior.PatternStyle.None
        SetBounds(New Rectangle(1, 1, 50, 25))
        Name = "TextBox"
        F_SetShapeType(NetRptShapeType.IsEditableBox)
        [ReadOnly] = False
        oRoot.EndUpdate(False)
    End Sub

    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Dim xd As IExtendedDrawing = e.ExtendedDrawing
        Dim screenRC As Rectangle = e.DrawingRect
        Dim shapeStyle As Style = Me.Style
        Dim zoom As Single = Root.Zoom
        ' Setting the font zoom to Root.Zoom before drawing makes the text scale with the view.
        shapeStyle.Font.Zoom = zoom
        xd.FillRectangle(e, screenRC, shapeStyle)
        DrawShapeTextInBox(e, screenRC, shapeStyle)
        DrawBorders(e)
        xd = Nothing
    End Sub

    Protected Sub DrawShapeTextInBox(ByVal e As ReportDrawArgs, ByVal screenRC As Rectangle, ByVal oStyle As Style)
        Dim dr As Rectangle = screenRC
        ' Shrinks each side by 3 pixels: a 50x25 rectangle at (1,1) becomes 44x19 at (4,4).
        dr.Inflate(-3, -3)
        e.ExtendedDrawing.DrawCellText(e, Text, dr, oStyle, "")
    End Sub

#End Region

End Class
End Namespace
