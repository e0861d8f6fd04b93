' Reusable carrier for a sender plus Cancel and ReturnShape results, with one shared DefaultSender
' instance.
Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptSender
        Public Shared ReadOnly DefaultSender As RptSender = New RptSender


        Private m_Sender As Object = Nothing
        Public Property sender() As Object
            Get
                Return Me.m_Sender
            End Get
            Set(ByVal value As Object)
                m_Sender = value
                Me.Cancel = False
                Me.ReturnShape = Nothing

            End Set
        End Property

        Public Cancel As Boolean = False
        Public ReturnShape As RptShapeBase = Nothing

    End Class

End Namespace
