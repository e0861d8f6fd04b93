' Generic collection bases for the program's object lists. MyCollectionBase stores objects under
' an integer key in a key-sorted list and keeps a NameToIndex that maps names to positions.
' Callers supply both the key and the position, and the base shifts the stored positions as items
' are inserted or removed. MyKeyListBase is a string-keyed sorted list that ignores duplicate
' keys, and MyListBase is an ordered list with optional insertion at a position. Subclasses reach
' the underlying stores through the protected fields.
Namespace Utilities
    Public Class MyCollectionBase(Of TObject)
        ''' <summary>
        ''' Maps an integer key to its object. Enumeration and ItemEx positions follow ascending key
        ''' order, not insertion order.
        ''' </summary>
        Protected m_ObjectList As SortedList(Of Integer, TObject)
        ''' <summary>
        ''' Maps a name to a position. These positions are the ObjectIndex values passed to InnerAdd
        ''' and are separate from the IntKey values.
        ''' </summary>
        Protected m_NameToIndex As NameToIndex

        Public Sub New()
            m_ObjectList = New SortedList(Of Integer, TObject)
            m_NameToIndex = New NameToIndex()
        End Sub

        Public ReadOnly Property InnerCount() As Integer
            Get
                Return m_ObjectList.Count
            End Get
        End Property

        Private Sub LoopAll()
            For Each enumerator As KeyValuePair(Of Integer, TObject) In Me.m_ObjectList

            Next
        End Sub

        ''' <summary>
        ''' With nInsertAt at -1, stored positions stay as they are; with nInsertAt at 2, every
        ''' stored position of 2 or more goes up by one before this name is recorded at ObjectIndex.
        ''' An empty or already used name is not recorded, though the object is still added.
        ''' SortedList.Add throws if IntKey is already present.
        ''' </summary>
        Public Overridable Sub InnerAdd(ByVal IntKey As Integer, ByVal ObjectName As String, ByVal vObject As TObject, ByVal ObjectIndex As Integer, Optional ByVal nInsertAt As Integer = -1)
            m_NameToIndex.CallBeforeInsert(nInsertAt)
            m_NameToIndex.Add(ObjectName, ObjectIndex)
            Me.m_ObjectList.Add(IntKey, vObject)
        End Sub

        ''' <summary>
        ''' A String is looked up as a name and throws KeyNotFoundException if the name is unknown,
        ''' unlike IndexOf, which returns -1. Any other value goes through CInt, so a Double 2.6
        ''' becomes 3.
        ''' </summary>
        Friend Function F_GetIndex(ByVal vIndex As Object) As Integer
            If TypeOf vIndex Is String Then
                Return Me.m_NameToIndex.IndexOf(CStr(vIndex))
            Else
                Return CInt(vIndex)
            End If
        End Function

        ''' <summary>
        ''' Empties the object list and the name map together.
        ''' </summary>
        Public Overridable Sub Clear()
            m_ObjectList.Clear()
            m_NameToIndex.Clear()
        End Sub

        Public Overridable Sub InnerRemove(ByVal IntKey As Integer, ByVal ObjectName As String)
            ' This name's entry is dropped, and positions stored after it are shifted down by one.
            m_NameToIndex.CallBeforeRemove(ObjectName)
            ' SortedList.Remove does nothing when IntKey is not present.
            Me.m_ObjectList.Remove(IntKey)
        End Sub

        Public Default ReadOnly Property ItemOf(ByVal IntKey As Integer) As TObject
            Get
                ' Throws KeyNotFoundException for a key that is not present.
                Return Me.m_ObjectList.Item(IntKey)
            End Get
        End Property

        Public ReadOnly Property ItemEx(ByVal nIndex As Integer) As TObject
            Get
                ' nIndex is a 0-based position in ascending key order: with keys 5, 10 and 20,
                ' ItemEx(1) is the object under key 10.
                Return Me.m_ObjectList.Values.Item(nIndex)
            End Get
        End Property

        ''' <summary>
        ''' Returns -1 for an unknown name instead of throwing.
        ''' </summary>
        Public ReadOnly Property IndexOf(ByVal ObjectName As String) As Integer
            Get
                If Me.m_NameToIndex.ContainsKey(ObjectName) Then
                    Return Me.m_NameToIndex.ItemOf(ObjectName)
                End If
                Return -1
            End Get
        End Property


        Public Function ContainsKey(ByVal IntKey As Integer) As Boolean
            Return Me.m_ObjectList.ContainsKey(IntKey)
        End Function

        Public Function ContainsName(ByVal ObjectName As String) As Boolean
            Return Me.m_NameToIndex.ContainsKey(ObjectName)
        End Function

        ''' <summary>
        ''' Uses the default equality comparer and returns the Boolean boxed as Object.
        ''' </summary>
        Public Function Contains(ByVal vObject As TObject) As Object
            Return Me.m_ObjectList.ContainsValue(vObject)
        End Function

        ''' <summary>
        ''' Trả về True nếu đổi tên thành công
        ''' </summary>
        ''' <param name="OldName"></param>
        ''' <param name="NewName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeName(ByVal ObjectIndex As Integer, ByVal OldName As String, ByVal NewName As String) As Boolean
            ' Returns False only when NewName is non-empty and already in use; in every other case
            ' it returns True.
            Return Me.m_NameToIndex.ChangeName(OldName, NewName, ObjectIndex)
        End Function

    End Class

    ''' <summary>
    ''' Keeps objects under unique string keys. Values and RemoveAt address entries by their
    ''' position in sorted key order.
    ''' </summary>
    Public Class MyKeyListBase(Of TObject)
        Protected m_KeyList As SortedList(Of String, TObject)

        Public Sub New()
            Me.m_KeyList = New SortedList(Of String, TObject)
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.m_KeyList.Count
            End Get
        End Property

        ''' <summary>
        ''' Count - 1, so -1 when the list is empty. With LBound fixed at 0, a For loop from LBound
        ''' to UBound runs zero times on an empty list.
        ''' </summary>
        Public ReadOnly Property UBound() As Integer
            Get
                Return Me.m_KeyList.Count - 1
            End Get
        End Property

        Public ReadOnly Property LBound() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overridable Sub Add(ByVal sKey As String, ByVal vObject As TObject)
            ' A duplicate key is ignored silently, and the first object stays.
            If Not Me.m_KeyList.ContainsKey(sKey) Then
                Me.m_KeyList.Add(sKey, vObject)
            End If
        End Sub

        Public Overridable Sub Clear()
            Me.m_KeyList.Clear()
        End Sub

        Public Overridable Sub Remove(ByVal sKey As String)
            ' A key that is not present is ignored.
            Me.m_KeyList.Remove(sKey)
        End Sub

        Public Overridable Sub RemoveAt(ByVal nIndex As Integer)
            Me.m_KeyList.RemoveAt(nIndex)
        End Sub

        Public Function IndexIsvalid(ByVal nIndex As Integer) As Boolean
            Return nIndex >= 0 AndAlso nIndex < Count
        End Function


        Public Default ReadOnly Property Item(ByVal sKey As String) As TObject
            Get
                Return Me.m_KeyList.Item(sKey)
            End Get
        End Property

        ''' <summary>
        ''' Position in sorted key order: keys "b" then "a" added in that order give Values(0) as
        ''' the object stored under "a".
        ''' </summary>
        Public ReadOnly Property Values(ByVal nIndex As Integer) As TObject
            Get
                Return Me.m_KeyList.Values.Item(nIndex)
            End Get
        End Property

        Public Function Contains(ByVal vObject As TObject) As Boolean
            Return Me.m_KeyList.ContainsValue(vObject)
        End Function

        Public Function ContainsKey(ByVal sKey As String) As Boolean
            Return Me.m_KeyList.ContainsKey(sKey)
        End Function

    End Class

    Public Class MyListBase(Of TObject)
        Protected m_ObjectList As List(Of TObject)

        Public Sub New()
            Me.m_ObjectList = New List(Of TObject)
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.m_ObjectList.Count
            End Get
        End Property

        Public ReadOnly Property UBound() As Integer
            Get
                Return Me.m_ObjectList.Count - 1
            End Get
        End Property

        Public ReadOnly Property LBound() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overridable Sub Add(ByVal vObject As TObject, Optional ByVal nInsertAt As Integer = -1)
            ' Inserts only when nInsertAt is from 0 to Count - 1; -1, Count or anything larger
            ' appends. With 3 items, nInsertAt 1 shifts the old items 1 and 2 to positions 2 and
            ' 3.
            If nInsertAt >= 0 AndAlso nInsertAt < Me.Count Then
                Me.m_ObjectList.Insert(nInsertAt, vObject)
            Else
                Me.m_ObjectList.Add(vObject)
            End If
        End Sub

        Public Overridable Sub Clear()
            Me.m_ObjectList.Clear()
        End Sub

        Public Overridable Sub Remove(ByVal vObject As TObject)
            ' Removes only the first equal item, and does nothing if none matches.
            Me.m_ObjectList.Remove(vObject)
        End Sub

        Public Overridable Sub RemoveAt(ByVal nIndex As Integer)
            Me.m_ObjectList.RemoveAt(nIndex)
        End Sub

        Public Function IndexOf(ByVal vObject As TObject) As Integer
            ' Returns -1 when the object is absent.
            Return Me.m_ObjectList.IndexOf(vObject)
        End Function

        Public Function IndexIsvalid(ByVal nIndex As Integer) As Boolean
            Return nIndex >= 0 AndAlso nIndex < Count
        End Function

        Public Default ReadOnly Property Item(ByVal nIndex As Integer) As TObject
            Get
                Return Me.m_ObjectList.Item(nIndex)
            End Get
        End Property

        ''' <summary>
        ''' Returns the Boolean boxed as Object.
        ''' </summary>
        Public Function Contains(ByVal vObject As TObject) As Object
            Return Me.m_ObjectList.Contains(vObject)
        End Function
    End Class

End Namespace
