' A paintable report element with two type bytes, a settable report-area byte, and content and
' nesting tests.
Namespace lbnReport.Shapes
    Public Interface IShape
        Inherits IPaint
        ReadOnly Property type1() As Byte
        ReadOnly Property type2() As Byte
        Property ReportArea() As Byte
        Function IsContent() As Boolean
        Function IsNestable() As Boolean
    End Interface
End Namespace
