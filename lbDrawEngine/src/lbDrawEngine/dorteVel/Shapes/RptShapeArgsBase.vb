' Base for shape event data, holding the shape the event concerns, which is set once in the
' constructor.
Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptShapeArgsBase
        Protected m_Shape As RptShapeBase
        Public ReadOnly Property Shape() As RptShapeBase
            Get
                Return Me.m_Shape
            End Get
        End Property

        Public Sub New(ByVal oShape As RptShapeBase)
            MyBase.New()
            Me.m_Shape = oShape
        End Sub
    End Class

End Namespace
