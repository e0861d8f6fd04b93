' Extends the Integer list into one kept in sorted order, where derived classes decide equality
' and ordering through MyEqual, MyMore and MyLess. Add finds the position with BinaryFind and then
' uses the base Insert, which shifts the tail up and appends when the position is past the end.
' The direction is fixed at construction by m_Ascending.
Namespace lbnCommon
Public MustInherit Class MySortedIntArrayBase
    Inherits MyIntArray

    Public MustOverride Function MyEqual(ByVal ValueA As Integer, ByVal ValueB As Integer) As Boolean
    Public MustOverride Function MyMore(ByVal ValueA As Integer, ByVal ValueB As Integer) As Boolean
    Public MustOverride Function MyLess(ByVal ValueA As Integer, ByVal ValueB As Integer) As Boolean

    Protected m_Ascending As Boolean = True

    ''' <summary>
    ''' Whether or not a match is found, the value goes in at the index that BinaryFind reports, so
    ''' an equal value lands just before the match it found.
    ''' </summary>
    Public Overridable Overloads Sub Add(ByVal Value As Integer)
        Dim Index As Integer = -1
        If BinaryFind(Value, Index) Then
            Insert(Value, Index)
        Else
            Insert(Value, Index)
        End If

    End Sub

    Public ReadOnly Property Ascending() As Boolean
        Get
            Return m_Ascending
        End Get
    End Property

    ''' <summary>
    ''' Searches 0..LastUsedIndex, or nothing when Count is below 1. The descending branch uses
    ''' MyLess to move right. On a miss, Index is the insert position: searching [10,20,30] for 25
    ''' ends with nLeft 2 and nMid 2, giving 2, while searching for 35 ends with nLeft 3, giving 3,
    ''' which makes Insert append. An empty list gives 0.
    ''' </summary>
    Public Overridable Overloads Function BinaryFind(ByVal FindValue As Integer, ByRef Index As Integer) As Boolean
        Dim nLeft As Integer = 0
        Dim nRight As Integer = LastUsedIndex
        If Me.Count < 1 Then
            nRight = -1
        End If
        Dim nMid As Integer
        Dim nCurr As Integer

        If m_Ascending Then
            While nLeft <= nRight
                ' The / operator yields a Double that rounds half to even when it is converted
                ' back to Integer, so (0+3)/2 gives 2.
                nMid = (nLeft + nRight) / 2
                nCurr = Me(nMid)

                If MyEqual(FindValue, nCurr) Then
                    Index = nMid
                    Return True
                End If

                If MyMore(FindValue, nCurr) Then
                    nLeft = nMid + 1
                Else
                    nRight = nMid - 1
                End If
            End While
        Else
            While nLeft <= nRight
                nMid = (nLeft + nRight) / 2
                nCurr = Me(nMid)

                If MyEqual(FindValue, nCurr) Then
                    Index = nMid
                    Return True
                End If

                If MyLess(FindValue, nCurr) Then
                    nLeft = nMid + 1
                Else
                    nRight = nMid - 1
                End If
            End While
        End If

        If nLeft > nMid Then
            Index = nLeft
        Else
            Index = nMid
        End If

        Return False
    End Function

    Public Sub New(ByVal nInitCount As Integer, ByVal bAscending As Boolean)
        MyBase.New(nInitCount)

        Me.m_Ascending = bAscending
    End Sub

    Public Sub New(ByVal oSour As MyIntArray, ByVal bAscending As Boolean)
        MyBase.New(oSour)
        Me.m_Ascending = bAscending
    End Sub
End Class
End Namespace
