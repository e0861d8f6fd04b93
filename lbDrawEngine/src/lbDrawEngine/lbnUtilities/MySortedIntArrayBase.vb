' Keeps the inherited integer array in order, with subclasses supplying the equality and ordering
' tests that BinaryFind uses. Add finds a position with BinaryFind and inserts there through the
' base Insert, which appends when the position is past the end.
Namespace lbDrawEngine.lbnUtilities
Public MustInherit Class MySortedIntArrayBase
    Inherits MyIntArray
    ''' <summary>
    ''' Chooses which test moves the search right: MyMore when ascending, MyLess when descending.
    ''' </summary>
    Protected m_Ascending As Boolean=True
    Public MustOverride Function MyEqual(ByVal ValueA As Integer,ByVal ValueB As Integer) As Boolean
    Public MustOverride Function MyMore(ByVal ValueA As Integer,ByVal ValueB As Integer) As Boolean
    Public MustOverride Function MyLess(ByVal ValueA As Integer,ByVal ValueB As Integer) As Boolean
    Public Overridable Overloads Sub Add(ByVal Value As Integer)
        Dim nIndex As Integer=-1
        ' Found or not, the value is inserted at the returned index, so a value equal to an
        ' existing one lands just before its match.
        If BinaryFind(Value,nIndex) Then
            Insert(Value,nIndex)
        Else
            Insert(Value,nIndex)
        End If
    End Sub
    Public ReadOnly Property Ascending() As Boolean
        Get
            Return m_Ascending
        End Get
    End Property
    ''' <summary>
    ''' Searches slots 0 through LastUsedIndex, or none when Count is 0. A hit returns True with
    ''' Index at the match, and a miss returns False with Index at the insertion point. For
    ''' ascending [2,5,9] and 6, middle 1 holds 5 so left becomes 2, then middle 2 holds 9 so right
    ''' becomes 1; nLeft equals nMiddle, giving Index 2. For 10, nLeft ends at 3, past nMiddle 2,
    ''' giving Index 3.
    ''' </summary>
    Public Overridable Function BinaryFind(ByVal FindValue As Integer,ByRef Index As Integer) As Boolean
        Dim nLeft As Integer
        Dim nRight As Integer=LastUsedIndex
        Dim nMiddle As Integer
        Dim nIntValue As Integer
        If Count<1 Then nRight=-1
        nLeft=0
        If m_Ascending Then
            While nLeft<=nRight
                nMiddle=(nLeft+nRight)/2
                nIntValue=Me(nMiddle)
                If MyEqual(FindValue,nIntValue) Then
                    BinaryFind=True
                    Exit While
                ElseIf MyMore(FindValue,nIntValue) Then
                    nLeft=nMiddle+1
                Else
                    nRight=nMiddle-1
                End If
            End While
        Else
            While nLeft<=nRight
                nMiddle=(nLeft+nRight)/2
                nIntValue=Me(nMiddle)
                If MyEqual(FindValue,nIntValue) Then
                    BinaryFind=True
                    Exit While
                ElseIf MyLess(FindValue,nIntValue) Then
                    nLeft=nMiddle+1
                Else
                    nRight=nMiddle-1
                End If
            End While
        End If
        If BinaryFind Then
            Index=nMiddle
            Return True
        Else
            If nLeft>nMiddle Then
                Index=nLeft
            Else
                Index=nMiddle
            End If
            Return False
        End If
    End Function
    Public Sub New(ByVal nInitCount As Integer,ByVal bAscending As Boolean)
        MyBase.New(nInitCount)
        m_Ascending=bAscending
    End Sub
    Public Sub New(ByVal oSour As MyIntArray,ByVal bAscending As Boolean)
        MyBase.New(oSour)
        m_Ascending=bAscending
    End Sub
End Class
End Namespace
