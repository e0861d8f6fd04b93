' Event data that carries a single row index, which handlers can read and also overwrite through
' the Row property.
Namespace lbnCommon
Public Class RowEventArgs
    Inherits EventArgs
    Protected m_Row As Integer
    Public Property Row() As Integer
        Get
            Return m_Row
        End Get
        Set(ByVal value As Integer)
            m_Row = value
        End Set
    End Property

    Sub New(ByVal p_Row As Integer)
        m_Row = p_Row
    End Sub

End Class
End Namespace
