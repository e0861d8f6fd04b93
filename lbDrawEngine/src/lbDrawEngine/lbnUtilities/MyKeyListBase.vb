' Wraps a SortedList so keyed objects stay ordered by key. Positional access through Values and
' RemoveAt therefore follows key order, not the order of the Add calls.
Namespace lbDrawEngine.lbnUtilities
Public Class MyKeyListBase(Of TKey,Tobject)
    Protected m_KeyList As New SortedList(Of TKey,Tobject)
    Public ReadOnly Property Count() As Integer
        Get
            Return m_KeyList.Count
        End Get
    End Property
    Public ReadOnly Property UBound() As Integer
        Get
            Return m_KeyList.Count-1
        End Get
    End Property
    Public ReadOnly Property LBound() As Integer
        Get
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' A key that is already present is ignored, so the first object stored under it is kept and no
    ''' exception is raised.
    ''' </summary>
    Public Overridable Sub Add(ByVal key As TKey,ByVal vObject As Tobject)
        If m_KeyList.ContainsKey(key) Then Return
        m_KeyList.Add(key,vObject)
    End Sub
    Public Overridable Sub Clear()
        m_KeyList.Clear()
    End Sub
    Public Overridable Sub Remove(ByVal key As TKey)
        m_KeyList.Remove(key)
    End Sub
    Public Overridable Sub RemoveAt(ByVal nIndex As Integer)
        m_KeyList.RemoveAt(nIndex)
    End Sub
    Public Function IndexIsvalid(ByVal nIndex As Integer) As Boolean
        IndexIsvalid=nIndex>=0 AndAlso nIndex<Count
    End Function
    ''' <summary>
    ''' A missing key raises KeyNotFoundException from SortedList.
    ''' </summary>
    Public Default ReadOnly Property item(ByVal key As TKey) As Tobject
        Get
            Return m_KeyList(key)
        End Get
    End Property
    Public ReadOnly Property Values(ByVal nIndex As Integer) As Tobject
        Get
            Return m_KeyList.Values(nIndex)
        End Get
    End Property
    ''' <summary>
    ''' Compares values one by one, so the cost grows with Count, unlike the keyed lookup in
    ''' ContainsKey.
    ''' </summary>
    Public Function Contains(ByVal vObject As Tobject) As Boolean
        Return m_KeyList.ContainsValue(vObject)
    End Function
    Public Function ContainsKey(ByVal key As Tkey) As Boolean
        Return m_KeyList.ContainsKey(key)
    End Function
End Class
End Namespace
