' Maps names, without regard to case, to positions in some other list. Every key is upper-cased
' before use. Each position is held in a mutable CIndex object, so CallBeforeInsert and
' CallBeforeRemove can shift the stored positions in place while the sorted list is being
' enumerated, without changing the collection. Callers invoke them before changing the list that
' the positions refer to.
Namespace lbnCommon
''' <summary>
''' A reference type, so that changing Index through a KeyValuePair during enumeration updates the
''' stored entry.
''' </summary>
Class CIndex
    Private m_Index As Integer = 0
    Public Property Index() As Integer
        Get
            Return m_Index
        End Get
        Set(ByVal value As Integer)
            m_Index = value
        End Set
    End Property
    Public Sub New(ByVal nIndex As Integer)
        m_Index = nIndex
    End Sub
End Class
Public Class NameToIndex

    Private m_NameList As New SortedList(Of String, CIndex)
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Empty names and names already present are silently ignored.
    ''' </summary>
    Public Sub Add(ByVal Name As String, ByVal nIndex As Integer)
        Name = UCase(Name)
        If Len(Name) > 0 AndAlso Not m_NameList.ContainsKey(Name) Then
            m_NameList.Add(Name, New CIndex(nIndex))
        End If

    End Sub

    Public Sub Remove(ByVal Name As String)
        Name = UCase(Name)
        m_NameList.Remove(Name)
    End Sub

    ''' <summary>
    ''' Shifts up every position at or after nInsertAt; with entries at 2 and 5, inserting two at 3
    ''' leaves 2 and makes 5 into 7.
    ''' </summary>
    Public Sub CallBeforeInsert(ByVal nInsertAt As Integer, Optional ByVal nInsertCount As Integer = 1)
        If nInsertAt < 0 Then
            Return
        End If
        For Each Item As KeyValuePair(Of String, CIndex) In m_NameList

            If Item.Value.Index >= nInsertAt Then
                Item.Value.Index += nInsertCount
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fails only when NewName is already taken. An existing OldName supplies its own index in
    ''' place of RenamedIndex. An empty NewName just deletes OldName.
    ''' </summary>
    Public Function ChangeName(ByVal OldName As String, ByVal NewName As String, ByVal RenamedIndex As Integer) As Boolean
        OldName = UCase(OldName)
        NewName = UCase(NewName)
        If Len(NewName) > 0 AndAlso m_NameList.ContainsKey(NewName) Then
            Return False
        End If
        If Len(OldName) > 0 Then
            If m_NameList.ContainsKey(OldName) Then
                RenamedIndex = m_NameList(OldName).Index
                m_NameList.Remove(OldName)
            End If
        End If

        If Len(NewName) > 0 Then
            Me.Add(NewName, RenamedIndex)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Positions after the removed one drop by one, then the name is removed; a negative index
    ''' returns before the name is removed.
    ''' </summary>
    Public Sub CallBeforeRemove(ByVal Name As String, ByVal nRemoveAtIndex As Integer)
        If nRemoveAtIndex < 0 Then
            Return
        End If
        For Each Item As KeyValuePair(Of String, CIndex) In m_NameList

            If Item.Value.Index > nRemoveAtIndex Then
                Item.Value.Index -= 1
            End If
        Next

        Name = UCase(Name)
        If m_NameList.ContainsKey(Name) Then
            m_NameList.Remove(Name)
        End If
    End Sub

    Public Sub Clear()
        m_NameList.Clear()
    End Sub

    Public Function Count() As Integer
        Return m_NameList.Count
    End Function

    ''' <summary>
    ''' Unknown names throw KeyNotFoundException from the SortedList indexer; the same holds for
    ''' IndexOf.
    ''' </summary>
    Default Public Property Item(ByVal Name As String) As Integer
        Get
            Name = UCase(Name)
            Return m_NameList(Name).Index
        End Get
        Set(ByVal value As Integer)
            Name = UCase(Name)
            m_NameList(Name).Index = value
        End Set
    End Property

    Public Function IndexOf(ByVal Name As String) As Integer
        Name = UCase(Name)
        Return m_NameList(Name).Index
    End Function

    Public Function ContainsKey(ByVal Name As String) As Boolean
        Name = UCase(Name)
        Return m_NameList.ContainsKey(Name)
    End Function
End Class
End Namespace
