' Holds an array of references to the groups of a group list and sorts that array by the manager's
' sort config, without changing the groups or the list itself. The array is filled once, in the
' constructor, and keeps its size afterwards. Clear empties it and no method here refills it.
Namespace lbnGrouping
    '这个类不应该自己排序它自己，而只能排序自己引用的grouplist，是否顺序是groupconfig的，直接排序是否升序是排序设置的
    '分组之间的排序与否由此控制，而每个分组内部的排序已经在排序中完成.
    Public Class lbcSortedGroupList
        Private m_GroupList As lbcGroupList
        Private m_GroupMgr As lbcGroupManager
        Private m_ArrObject() As lbcGroup '取一个容量合适的数组是没问题的，只要里面的类是存在的，不要为类为清空，而且不能添加类，只能有已存在的成员
        Private m_Count As Integer = 0
        Public Function Count() As Integer '控件的清单内容数量随分组而变化，但控件内容组内次序由分组时第一属性决定（若第一属性相等则第二属性）
            ' The array stays Nothing if the group list was empty at construction, or after Clear.
            ' Count then returns zero; UBound has no array to read.
            If m_ArrObject Is Nothing Then Return 0
            Return m_ArrObject.GetLength(0)
        End Function

        Public Function UBound() As Integer
            Return m_ArrObject.GetUpperBound(0)
        End Function

        Default Public ReadOnly Property Item(ByVal nIndex As Integer) As lbcGroup
            Get
                Return m_ArrObject(nIndex)
            End Get
        End Property

        ''' <summary>
        ''' Copies the group references in list order; an empty list leaves the array unset and the
        ''' count at zero.
        ''' </summary>
        Public Sub New(ByVal oGroupMgr As lbcGroupManager, ByVal oGroupList As lbcGroupList)
            m_GroupMgr = oGroupMgr
            m_GroupList = oGroupList
            If oGroupList.Count() > 0 Then
                m_Count = oGroupList.Count()
                ReDim m_ArrObject(0 To oGroupList.UBound())
                Dim i As Integer
                For i = 0 To oGroupList.UBound()
                    m_ArrObject(i) = oGroupList.Item(i)
                Next
            End If
        End Sub

        '面向用户：
        '1、分组不等于排序，分组只有值不同的才分开，值一样的不分，而排序却不同，它是按规定的排序字段排序的，所以分组的先后顺序是不定的，除非有指定order by
        '2、由于①，所以为了得到按规定排列的清单，必须执行“排序清单”的函数，排序的时候是比较“值”，而不是“内容”，内容可能不同，但值同
        '3、分组只能由传递数据表执行，data之间没有直接可比性，但cell之间却是可比的，同时，组里的data的先后取决于cell的比较结果

        Public ReadOnly Property GroupList() As lbcGroupList
            Get
                Return m_GroupList
            End Get
        End Property

        ''' <summary>
        ''' Exchange sort. For each position i, every later element j that must come before the
        ''' current one is swapped in, so position i ends up holding the first of the remaining
        ''' groups. This takes about n²/2 comparisons. Example ascending on a, with values 3, 1, 2:
        ''' i=0 swaps 3 and 1, giving 1, 3, 2; i=1 swaps 3 and 2, giving 1, 2, 3.
        ''' </summary>
        Friend Sub NormalSort()
            '不管是已排序的，还是未排序的组清单，都进行一定的组包含的数据的排序
            Dim i As Integer, j As Integer
            Dim oTemp As lbcGroup

            For i = 0 To m_Count - 1
                For j = i + 1 To m_Count - 1
                    If m_GroupMgr.XMoreThanY(m_ArrObject(i), m_ArrObject(j)) Then  '不能依赖grouplist内部的清单内容顺序排序，而必须所引用的组顺序来排序自己的引用，
                        oTemp = m_ArrObject(i)                                     '组清单只能保证自己所引用的组的存在，但不能指定自己引或不引用哪一个组。
                        m_ArrObject(i) = m_ArrObject(j)
                        m_ArrObject(j) = oTemp
                    End If
                Next '多组排序时，最终只能得到“关联组与已存在的组的再关联”，而不能自动创建组，也不能改变组的内容
            Next
        End Sub

        Public Sub Clear()
            m_Count = 0
            m_ArrObject = Nothing
        End Sub
    End Class
End Namespace
