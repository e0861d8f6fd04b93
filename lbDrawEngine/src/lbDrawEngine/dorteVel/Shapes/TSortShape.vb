Imports System.collections.generic

Namespace lbDrawEngine.dorteVel.Shapes
''' <summary>
''' Pairs a shape with an integer sort value and orders such pairs ascending by that value through
''' the non-generic IComparer. Compare reads only its two arguments, so any instance can serve as
''' the comparer when sorting these pairs.
''' </summary>
Public Class TSortShape
    Implements IComparer

    Public Sub New(ByVal oShape As RptShapeBase, ByVal nSortValue As Integer)
        m_SortValue = nSortValue
        m_Shape = oShape
    End Sub

    Private m_SortValue As Integer
    Private m_Shape As RptShapeBase

    Public ReadOnly Property Shape() As RptShapeBase
        Get
            Return m_Shape
        End Get
    End Property

    Public ReadOnly Property ShortValue() As Integer
        Get
            Return m_SortValue
        End Get
    End Property

    ''' <summary>
    ''' Orders by sort value, ascending. Equal values return 0. Arguments that are not TSortShape
    ''' fail the cast.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim xShort As TSortShape
        Dim yShort As TSortShape

        xShort = CType(x, TSortShape)
        yShort = CType(y, TSortShape)

        ' A Nothing argument passes the cast but throws here. Example: values 3 and 7 fall through
        ' both tests and return -1. Comparing rather than subtracting avoids overflow at Integer
        ' extremes.
        If xShort.ShortValue = yShort.ShortValue Then
            Return 0
        End If
        If xShort.ShortValue > yShort.ShortValue Then
            Return 1
        End If

        Return -1
    End Function
End Class
End Namespace
