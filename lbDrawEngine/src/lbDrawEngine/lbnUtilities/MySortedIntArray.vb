Namespace lbDrawEngine.lbnUtilities
''' <summary>
''' Plain integer ordering. With bAscending True the smallest value is first; False reverses it.
''' </summary>
Public Class MySortedIntArray
    Inherits MySortedIntArrayBase
    Public Overrides Function MyEqual(ByVal ValueA As Integer,ByVal ValueB As Integer) As Boolean
        Return (ValueA=ValueB)
    End Function
    ''' <summary>
    ''' MyLess and MyMore are both strict, so equal values satisfy neither; MyLess(3,3) and
    ''' MyMore(3,3) are both False, and only MyEqual(3,3) is True.
    ''' </summary>
    Public Overrides Function MyLess(ByVal ValueA As Integer,ByVal ValueB As Integer) As Boolean
        Return (ValueA<ValueB)
    End Function
    Public Overrides Function MyMore(ByVal ValueA As Integer,ByVal ValueB As Integer) As Boolean
        Return (ValueA>ValueB)
    End Function
    ''' <summary>
    ''' Both constructors pass their arguments to the base unchanged, so this class only adds the
    ''' integer comparisons.
    ''' </summary>
    Public Sub New(ByVal nInitCount As Integer,ByVal bAscending As Boolean)
        MyBase.New(nInitCount,bAscending)
    End Sub
    Public Sub New(ByVal oSour As MyIntArray,ByVal bAscending As Boolean)
        MyBase.New(oSour,bAscending)
    End Sub
End Class
End Namespace
