' Immutable event data describing a contiguous block of indexes by its start index and its count;
' for example, start 3 with count 2 covers indexes 3 and 4.
Namespace lbnCommon
Public Class IndexRangeEventArgs
    Inherits EventArgs

    Private m_iStartIndex As Integer
    Private m_iCount As Integer

    Public Sub New(ByVal p_iStartIndex As Integer, ByVal p_iCount As Integer)
        m_iStartIndex = p_iStartIndex
        m_iCount = p_iCount

    End Sub

    Public ReadOnly Property StartIndex() As Integer
        Get
            Return m_iStartIndex
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return m_iCount
        End Get
    End Property
End Class
End Namespace
