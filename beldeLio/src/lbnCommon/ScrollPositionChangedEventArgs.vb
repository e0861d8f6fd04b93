Namespace lbnCommon
''' <summary>
''' Carries a scroll position change as two values fixed by the constructor, with no setters, so a
''' handler can read them but not change them.
''' </summary>
Public Class ScrollPositionChangedEventArgs
    Inherits EventArgs
    Private m_NewValue As Integer
    Private m_OldValue As Integer
    Public ReadOnly Property NewValue() As Integer
        Get
            NewValue = m_NewValue
        End Get
    End Property
    Public ReadOnly Property OldValue() As Integer
        Get
            OldValue = m_OldValue
        End Get
    End Property

    ''' <summary>
    ''' Old minus new: scrolling from 10 to 15 gives -5, and scrolling back gives 5.
    ''' </summary>
    Public ReadOnly Property Delta() As Integer
        Get
            Return m_OldValue - m_NewValue
        End Get
    End Property

    ''' <summary>
    ''' The new value comes first and the old one second, so passing them in the other order flips
    ''' the sign of Delta.
    ''' </summary>
    Public Sub New(ByVal p_NewValue As Integer, ByVal p_OldValue As Integer)
        m_NewValue = p_NewValue
        m_OldValue = p_OldValue
    End Sub
End Class
End Namespace
