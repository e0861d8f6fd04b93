' Event data that wraps one RowInfo object, set at construction and exposed read-only as Row.
Namespace lbnCommon
Public Class RowInfoEventArgs
    Inherits EventArgs

    Private m_RowInfo As RowInfo

    Public Sub New(ByVal p_RowInfo As RowInfo)
        m_RowInfo = p_RowInfo
    End Sub

    Public ReadOnly Property Row() As RowInfo
        Get
            Row = m_RowInfo
        End Get
    End Property
End Class
End Namespace
