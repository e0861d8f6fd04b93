' Carries the inputs for drawing one cell. These are the cell, the cell actually drawn, the clip
' rectangle, the style and the properties. The mouse location and both offset fields start empty
' or zero.
Namespace lbnCommon
Friend Class CellDrawingFactorArgs
    Public Cell As ExportedCell
    Public DrawingCell As ExportedCell
    Public ClipRect As Rectangle = Rectangle.Empty
    Public DrawingStyle As elriRel.Style
    ''' <summary>
    ''' Contain Properties in order to trap the custom draing in object model
    ''' </summary>
    Public DrawingProperties As GridPropertyCollection

    Public MouseClickLocation As Point = Point.Empty
    Public ReturnXOffset As Integer = 0
    Public ReturnYOffset As Integer = 0

    Public Sub New(ByVal oCell As ExportedCell, ByVal oDrawingCell As ExportedCell, ByVal tClipRect As Rectangle, ByVal oDrawingProperties As GridPropertyCollection, ByVal oDrawingStyle As elriRel.Style)
        Me.Cell = oCell
        ' With no separate drawing cell given, the cell itself is drawn, so DrawingCell is Nothing
        ' only when oCell is.
        If oDrawingCell Is Nothing Then
            Me.DrawingCell = oCell
        Else
            Me.DrawingCell = oDrawingCell
        End If

        Me.ClipRect = tClipRect

        Me.DrawingProperties = oDrawingProperties
        Me.DrawingStyle = oDrawingStyle

    End Sub

    ''' <summary>
    ''' Leaves every field at its default: empty rectangle and point, zero offsets, and no cells,
    ''' style or properties.
    ''' </summary>
    Public Sub New()

    End Sub
End Class
End Namespace
