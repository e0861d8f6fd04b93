' Request object for creating a shape from its full type name, with a flag for whether an ID
' should be allocated.
Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptCreateShapeArgs
        Protected m_RptShapeFullName As String
        Private m_AllocID As Boolean = False
        Public ReadOnly Property AllocID() As Boolean
            Get
                Return Me.m_AllocID
            End Get
        End Property
        ''' <summary>
        ''' Starts as Nothing, and whoever handles the request can place the created shape here for
        ''' the caller.
        ''' </summary>
        Public ReturnShape As RptShapeBase = Nothing

        Public ReadOnly Property RptShapeFullName() As String
            Get
                Return Me.m_RptShapeFullName
            End Get
        End Property

        Public Sub New(ByVal sRptShapeFullName As String, ByVal bAllocID As Boolean)
            MyBase.New()
            Me.m_RptShapeFullName = sRptShapeFullName
            Me.m_AllocID = bAllocID
        End Sub
    End Class

End Namespace
