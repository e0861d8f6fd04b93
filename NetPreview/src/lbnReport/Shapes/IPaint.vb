' Three paint steps a shape exposes, each given the current ShapeDrawArgs.
Imports NetPreview.lbnReport.Graph

Namespace lbnReport.Shapes
    Public Interface IPaint
        Sub OnFillBackgroup(ByVal dr As ShapeDrawArgs)
        Sub OnPaintOutline(ByVal dr As ShapeDrawArgs)
        Sub Draw(ByVal dr As ShapeDrawArgs)
    End Interface
End Namespace
