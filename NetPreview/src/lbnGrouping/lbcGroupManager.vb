' Groups the rows of one DataTable by a list of group fields and orders the resulting groups by a
' list of sort fields. GroupBy rebuilds the group list row by row and drops any sorted view.
' OrderBy checks the sort fields against the group fields, then sorts a view that is copied from
' the current groups when it is first accessed. Groups are compared through their stored field
' values, looked up by position in the group config, so OrderBy depends on an earlier GroupBy.
Namespace lbnGrouping
    Public Class lbcGroupManager
        Private m_DataTable As DataTable
        Private m_GroupList As lbcGroupList
        Private m_SortedGroupList As lbcSortedGroupList '各个分组之间的排序，因为同组的内部应已预先排序，所以只需排组即可，但分组的成员顺序是GroupMgr.OrderBy的结果,顺序影响分组，但分组不影响分组后的行顺序
        Private m_GroupConfig As lbcGroupConfig '各分组之间各自的排序由排序字段为依据，
        Private m_SortConfig As lbcSortConfig

        Public ReadOnly Property SortedGroupList() As lbcSortedGroupList '清单本身并不排序，只是会提供排序结果  '排序后清单并不能导致它内部的先后改变
            Get
                If m_SortedGroupList Is Nothing Then
                    ' The sorted view copies the group references on first access and is kept
                    ' until GroupBy discards it, so it is rebuilt here from the current groups.
                    m_SortedGroupList = New lbcSortedGroupList(Me, GroupList)
                End If
                Return m_SortedGroupList
            End Get
        End Property

        Public ReadOnly Property GroupConfig() As lbcGroupConfig
            Get
                If m_GroupConfig Is Nothing Then
                    m_GroupConfig = New lbcGroupConfig()
                End If
                Return m_GroupConfig
            End Get
        End Property

        Public ReadOnly Property SortConfig() As lbcSortConfig
            Get
                If m_SortConfig Is Nothing Then
                    m_SortConfig = New lbcSortConfig()
                End If
                Return m_SortConfig
            End Get
        End Property

        Public Sub New(ByVal oDataTable As DataTable)
            m_DataTable = oDataTable
        End Sub

        Public ReadOnly Property DataTable As DataTable
            Get
                Return m_DataTable
            End Get
        End Property

        ''' <summary>
        ''' Replaces the grouping. The group config is reset from the comma list, old groups are
        ''' removed, and every table row is passed to the group list in table order.
        ''' </summary>
        Public Sub GroupBy(ByVal sFieldList As String)
            GroupConfig.GroupBy(sFieldList) '分组时需要改变它；注意，空都不行，至少要有一个字段
            GroupList.Clear() '分组时需要改变它
            ' Dropping the sorted view makes the next SortedGroupList access copy the new groups;
            ' a kept view would still point at the old ones.
            m_SortedGroupList = Nothing
            Dim i As Integer
            For i = 0 To m_DataTable.Rows.Count - 1
                ' The field can be used directly because the GroupList call above has already
                ' created it.
                m_GroupList.AddDataRow(m_DataTable.Rows(i), GroupConfig)
            Next
        End Sub

        ''' <summary>
        ''' The sort config is replaced before it is checked, so a rejected list still remains in
        ''' SortConfig, while the sorted view keeps its previous order.
        ''' </summary>
        Public Sub OrderBy(ByVal sFieldList As String)
            SortConfig.OrderBy(sFieldList)
            If Not SortConfig.IsOK(GroupConfig) Then
                MsgBox("排序列不存在,否分组列不存在,或排序列不存在于分组列中", MsgBoxStyle.Critical)
                Exit Sub
            End If
            SortedGroupList.NormalSort()
        End Sub

        Public ReadOnly Property GroupList() As lbcGroupList
            Get
                If m_GroupList Is Nothing Then
                    m_GroupList = New lbcGroupList(Me)
                End If
                Return m_GroupList
            End Get
        End Property

        ''' <summary>
        ''' Returns the row's value for each group field, in group config order; for group fields
        ''' dept, year the result is {row(dept), row(year)}. The row is addressed by its index in
        ''' the managed table.
        ''' </summary>
        Friend Function GetArrGpFieldVal(ByVal lRow As Integer, ByVal oGroupConfig As lbcGroupConfig) As Object()
            Dim i As Integer
            Dim sFieldList As String = ""
            Dim s As String = ""

            Dim vResult() As Object
            ReDim vResult(0 To oGroupConfig.Count() - 1)

            For i = 0 To oGroupConfig.Count() - 1
                s = oGroupConfig.Item(i)
                vResult(i) = m_DataTable.Rows.Item(lRow).Item(s)
            Next
            Return vResult
        End Function

        ''' <summary>
        ''' Works like the index overload, but reads from the given row object.
        ''' </summary>
        Friend Function GetArrGpFieldVal(ByVal oDataRow As System.Data.DataRow, _
        ByVal oGroupConfig As lbcGroupConfig) As Object()

            Dim i As Integer
            Dim sFieldList As String = ""
            Dim s As String = ""
            Dim vResult() As Object
            ReDim vResult(0 To oGroupConfig.Count() - 1)

            For i = 0 To oGroupConfig.Count() - 1
                s = oGroupConfig.Item(i)
                vResult(i) = oDataRow.Item(s)
            Next
            Return vResult

        End Function

        Friend Function XMoreThanY(ByVal x As lbcGroup, ByVal y As lbcGroup) As Boolean
            Return XMoreThanY(x, y, m_SortConfig)
        End Function

        ''' <summary>
        ''' Returns True when x must be placed after y. Sort items are checked in order, and the
        ''' first field whose values differ decides. On a tie it moves to the next item, and full
        ''' equality gives False so equal groups are not swapped. Example with sort a, b desc: x
        ''' (a=1, b=5) and y (a=1, b=7) tie on a; on the descending b, 5 &lt; 7 gives True, so x
        ''' goes after y.
        ''' </summary>
        Friend Function XMoreThanY(ByVal x As lbcGroup, ByVal y As lbcGroup, ByVal oSortConfig As lbcSortConfig) As Boolean
            Dim j As Integer
            Dim i As Integer = -1
            Dim oSortItem As lbcSortItem
            For j = 0 To oSortConfig.Count() - 1
                oSortItem = oSortConfig.Item(j)
                ' Each sort field is mapped to its position in the group config, because group
                ' values are stored in that order.
                i = GroupConfig.IndexOf(oSortItem.FieldName)
                If oSortItem.isAsc Then
                    If x.GroupFieldVal(i) > y.GroupFieldVal(i) Then
                        Return True '若已比较的任一字段的x>y,则在已比较的范围内,x>y,有x>y 则x就必须在y后面,否则不符
                    ElseIf x.GroupFieldVal(i) = y.GroupFieldVal(i) Then
                        '若相等则继续比较下一字段
                    Else 'x<y
                        Return False '若排序时有任一字段的x小于y,,则x就必须在y的前面,否则不符
                    End If
                Else '降序时
                    If x.GroupFieldVal(i) < y.GroupFieldVal(i) Then
                        Return True
                    ElseIf x.GroupFieldVal(i) = y.GroupFieldVal(i) Then
                        '若相等则继续比较下一字段
                    Else  'x>y
                        Return False
                    End If
                End If
            Next '比较结束之后
            Return False '仅相等时
        End Function
    End Class
End Namespace
