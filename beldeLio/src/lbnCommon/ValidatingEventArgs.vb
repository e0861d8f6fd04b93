' Cancellable event data holding a proposed new value; Cancel starts as False, and handlers may
' replace the value.
Namespace lbnCommon
Public Class ValidatingEventArgs
    Inherits System.ComponentModel.CancelEventArgs

    Private m_NewValue As Object
    Public Sub New(ByVal p_NewValue As Object)
        MyBase.new(False)
        m_NewValue = p_NewValue
    End Sub

    Public Property NewValue() As Object
        Get
            Return m_NewValue
        End Get
        Set(ByVal value As Object)
            m_NewValue = value
        End Set
    End Property

End Class
End Namespace
