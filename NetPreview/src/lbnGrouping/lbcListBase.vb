' Generic list base that exposes a List(Of T) with zero-based bounds in the style of Visual Basic
' arrays.
Namespace lbnGrouping
    Public MustInherit Class lbcListBase(Of T)
        Protected m_ObjList As List(Of T) = New List(Of T)

        Public Function LBound() As Integer '从0开始的
            Return 0
        End Function

        ''' <summary>
        ''' Returns -1 for an empty list, so a loop from LBound to UBound runs zero times.
        ''' </summary>
        Public Function UBound() As Integer
            Return m_ObjList.Count - 1
        End Function

        Public Function Count() As Integer
            Return m_ObjList.Count
        End Function

        Public Sub Clear()
            m_ObjList.Clear()
        End Sub

        ''' <summary>
        ''' Reads by position; an index outside 0 to UBound throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal nIndex As Integer) As T
            Get
                Return m_ObjList.Item(nIndex)
            End Get
        End Property

        Public Function IndexOf(ByVal tObject As T) As Integer
            Return m_ObjList.IndexOf(tObject)
        End Function

        Public Function Contains(ByVal tObject As T) As Boolean
            Return m_ObjList.Contains(tObject)
        End Function

        Public Sub Add(ByVal tObject As T)
            m_ObjList.Add(tObject)
        End Sub

        ''' <summary>
        ''' Removes only the first element equal to the argument, and does nothing if there is none.
        ''' </summary>
        Public Sub Remove(ByVal tObject As T)
            m_ObjList.Remove(tObject)
        End Sub

        Public Sub RemoveAt(ByVal nIndex As Integer)
            m_ObjList.RemoveAt(nIndex)
        End Sub

    End Class
End Namespace
