' Maps non-empty names to integer positions held in a sorted list, so a name becomes an index with
' one lookup. Each entry wraps its position in a CIndex object, so CallBeforeInsert and the Item
' setter change positions in place without touching the keys. Positions move only when the caller
' says so: CallBeforeInsert shifts them before an insertion, and Remove or CallBeforeRemove drops
' a name. Item and IndexOf expect the name to be present, so ContainsKey is the check to use when
' a name may be missing.
Namespace Common
''' <summary>
''' 用于把文件名称快速转换为索引的工具类
''' </summary>
Public Class NameToIndex

    ''' <summary>
    ''' 名字到索引的列表
    ''' </summary>
    Private m_NameList As SortedList(Of String, CIndex)

    ''' =====================================================
    ''' <summary>
    ''' 构造
    ''' </summary>
    ''' =====================================================
    Public Sub New()
        m_NameList = New SortedList(Of String, CIndex)
    End Sub

    ''' =====================================================
    ''' <summary>
    ''' 添加一个名字到列表(名字不存在的时候才会添加，否则不添加)
    ''' </summary>
    ''' =====================================================
    Public Sub Add(ByVal Name As String, ByVal nIndex As Integer)
        ' Empty or Nothing names and names already present are skipped without error, so the first
        ' index registered for a name is kept.
        If Len(Name) > 0 AndAlso m_NameList.ContainsKey(Name) = False Then
            m_NameList.Add(Name, New CIndex(nIndex))
        End If
    End Sub

    ''' =====================================================
    ''' <summary>
    ''' 从列表里删除对应的名字
    ''' </summary>
    ''' =====================================================
    Public Sub Remove(ByVal Name As String)
        ' SortedList.Remove ignores a name that is not in the list.
        m_NameList.Remove(Name)
    End Sub

    ''' =====================================================
    ''' <summary>
    ''' 这个函数用于数据改变时调用，调用前请手动清空数据
    ''' </summary>
    ''' <param name="nInsertCount">插入的个数</param>
    ''' =====================================================
    Public Sub CallBeforeInsert(ByVal nInsertAt As Integer, _
        Optional ByVal nInsertCount As Integer = 1)
        ' A negative insert point leaves every position unchanged.
        If nInsertAt < 0 Then Return

        Dim oItem As KeyValuePair(Of String, CIndex)

        ' Only the CIndex objects change, not the collection, so updating them during the For Each
        ' is allowed; e.g. positions 2, 5, 7 with nInsertAt 5 and nInsertCount 2 become 2, 7, 9.
        For Each oItem In m_NameList
            If oItem.Value.Index >= nInsertAt Then
                oItem.Value.Index += nInsertCount
            End If
        Next
    End Sub

    ''' =====================================================
    ''' <summary>
    ''' 更改名字
    ''' </summary>
    ''' <param name="RenamedIndex">对应的数据位置</param>
    ''' =====================================================
    Public Function ChangeName( _
        ByVal OldName As String, _
        ByVal NewName As String, _
        ByVal RenamedIndex As Integer) As Boolean

        ' A NewName already present makes the call fail, including NewName equal to OldName; e.g.
        ' ChangeName("a", "a", 3) returns False.
        If Len(NewName) > 0 AndAlso m_NameList.ContainsKey(NewName) Then
            Return False
        End If

        ' When OldName is known, its stored position replaces the RenamedIndex argument, so
        ' RenamedIndex only matters for a name not yet listed; an empty NewName simply removes
        ' OldName.
        If Len(OldName) > 0 AndAlso m_NameList.ContainsKey(OldName) Then
            RenamedIndex = m_NameList.Item(OldName).Index
            m_NameList.Remove(OldName)
        End If

        If Len(NewName) > 0 Then
            Add(NewName, RenamedIndex)
        End If

        Return True
    End Function

    ''' =====================================================
    ''' <summary>
    ''' 这个函数用于数据改变时调用，调用前请手动清空数据
    ''' </summary>
    ''' =====================================================
    Public Sub CallBeforeRemove(ByVal Name As String)
        ' Only this name's entry goes; the positions of the other names are left unchanged.
        If m_NameList.ContainsKey(Name) Then
            m_NameList.Remove(Name)
        End If
    End Sub

    ''' =====================================================
    ''' <summary>
    ''' 重置列表
    ''' </summary>
    ''' =====================================================
    Public Sub Clear()
        m_NameList.Clear()
    End Sub

    ''' =====================================================
    ''' <summary>
    ''' 返回数据个数
    ''' </summary>
    ''' =====================================================
    Public Function Count() As Integer
        Return m_NameList.Count
    End Function

    ''' =====================================================
    ''' <summary>
    ''' 返回相应名字的对应位置(索引)
    ''' </summary>
    ''' =====================================================
    Default Public Property Item(ByVal Name As String) As Integer
        Get
            ' Reading or writing a name that is not present throws KeyNotFoundException; the
            ' setter cannot add names.
            Return m_NameList.Item(Name).Index
        End Get
        Set(ByVal value As Integer)
            m_NameList.Item(Name).Index = value
        End Set
    End Property

    ''' =====================================================
    ''' <summary>
    ''' Item(Name)的别名，同本函数用作缺省属性有点大材小用，似乎和asp的vbscript的缺省集合有相通点
    ''' </summary>
    ''' =====================================================
    Public Function IndexOf(ByVal Name As String) As Integer
        Return m_NameList.Item(Name).Index
    End Function

    ''' =====================================================
    ''' <summary>
    ''' 检测一个Key是否存在
    ''' </summary>
    ''' =====================================================
    Public Function ContainsKey(ByVal Name As String) As Boolean
        Return m_NameList.ContainsKey(Name)
    End Function
End Class
End Namespace
