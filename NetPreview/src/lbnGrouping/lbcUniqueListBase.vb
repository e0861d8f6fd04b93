' Base for keyed lists. Items are stored in a SortedList by string key, so positions follow the
' sorted order of the keys, not the order in which items were added.
Namespace lbnGrouping
    Public MustInherit Class lbcUniqueListBase(Of T)
        Protected m_KeyList As SortedList(Of String, T) = New SortedList(Of String, T)

        Public Function LBound() As Integer
            Return 0
        End Function

        Public Function UBound() As Integer
            Return m_KeyList.Count - 1
        End Function

        Public Function Count() As Integer
            Return m_KeyList.Count
        End Function

        Public Sub Clear()
            m_KeyList.Clear()
        End Sub

        ''' <summary>
        ''' An Integer argument is taken as a position in key order; any other value is converted to
        ''' a string key, so a Long index is treated as a key.
        ''' </summary>
        Default ReadOnly Property Item(ByVal vKeyOrIndex As Object) As T
            Get
                If TypeOf vKeyOrIndex Is Integer Then '按索引号取
                    Return m_KeyList.Values.Item(CInt(vKeyOrIndex)) 'Sortedlist的默认属性是Item,它有两个重载，一个按key，一个按index
                Else '按键值取
                    ' A missing key throws KeyNotFoundException.
                    Return m_KeyList.Item(CStr(vKeyOrIndex))
                End If
            End Get
        End Property

        '清单是必须有key的，无论什么情况下，都必须有key

        Public Function ContainsKey(ByVal sKey As String) As Boolean
            Return m_KeyList.ContainsKey(sKey)
        End Function

        Public Sub Add(ByVal sKey As String, ByVal tObject As T)
            ' A duplicate key throws ArgumentException.
            m_KeyList.Add(sKey, tObject) '要么在外面首先判断该键是不是存在了，要么忽略不能重复添加这一结果
        End Sub

        Public Sub Remove(ByVal sKey As String)
            m_KeyList.Remove(sKey)
        End Sub

        Public Sub Remove(ByVal nIndex As Integer)
            ' This removes the item at that position in key order. For
            ' example, Remove(0) removes the first item.
            m_KeyList.RemoveAt(nIndex)
        End Sub

    End Class
End Namespace
