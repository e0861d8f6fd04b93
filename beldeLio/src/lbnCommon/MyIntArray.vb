' Keeps a growable list of Integer values in an over-allocated array, tracking the logical Count
' apart from the allocated capacity, plus two counters: the highest index written with a positive
' value and the last ID handed out. All growth goes through ExpandArray, which also raises Count
' when asked for an index past it. Inserts and removals shift elements with CopyMemory, which
' copies through a temporary pinned buffer. Add() and Insert(nIndex) take new values from AllocID,
' so the list can hold an ordered set of generated IDs. Read and Write store the counters and the
' first Count values in one fixed order.
Imports System.Runtime.InteropServices

Namespace lbnCommon
Public Class MyIntArray
    Implements IReadWrite

    ''' <summary>
    ''' Number of spare slots added beyond the requested index on each growth, so a run of Add calls
    ''' does not reallocate every time; for example, growing to index 9 with 100 gives a capacity of
    ''' 110.
    ''' </summary>
    Protected m_ExpandSize As Integer = 100
    Protected m_IntArray() As Integer
    Protected m_Count As Integer = 0
    ''' <summary>
    ''' Allocated length of m_IntArray; zero means no storage has been created, which CopyMemory and
    ''' EmptyElemnt use to tell that there is nothing to copy.
    ''' </summary>
    Private m_MemoryCount As Integer = 0
    ''' <summary>
    ''' Highest index written with a positive value through Item or Add; Insert also bumps it,
    ''' Remove leaves it unchanged, and Contains scans only up to it.
    ''' </summary>
    Protected m_LastUsedIndex As Integer = 0
    ''' <summary>
    ''' Last value handed out by AllocID; Clear resets it so the next ID is 1.
    ''' </summary>
    Private m_MaxID As Integer = 0

    Public ReadOnly Property LastUsedIndex() As Integer
        Get
            Return m_LastUsedIndex
        End Get
    End Property

    Friend Function AllocID() As Integer
        m_MaxID = m_MaxID + 1
        Return m_MaxID
    End Function

    ''' <summary>
    ''' ExpandArray also raises Count, so New(5) starts with five zero entries, while New(0) calls
    ''' ExpandArray(-1), which leaves no storage at all.
    ''' </summary>
    Public Sub New(ByVal nInitCount As Integer)
        ExpandArray(nInitCount - 1)
    End Sub

    Public Sub New(ByVal oSour As MyIntArray)
        CopyFrom(oSour)
    End Sub

    ''' <summary>
    ''' Growing goes through ExpandArray, which raises Count. Shrinking does not lower Count; it
    ''' only zeroes the entries from nNewCount to the old end.
    ''' </summary>
    Public Sub Resize(ByVal nNewCount As Integer)
        Dim nChanged As Integer = m_Count
        Me.ExpandArray(nNewCount - 1)
        If nNewCount > nChanged Then
            Return
        End If
        If nNewCount < nChanged Then
            For nIndex As Integer = nNewCount To nChanged - 1
                Me(nIndex) = 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Searches only the first Count entries, so spare capacity is never matched; returns -1 when
    ''' there is no storage or no match.
    ''' </summary>
    Public Function IndexOf(ByVal ID As Integer) As Integer
        If m_IntArray Is Nothing Then
            Return -1
        End If
        Return Array.IndexOf(m_IntArray, ID, 0, m_Count)
    End Function

    ''' <summary>
    ''' Only a positive write moves LastUsedIndex; writing zero or a negative value leaves it where
    ''' it was.
    ''' </summary>
    Default Public Property Item(ByVal nIndex As Integer) As Integer
        Get
            Return m_IntArray(nIndex)

        End Get
        Set(ByVal value As Integer)
            m_IntArray(nIndex) = value
            If value > 0 Then
                UpdateLastUsedIndex(nIndex)
            End If
        End Set
    End Property

    Private Sub UpdateLastUsedIndex(ByVal nIndex As Integer)
        If m_LastUsedIndex < nIndex Then
            m_LastUsedIndex = nIndex
        End If
    End Sub

    ''' <summary>
    ''' Appends a freshly allocated ID and returns it.
    ''' </summary>
    Public Overridable Overloads Function Add() As Integer
        ' allocate a new index
        Dim nNewIndex As Integer = AllocID()
        Add(nNewIndex)
        Return nNewIndex
    End Function

    ''' <summary>
    ''' Count is raised first, so ExpandArray(m_Count - 1) only has to make sure the capacity covers
    ''' the new last slot.
    ''' </summary>
    Public Overridable Overloads Sub Add(ByVal value As Integer)
        m_Count += 1
        ExpandArray(m_Count - 1)
        m_IntArray(m_Count - 1) = value
        If value > 0 Then
            UpdateLastUsedIndex(m_Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Reads through Item from 0 to LastUsedIndex rather than Count, so entries that were only ever
    ''' given zero or negative values past that index are not searched.
    ''' </summary>
    Public Function Contains(ByVal value As Integer) As Boolean
        If m_IntArray Is Nothing Then
            Return False
        End If
        For i As Integer = 0 To LastUsedIndex
            If Item(i) = value Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Overloads Sub Add(ByVal arrValues() As Integer)
        For i As Integer = 0 To arrValues.GetUpperBound(0)
            Add(arrValues(i))
        Next
    End Sub

    ''' <summary>
    ''' A negative position appends the new ID instead of inserting it.
    ''' </summary>
    Public Overloads Function Insert(ByVal nIndex As Integer) As Integer
        If nIndex < 0 Then
            Return Add()
        End If

        Dim nNewIndex As Integer = AllocID()
        Insert(nNewIndex, nIndex)
        Return nNewIndex
    End Function

    ''' <summary>
    ''' Positions past the last element append instead. Otherwise the tail is shifted up by one; for
    ''' [a,b,c] with x inserted at 1, nCopy is 2, [b,c] moves to index 2 giving [a,b,b,c], and then
    ''' index 1 becomes x, giving [a,x,b,c].
    ''' </summary>
    Public Overloads Sub Insert(ByVal value As Integer, ByVal nIndex As Integer)
        If nIndex > UBound() Then
            Add(value)
            Return
        End If

        Dim nCopy As Integer = m_Count - nIndex

        m_Count += 1
        ExpandArray(m_Count - 1)
        CopyMemory(nIndex, nCopy, nIndex + 1)
        Me(nIndex) = value
        m_LastUsedIndex += 1
    End Sub

    ''' <summary>
    ''' Same shift as the single-value Insert, but the tail moves up by the number of inserted
    ''' values before they are written in order from nIndex.
    ''' </summary>
    Public Overloads Sub Insert(ByVal values() As Integer, ByVal nIndex As Integer)
        If nIndex > UBound() Then
            Add(values)
            Return
        End If

        Dim nAmount As Integer = values.GetLength(0)
        Dim nCopy As Integer = m_Count - nIndex

        m_Count += nAmount
        ExpandArray(m_Count - 1)
        CopyMemory(nIndex, nCopy, nIndex + nAmount)
        For i As Integer = 0 To nAmount - 1
            Me(nIndex + i) = values(i)
        Next
        m_LastUsedIndex += values.Length
    End Sub

    ''' <summary>
    ''' Move a [ID] from index [MoveIndex] to index [DestIndex]
    ''' </summary>
    ''' <param name="MoveIndex">The index at which the [ID] is to be moved from</param>
    ''' <param name="DestIndex">The index at which the [ID] is to moved to</param>
    ''' <returns>No meaning</returns>
    Public Function MoveTo(ByVal MoveIndex As Integer, ByVal DestIndex As Integer) As Boolean
        Dim nMovedID As Integer
        If MoveIndex = DestIndex Then
            Return False
        End If
        ' Moving towards the front shifts the elements between the two indices up by one; for
        ' [a,b,c,d], MoveTo(3,1) gives [a,d,b,c]. Moving towards the back shifts them down
        ' instead.
        If MoveIndex > DestIndex Then
            nMovedID = Me(MoveIndex)
            For i As Integer = MoveIndex To DestIndex + 1 Step -1
                Me(i) = Me(i - 1)
            Next
            Me(DestIndex) = nMovedID
        Else
            nMovedID = Me(MoveIndex)
            For i As Integer = MoveIndex To DestIndex - 1
                Me(i) = Me(i + 1)
            Next
            Me(DestIndex) = nMovedID
        End If

    End Function
    Public Sub Swap(ByVal IndexA As Integer, ByVal IndexB As Integer)
        If IndexA = IndexB Then
            Return
        End If
        Dim tempID As Integer = Me(IndexA)
        Me(IndexA) = Me(IndexB)
        Me(IndexB) = tempID
    End Sub
    ''' <summary>
    ''' Out-of-range indices are ignored. The tail shifts down one slot and the vacated last slot is
    ''' zeroed; for [a,b,c,d], removing 1 gives [a,c,d,0] with Count 3.
    ''' </summary>
    Public Sub Remove(ByVal nIndex As Integer)

        If m_Count < 1 OrElse nIndex < 0 OrElse (nIndex > m_Count - 1) Then
            Return

        End If

        Dim nCopy As Integer = m_Count - 1 - nIndex
        Dim nLast As Integer = m_Count - 1
        CopyMemory(nIndex + 1, nCopy, nIndex)
        Me(nLast) = 0

        m_Count -= 1
    End Sub

    ''' <summary>
    ''' Both bounds are clamped into 0..Count-1 and swapped if they are reversed, so any pair of
    ''' integers removes at least one element when the list is not empty.
    ''' </summary>
    Public Sub Remove(ByVal nStartIndex As Integer, ByVal nEndIndex As Integer)
        If (m_Count < 1) Then
            Return
        End If
        If (nStartIndex < 0) Then
            nStartIndex = 0
        End If
        If nStartIndex > m_Count - 1 Then
            nStartIndex = m_Count - 1
        End If
        If nEndIndex < 0 Then
            nEndIndex = 0
        End If
        If nEndIndex > m_Count - 1 Then
            nEndIndex = m_Count - 1
        End If
        If nEndIndex < nStartIndex Then
            Dim nTemp As Integer = nStartIndex
            nStartIndex = nEndIndex
            nEndIndex = nTemp
        End If
        ' Checks each removed value against the current m_MaxID in turn; removing [5,4] with
        ' m_MaxID 5 lowers it to 4 and then to 3.
        For i As Integer = nStartIndex To nEndIndex
            If m_MaxID = m_IntArray(i) Then
                m_MaxID -= 1
            End If
        Next
        Dim nLastIndex As Integer = m_Count - 1
        Dim nNewLastIndex As Integer = nLastIndex - (nEndIndex - nStartIndex)
        Dim nCopy As Integer = m_Count - 1 - nEndIndex

        ' For six elements [a..f] with 1..2 removed, nCopy is 3 and [d,e,f] moves to index 1,
        ' giving [a,d,e,f,e,f]; slots 4 and 5 are then zeroed and Count drops to 4.
        CopyMemory(nEndIndex + 1, nCopy, nStartIndex)
        For i As Integer = nNewLastIndex To nLastIndex
            m_IntArray(i) = 0
        Next
        m_Count -= nEndIndex - nStartIndex + 1
    End Sub

    ''' <summary>
    ''' Copies through a separate temporary buffer, so an overlapping source and destination work in
    ''' either direction. Returns at once when there is no storage or nothing to copy.
    ''' </summary>
    Private Sub CopyMemory(ByVal nSourIndex As Integer, ByVal nCopyCount As Integer, ByVal nDestIndex As Integer)
        If m_MemoryCount < 1 OrElse nCopyCount < 1 Then
            Return
        End If

        Dim array(nCopyCount - 1) As Integer
        Dim gch As GCHandle = GCHandle.Alloc(array, GCHandleType.Pinned)
        Dim ptr As System.IntPtr = gch.AddrOfPinnedObject()

        Marshal.Copy(m_IntArray, nSourIndex, ptr, nCopyCount)
        Marshal.Copy(ptr, m_IntArray, nDestIndex, nCopyCount)
        gch.Free()
    End Sub

    ''' <summary>
    ''' Returns a new array holding the elements StartIndex through EndIndex inclusive.
    ''' </summary>
    Friend Function F_GetArrayForSort(ByVal StartIndex As Integer, ByVal EndIndex As Integer) As Integer()
        Dim nCopyCount As Integer
        Dim aryIDForSort(EndIndex - StartIndex) As Integer

        Dim gch As GCHandle = GCHandle.Alloc(aryIDForSort, GCHandleType.Pinned)
        Dim ptr As System.IntPtr = gch.AddrOfPinnedObject()

        nCopyCount = EndIndex - StartIndex + 1
        Marshal.Copy(m_IntArray, StartIndex, ptr, nCopyCount)
        gch.Free()
        Return aryIDForSort
    End Function
    ''' <summary>
    ''' Writes arrSort back over StartIndex through EndIndex without changing Count or capacity.
    ''' </summary>
    Friend Sub F_SetArrayForSort(ByVal arrSort() As Integer, ByVal StartIndex As Integer, ByVal EndIndex As Integer)
        Dim nCopyCount As Integer = EndIndex - StartIndex + 1
        Dim gch As GCHandle = GCHandle.Alloc(arrSort, GCHandleType.Pinned)
        Dim ptr As System.IntPtr = gch.AddrOfPinnedObject()
        Marshal.Copy(ptr, m_IntArray, StartIndex, nCopyCount)
        gch.Free()
    End Sub
    ''' <summary>
    ''' Copies the same index range from another instance, so the range must lie within both storage
    ''' arrays.
    ''' </summary>
    Public Sub CopyFrom(ByVal oSourceIntArray As MyIntArray, ByVal StartIndex As Integer, ByVal EndIndex As Integer)
        F_SetArrayForSort(oSourceIntArray.F_GetArrayForSort(StartIndex, EndIndex), StartIndex, EndIndex)
    End Sub

    ''' <summary>
    ''' Zeroes the range by copying from a fresh zero-filled buffer; ranges that are reversed,
    ''' negative or past capacity are ignored.
    ''' </summary>
    Private Sub EmptyElemnt(ByVal nStartIndex As Integer, ByVal nEndIndex As Integer)
        If nEndIndex < nStartIndex OrElse nStartIndex < 0 OrElse nEndIndex >= m_MemoryCount Then
            Return
        End If

        Dim nRemaveCount As Integer = nEndIndex - nStartIndex + 1
        Dim array(nRemaveCount - 1) As Integer
        Dim gch As GCHandle = GCHandle.Alloc(array, GCHandleType.Pinned)
        Dim ptr As System.IntPtr = gch.AddrOfPinnedObject()

        Marshal.Copy(ptr, m_IntArray, nStartIndex, nRemaveCount)
        gch.Free()
    End Sub

    ''' <summary>
    ''' Drops the storage and resets every counter; ExpandSize is kept.
    ''' </summary>
    Public Sub Clear()
        m_MaxID = 0
        If m_MemoryCount > 0 Then
            m_IntArray = Nothing
        End If
        m_Count = 0
        m_MemoryCount = 0
        m_LastUsedIndex = 0
    End Sub

    Public Property Count() As Integer
        Get
            Return m_Count
        End Get

        Set(ByVal value As Integer)
            Dim nOldCount As Integer
            If value < 0 Then
                value = 0
            End If
            ' Zero or less clears everything. Otherwise Count is set directly, which can lower it
            ' unlike Resize, and any cut-off tail is zeroed.
            If value = 0 Then
                Clear()
                Return
            End If
            nOldCount = m_Count
            ExpandArray(value - 1)
            m_Count = value
            If value < nOldCount Then
                EmptyElemnt(value, nOldCount - 1)
            End If
        End Set

    End Property

    Public Function UBound() As Integer
        Return m_Count - 1
    End Function

    ''' <summary>
    ''' Grows the capacity to nIndex + 1 + ExpandSize when nIndex falls past it, keeping the
    ''' existing values, and raises Count to nIndex + 1 when needed. It never shrinks either value.
    ''' </summary>
    Protected Sub ExpandArray(ByVal nIndex As Integer)
        Try
            If nIndex > m_MemoryCount - 1 Then
                Dim nOldMemoryCount As Integer = m_MemoryCount
                m_MemoryCount = nIndex + 1 + m_ExpandSize

                If nOldMemoryCount > 0 Then
                    ReDim Preserve m_IntArray(m_MemoryCount - 1)
                Else
                    ReDim m_IntArray(m_MemoryCount - 1)
                End If
            End If
            If nIndex > m_Count - 1 Then
                m_Count = nIndex + 1
            End If

        Catch ex As System.Exception
            ' Any failure while resizing is reported as a NetGridException.
            Throw New NetGridException("Memory not enough")

        End Try

    End Sub
    ''' <summary>
    ''' Joins the first Count values with commas, for example "3,7,0".
    ''' </summary>
    Public Function GetValueList() As String
        Dim ret As String = ""
        For i As Integer = 0 To UBound()
            If i = 0 Then
                ret = CStr(m_IntArray(i))
            Else
                ret += "," + CStr(m_IntArray(i))
            End If
        Next
        Return ret
    End Function
    Public Property ExpandSize() As Integer
        Get
            Return m_ExpandSize
        End Get
        Set(ByVal value As Integer)
            ' Values below 1 are raised to 1, so growth always adds at least one spare slot.
            If value < 1 Then
                value = 1
            End If
            If value <> m_ExpandSize Then
                m_ExpandSize = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Copies the counters and allocates storage of the same capacity before copying the whole
    ''' source buffer; a Nothing source leaves this list cleared.
    ''' </summary>
    Public Sub CopyFrom(ByVal oSour As MyIntArray)
        Me.Clear()
        If oSour Is Nothing Then
            Return
        End If

        m_ExpandSize = oSour.ExpandSize

        m_MaxID = oSour.m_MaxID
        m_MemoryCount = oSour.m_MemoryCount
        m_Count = oSour.m_Count
        m_LastUsedIndex = oSour.m_LastUsedIndex
        If m_MemoryCount > 0 Then
            ReDim m_IntArray(m_MemoryCount - 1)

            Array.Copy(oSour.m_IntArray, m_IntArray, oSour.m_IntArray.GetLength(0))
        End If
    End Sub

    ''' <summary>
    ''' Field order must match Write. Storage is allocated at the stored capacity, but only Count
    ''' values are read.
    ''' </summary>
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        m_ExpandSize = rd.ReadInt32()
        m_Count = rd.ReadInt32()
        m_MemoryCount = rd.ReadInt32()
        m_LastUsedIndex = rd.ReadInt32()
        m_MaxID = rd.ReadInt32()
        If m_MemoryCount > 0 Then
            ReDim m_IntArray(m_MemoryCount - 1)
            For i As Integer = 0 To m_Count - 1
                m_IntArray(i) = rd.ReadInt32()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Writes five Int32 header fields, then the first Count values; no values are written when
    ''' there is no storage.
    ''' </summary>
    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(m_ExpandSize)
        wt.Write(m_Count)
        wt.Write(m_MemoryCount)
        wt.Write(m_LastUsedIndex)
        wt.Write(m_MaxID)
        If m_MemoryCount > 0 Then
            For i As Integer = 0 To m_Count - 1
                wt.Write(m_IntArray(i))
            Next
        End If

    End Sub
End Class
End Namespace
