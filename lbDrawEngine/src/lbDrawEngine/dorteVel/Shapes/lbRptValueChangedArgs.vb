' Event data for an integer value change, holding the old and new values. A Changing subclass adds
' a Cancel flag that a handler can set to reject the new value.
Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptValueChangedArgs
        Protected m_OldValue As Integer
        Public ReadOnly Property OldValue() As Integer
            Get
                Return Me.m_OldValue
            End Get
        End Property

        Protected m_NewValue As Integer
        Public ReadOnly Property NewValue() As Integer
            Get
                Return Me.m_NewValue
            End Get
        End Property


        Public Sub New(ByVal nOldValue As Integer, ByVal nNewValue As Integer)
            MyBase.New()
            Me.m_OldValue = nOldValue
            Me.m_NewValue = nNewValue
        End Sub

    End Class
    Public Class RptValueChangingArgs
        Inherits RptValueChangedArgs

        ''' <summary>
        ''' Defaults to False, and a handler sets it to True to reject the change.
        ''' </summary>
        Public Cancel As Boolean = False
        Public Sub New(ByVal nOldValue As Integer, ByVal nNewValue As Integer)
            MyBase.New(nOldValue, nNewValue)

        End Sub
    End Class

End Namespace
