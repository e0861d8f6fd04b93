' Event data that wraps one ColumnInfo object, given at construction and exposed read-only through
' the Column property.
Namespace lbnCommon
Public Class ColumnInfoEventArgs
    Inherits EventArgs
    Private m_ColumnInfo As ColumnInfo
    Public Sub New(ByVal p_ColumnInfo As ColumnInfo)
        m_ColumnInfo = p_ColumnInfo
    End Sub

    Public ReadOnly Property Column() As ColumnInfo
        Get
            Column = m_ColumnInfo
        End Get

    End Property

End Class
End Namespace
