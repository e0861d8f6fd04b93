' Keeps a name-to-position map for a positional list. Each position lives in a mutable CIndex, so
' insertions and removals can shift stored positions in place while the sorted list is being
' enumerated. Owners call CallBeforeInsert before adding at a position and CallBeforeRemove when a
' named item goes away. Add skips empty and duplicate names, and ChangeName keeps a renamed entry
' at its old position.
Namespace Utilities
    ''' <summary>
    ''' Dùng làm index nhưng là class để có thể thay đổi giá trị, chỉ dành cho NameToIndex
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class CIndex
        ''' <summary>
        ''' CIndex is held by reference in the map, so setting Index updates an entry without
        ''' writing through the SortedList, which would break the For Each loops below.
        ''' </summary>
        Dim m_Index As Integer
        Public Property Index() As Integer
            Get
                Return m_Index
            End Get
            Set(ByVal value As Integer)
                m_Index = value
            End Set
        End Property

        Sub New(ByVal nIndex As Integer)
            MyBase.New()
            m_Index = nIndex
        End Sub
    End Class
    ''' <summary>
    ''' Dùng để query đối tượng bằng Name theo dạng dictionary
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NameToIndex
        Private m_NameList As SortedList(Of String, CIndex)

        Public Sub New()
            m_NameList = New SortedList(Of String, CIndex)
        End Sub


        Public Sub Add(ByVal Name As String, ByVal nIndex As Integer)
            ' Empty or Nothing names (Len 0) and names already present are skipped, so the first
            ' position recorded for a name stays.
            If Len(Name) > 0 AndAlso (Not m_NameList.ContainsKey(Name)) Then
                m_NameList.Add(Name, New CIndex(nIndex))
            End If
        End Sub

        Public Sub Remove(ByVal Name As String)
            m_NameList.Remove(Name)
        End Sub

        Public Sub CallBeforeInsert(ByVal nInsertAt As Integer, Optional ByVal nInsertCount As Integer = 1)
            ' A negative nInsertAt, such as the -1 default from InnerAdd, shifts nothing.
            If nInsertAt < 0 Then

            Else
                For Each enumerator As KeyValuePair(Of String, CIndex) In m_NameList
                    ' Positions at or above the insert point move up: names at 0, 2 and 3, with
                    ' nInsertAt 2 and nInsertCount 1, end at 0, 3 and 4.
                    If enumerator.Value.Index >= nInsertAt Then
                        enumerator.Value.Index = enumerator.Value.Index + nInsertCount
                    End If
                Next
            End If
        End Sub

        Public Function ChangeName(ByVal OldName As String, ByVal NewName As String, ByVal RenamedIndex As Integer) As Boolean
            ' A non-empty NewName that is already taken fails here, before anything changes.
            If Len(NewName) > 0 AndAlso m_NameList.ContainsKey(NewName) Then
                Return False
            End If

            If Len(OldName) > 0 Then
                If m_NameList.ContainsKey(OldName) Then
                    ' A known OldName replaces RenamedIndex with its stored position, so
                    ' RenamedIndex is used only when OldName is empty or unknown.
                    RenamedIndex = m_NameList.Item(OldName).Index
                    m_NameList.Remove(OldName)
                End If
            End If

            ' An empty NewName leaves the old entry removed, so renaming to empty drops the name.
            If Len(NewName) > 0 Then
                Add(NewName, RenamedIndex)
            End If
            Return True
        End Function

        ''' <summary>
        ''' Unknown names are ignored, and nothing shifts.
        ''' </summary>
        Public Sub CallBeforeRemove(ByVal Name As String)
            If m_NameList.ContainsKey(Name) Then
                Dim nRemovedAt As Integer = m_NameList.Item(Name).Index
                m_NameList.Remove(Name)
                For Each enumerator As KeyValuePair(Of String, CIndex) In m_NameList
                    ' Only positions above the removed one move down: removing the name at 1 from
                    ' names at 0, 1 and 3 leaves 0 and 2.
                    If enumerator.Value.Index > nRemovedAt Then
                        enumerator.Value.Index = enumerator.Value.Index - 1
                    End If
                Next
            End If
        End Sub

        Public Sub Clear()
            Me.m_NameList.Clear()
        End Sub

        Public Function Count() As Integer
            Return m_NameList.Count
        End Function

        Default Public Property ItemOf(ByVal Name As String) As Integer
            Get
                ' Throws KeyNotFoundException for an unknown name; the setter can't add a new name
                ' either.
                Return m_NameList.Item(Name).Index
            End Get
            Set(ByVal value As Integer)
                m_NameList.Item(Name).Index = value
            End Set
        End Property

        Public Function IndexOf(ByVal Name As String) As Integer
            ' Unlike MyCollectionBase.IndexOf, this throws KeyNotFoundException for an unknown
            ' name instead of returning -1.
            Return m_NameList.Item(Name).Index
        End Function

        Public Function ContainsKey(ByVal Name As String) As Boolean
            Return Me.m_NameList.ContainsKey(Name)
        End Function
    End Class

End Namespace
