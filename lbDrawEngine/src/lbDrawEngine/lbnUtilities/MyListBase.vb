' Wraps a List and serializes the write operations on a private lock object. Count, Item, Values,
' IndexOf and Contains read the list without taking that lock.
Namespace lbDrawEngine.lbnUtilities
Public Class MyListBase(Of TObject)
    Private ReadOnly _Padlock As New Object
    Protected m_ObjectList As New List(Of TObject)
    Public ReadOnly Property Count() As Integer
        Get
            Return m_ObjectList.Count
        End Get
    End Property
    Public ReadOnly Property UBound() As Integer
        Get
            Return m_ObjectList.Count-1
        End Get
    End Property
    Public ReadOnly Property LBound() As Integer
        Get
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' A position from 0 to Count-1 inserts before the element already there; any other value,
    ''' including the default -1 and Count itself, appends. With three items, nInsertAt 1 makes the
    ''' object the second item, while 3 or 7 adds it at the end.
    ''' </summary>
    Public Overridable Sub AddObject(ByVal vObject As TObject,Optional ByVal nInsertAt As Integer=-1)
        SyncLock _Padlock
            If (nInsertAt>=0) AndAlso (nInsertAt<Count) Then
                m_ObjectList.Insert(nInsertAt,vObject)
            Else
                m_ObjectList.Add(vObject)
            End If
        End SyncLock
    End Sub
    Public Overridable Sub Clear()
        SyncLock _Padlock
            m_ObjectList.Clear()
        End SyncLock
    End Sub
    Public Overridable Sub Remove(ByVal vObject As TObject)
        SyncLock _Padlock
            m_ObjectList.Remove(vObject)
        End SyncLock
    End Sub
    ''' <summary>
    ''' An index outside 0..Count-1 makes List throw ArgumentOutOfRangeException; IndexIsvalid
    ''' checks the same range.
    ''' </summary>
    Public Overridable Sub RemoveAt(ByVal nIndex As Integer)
        SyncLock _Padlock
            m_ObjectList.RemoveAt(nIndex)
        End SyncLock
    End Sub
    Public Function IndexOf(ByVal vObject As TObject) As Integer
        IndexOf=m_ObjectList.IndexOf(vObject)
    End Function
    Public Function IndexIsvalid(ByVal nIndex As Integer) As Boolean
        IndexIsvalid=nIndex>=0 AndAlso nIndex<Count
    End Function
    Public Default ReadOnly Property Item(ByVal nIndex As Integer) As TObject
        Get
            Return m_ObjectList(nIndex)
        End Get
    End Property
    ''' <summary>
    ''' Returns the same element as the default Item indexer.
    ''' </summary>
    Public ReadOnly Property Values(ByVal nIndex As Integer) As TObject
        Get
            Return m_ObjectList(nIndex)
        End Get
    End Property
    Public Overridable Function Contains(ByVal vObject As TObject) As Boolean
        Return m_ObjectList.Contains(vObject)
    End Function
End Class
End Namespace
