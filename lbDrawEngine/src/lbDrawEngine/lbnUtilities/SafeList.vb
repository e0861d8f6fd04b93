Namespace lbDrawEngine.lbnUtilities
''' <summary>
''' List線程安全的類
''' </summary>
''' <typeparam name="TValue"></typeparam>
''' <remarks></remarks>
Public Class SafeList(Of TValue)
    ' 用於同步的私有對象
    Private ReadOnly _Padlock As New Object
    ' 私有List
    Private ReadOnly _List As New List(Of TValue)

    ' 構造List
    Public Sub New()
        ' The list object is only replaced here and never afterwards, so all locked calls share
        ' the one instance.
        _List = New List(Of TValue)
    End Sub

    ''' <summary>
    ''' Reads are taken under the same lock as writes, so a count or index read never overlaps
    ''' an add, remove or clear.
    ''' </summary>
    Public Function Count() As Integer
        SyncLock (_Padlock)
            Return Me._List.Count
        End SyncLock
    End Function

    Default Public ReadOnly Property Item(ByVal nIndex As Integer) As TValue
        Get
            SyncLock (_Padlock)
                Return _List(nIndex)
            End SyncLock
        End Get
    End Property

    ' 添加到列表中
    Public Sub Add(ByVal value As TValue)
        ' 使用私有對象進行同步
        SyncLock (_Padlock)
            ' Add, Remove and Clear all lock the same private object, so two writes never overlap.
            _List.Add(value)
        End SyncLock
    End Sub

    ' 按索引移除
    Public Sub Remove(ByVal nIndex As Integer)
        ' 使用私有對象進行同步
        SyncLock (_Padlock)
            ' The index is checked by List.RemoveAt, which throws ArgumentOutOfRangeException
            ' outside 0 to Count - 1.
            _List.RemoveAt(nIndex)
        End SyncLock
    End Sub

    '清空
    Public Sub Clear()
        ' 使用私有對象進行同步(synchronize)
        SyncLock (_Padlock)
            _List.Clear()
        End SyncLock
    End Sub

    '========================================
    Function UBound() As Integer
        ' Returns -1 for an empty list, so a For loop from LBound to UBound runs zero times.
        Return Count() - 1
    End Function

    Function LBound() As Integer
        Return 0
    End Function

End Class
 
End Namespace
