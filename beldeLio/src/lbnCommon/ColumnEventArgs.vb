' Event data that carries a single column index, which handlers can read and also overwrite
' through the Column property.
Namespace lbnCommon
Public Class ColumnEventArgs
    Inherits EventArgs
    Protected m_Column As Integer
    Public Property Column() As Integer
        Get
            Return m_Column
        End Get
        Set(ByVal value As Integer)
            m_Column = value
        End Set
    End Property

    Sub New(ByVal p_Column As Integer)
        m_Column = p_Column
    End Sub

End Class
End Namespace
