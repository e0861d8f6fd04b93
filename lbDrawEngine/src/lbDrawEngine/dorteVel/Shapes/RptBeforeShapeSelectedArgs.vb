' Event data raised before a shape becomes selected. It carries the shape that was selected before
' and the shape about to be selected, and lets a handler refuse the change.
Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptBeforeShapeSelectedArgs

        Public Sub New(ByVal oOldSelectedShape As RptShapeBase, ByVal oSelectedShape As RptShapeBase)
            MyBase.New()
            Me.m_OldSelectedShape = oOldSelectedShape
            Me.m_SelectedShape = oSelectedShape
        End Sub
        Protected m_OldSelectedShape As RptShapeBase
        Public ReadOnly Property SelectedShape() As RptShapeBase
            Get
                Return Me.m_SelectedShape
            End Get
        End Property

        Protected m_SelectedShape As RptShapeBase
        Public ReadOnly Property OldSelectedShape() As RptShapeBase
            Get
                Return Me.m_OldSelectedShape
            End Get
        End Property

        ''' <summary>
        ''' Starts False, and a handler sets it to True to cancel the selection.
        ''' </summary>
        Public Cancel As Boolean = False

    End Class

End Namespace
