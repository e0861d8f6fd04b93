' Maps names to integer positions and keeps those positions in step as items are inserted into or
' removed from the sequence they point into. The CallBefore methods adjust every stored position
' for an insertion or removal at a given spot. ChangeName moves a position from one name to
' another.
Namespace lbDrawEngine.lbnUtilities
''' <summary>
''' Mutable holder for a position. Changing Index through it leaves the SortedList's entries
''' untouched, which lets the shifting loops run inside For Each.
''' </summary>
Class CIndex
    Private m_Index As Integer=0
    Public Property Index() As Integer
        Get
            Return m_Index
        End Get
        Set(ByVal Value As Integer)
            m_Index=Value
        End Set
    End Property
    Public Sub New(ByVal nIndex As Integer)
        m_Index=nIndex
    End Sub
End Class
Public Class NameToIndex
    Private m_NameList As New SortedList(Of String,CIndex)
    ''' <summary>
    ''' Empty names and names already present are ignored, so a repeated Add keeps the first
    ''' position.
    ''' </summary>
    Public Sub Add(ByVal Name As String,ByVal nIndex As Integer)
        If Len(Name)>0 AndAlso m_NameList.ContainsKey(Name)=False Then
            m_NameList.Add(Name,New CIndex(nIndex))
        End If
    End Sub
    Public Sub Remove(ByVal Name As String)
        m_NameList.Remove(Name)
    End Sub
    ''' <summary>
    ''' Positions at or after nInsertAt move up by nInsertCount: names at 0, 2 and 5 with two items
    ''' inserted at 2 end up at 0, 4 and 7. A negative nInsertAt changes nothing.
    ''' </summary>
    Public Sub CallBeforeInsert(ByVal nInsertAt As Integer,Optional ByVal nInsertCount As Integer=1)
        If nInsertAt<0 Then Exit Sub
        For Each kv As KeyValuePair(Of String,CIndex) In m_NameList
            If kv.Value.Index>=nInsertAt Then kv.Value.Index+=nInsertCount
        Next
    End Sub
    ''' <summary>
    ''' Returns False without changes if NewName is already taken. When OldName exists, its stored
    ''' position replaces RenamedIndex, and an empty NewName only removes the old name.
    ''' </summary>
    Public Function ChangeName(ByVal OldName As String,ByVal NewName As String,ByVal RenamedIndex As Integer) As Boolean
        If Len(NewName)>0 AndAlso m_NameList.ContainsKey(NewName) Then Return False
        If Len(OldName)>0 Then
            If m_NameList.ContainsKey(OldName) Then
                RenamedIndex=m_NameList(OldName).Index
                m_NameList.Remove(OldName)
            End If
        End If
        If Len(NewName)>0 Then Add(NewName,RenamedIndex)
        Return True
    End Function
    ''' <summary>
    ''' Drops the name; every stored index after the removed one shifts down by one.
    ''' </summary>
    Public Sub CallBeforeRemove(ByVal Name As String)
        If m_NameList.ContainsKey(Name) Then
            Dim nRemovedAt As Integer=m_NameList(Name).Index
            m_NameList.Remove(Name)
            For Each kv As KeyValuePair(Of String,CIndex) In m_NameList
                If kv.Value.Index>nRemovedAt Then kv.Value.Index-=1
            Next
        End If
    End Sub
    Public Sub Clear()
        m_NameList.Clear()
    End Sub
    Public Function Count() As Integer
        Return m_NameList.Count
    End Function
    ''' <summary>
    ''' Both get and set throw KeyNotFoundException for an unknown name.
    ''' </summary>
    Public Default Property Item(ByVal Name As String) As Integer
        Get
            Return m_NameList(Name).Index
        End Get
        Set(ByVal value As Integer)
            m_NameList(Name).Index=value
        End Set
    End Property
    Public Function IndexOf(ByVal Name As String) As Integer
        Return m_NameList(Name).Index
    End Function
    Public Function ContainsKey(ByVal Name As String) As Boolean
        Return m_NameList.ContainsKey(Name)
    End Function
End Class
End Namespace
