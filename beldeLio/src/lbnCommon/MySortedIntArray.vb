Namespace lbnCommon
''' <summary>
''' Sorted array using plain Integer ordering for the comparisons the base class needs.
''' </summary>
Public Class MySortedIntArray
    Inherits MySortedIntArrayBase

    Public Sub New(ByVal nInitCount As Integer, ByVal bAscending As Boolean)
        MyBase.New(nInitCount, bAscending)
    End Sub

    ''' <summary>
    ''' BinaryFind assumes the values from oSour already follow the order bAscending names, since
    ''' Add places later values by binary search.
    ''' </summary>
    Public Sub New(ByVal oSour As MyIntArray, ByVal bAscending As Boolean)
        MyBase.New(oSour, bAscending)
    End Sub

    ''' <summary>
    ''' BinaryFind stops at the first equal slot it meets, so Add inserts a duplicate at that slot.
    ''' </summary>
    Public Overrides Function MyEqual(ValueA As Integer, ValueB As Integer) As Boolean
        Return ValueA = ValueB
    End Function

    ''' <summary>
    ''' Only descending searches call this, to move right past larger values.
    ''' </summary>
    Public Overrides Function MyLess(ValueA As Integer, ValueB As Integer) As Boolean
        Return ValueA < ValueB
    End Function

    ''' <summary>
    ''' Only ascending searches call this, to move right past smaller values.
    ''' </summary>
    Public Overrides Function MyMore(ValueA As Integer, ValueB As Integer) As Boolean
        Return ValueA > ValueB
    End Function
End Class
End Namespace
