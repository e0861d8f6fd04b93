' Takes shapes one at a time through Add, which returns a Boolean.
Namespace lbnReport.Shapes
    Public Interface IShapeListener
        Function Add(ByVal element As IShape) As Boolean
    End Interface
End Namespace
