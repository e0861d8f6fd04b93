' Holds a growable array of integers whose logical count is kept apart from the allocated
' capacity, plus a counter that hands out increasing IDs. ExpandArray is the growth point for
' every add, insert and resize: it enlarges storage with ExpandSize spare slots and raises Count
' to cover the requested index. Inserts and removals shift the tail through CopyMemory, which
' stages the values in a temporary buffer. LastUsedIndex tracks the highest slot written with a
' positive value, and it bounds the scan in Contains and the search in the sorted subclass.
Namespace lbDrawEngine.lbnUtilities
Public Class MyIntArray
    ''' <summary>
    ''' Number of spare slots added beyond the requested index each time storage grows.
    ''' </summary>
    Protected m_ExpandSize As Integer=100
    Protected m_IntArray As Integer()
    Protected m_Count As Integer=0
    ''' <summary>
    ''' Highest index written with a positive value. Zero and negative writes leave it unchanged,
    ''' and Clear resets it.
    ''' </summary>
    Protected m_LastUsedIndex As Integer=0
    ''' <summary>
    ''' Allocated length of m_IntArray; 0 means nothing has been allocated yet.
    ''' </summary>
    Private m_MemoryCount As Integer=0
    ''' <summary>
    ''' Last ID handed out by AllocID; Clear and the Count setter with 0 reset it, so IDs restart at
    ''' 1.
    ''' </summary>
    Private m_MaxID As Integer=0
    Public ReadOnly Property LastUsedIndex() As Integer
        Get
            Return m_LastUsedIndex
        End Get
    End Property
    Friend Function AllocID() As Integer
        m_MaxID=m_MaxID+1
        Return m_MaxID
    End Function
    ''' <summary>
    ''' Growing goes through ExpandArray, which raises Count to nNewCount. Shrinking only zeroes
    ''' slots nNewCount through the old Count-1, and Count itself stays the same on that path.
    ''' </summary>
    Public Sub Resize(ByVal nNewCount As Integer)
        Dim I As Integer
        Dim nSourceCount As Integer=m_Count
        ExpandArray(nNewCount-1)
        If nNewCount>nSourceCount Then
        ElseIf nNewCount<nSourceCount Then
            For I=nNewCount To nSourceCount-1
                Me(I)=0
            Next
        End If
    End Sub
    ''' <summary>
    ''' Searches only the first Count slots, so spare capacity is ignored; returns -1 when nothing
    ''' is allocated or the value is absent.
    ''' </summary>
    Public Function IndexOf(ByVal ID As Integer) As Integer
        If m_IntArray Is Nothing Then Return -1
        Return Array.IndexOf(m_IntArray,ID,0,m_Count)
    End Function
    ''' <summary>
    ''' Any index below the capacity is accepted, including spare slots past Count. A positive value
    ''' written by the setter can raise LastUsedIndex.
    ''' </summary>
    Default Public Property Item(ByVal nIndex As Integer) As Integer
        Get
            Return m_IntArray(nIndex)
        End Get
        Set(ByVal Value As Integer)
            m_IntArray(nIndex)=Value
            If (Value>0) Then UpdateLastUsedIndex(nIndex)
        End Set
    End Property
    Private Sub UpdateLastUsedIndex(ByVal nIndex As Integer)
        If (m_LastUsedIndex<nIndex) Then m_LastUsedIndex=nIndex
    End Sub
    Public Overridable Function Add() As Integer
        Dim nID As Integer=AllocID()
        Add(nID)
        Return nID
    End Function
    ''' <summary>
    ''' Count grows by one before ExpandArray, so the new slot always exists. For example, with
    ''' Count 3 and capacity 103 the value goes into slot 3 and Count becomes 4.
    ''' </summary>
    Public Overridable Sub Add(ByVal value As Integer)
        m_Count+=1
        ExpandArray(m_Count-1)
        m_IntArray(m_Count-1)=value
        If value>0 Then UpdateLastUsedIndex(m_Count-1)
    End Sub
    ''' <summary>
    ''' Scans indexes 0 through LastUsedIndex rather than 0 through UBound.
    ''' </summary>
    Public Function Contains(ByVal value As Integer) As Boolean
        Dim I As Integer
        If m_IntArray Is Nothing Then Return False
        For I=0 To LastUsedIndex
            If Me(I)=value Then Return True
        Next I
        Return False
    End Function
    Public Sub Add(ByVal arrValues() As Integer)
        Dim I As Integer
        For I=0 To arrValues.GetUpperBound(0)
            Add(arrValues(I))
        Next
    End Sub
    ''' <summary>
    ''' A negative nIndex appends a fresh ID. Any other index inserts a fresh ID there. Either way
    ''' the new ID is returned.
    ''' </summary>
    Public Function Insert(ByVal nIndex As Integer) As Integer
        If nIndex<0 Then
            Return Add()
        Else
            Dim nID As Integer=AllocID()
            Insert(nID,nIndex)
            Return nID
        End If
    End Function
    ''' <summary>
    ''' An index past UBound appends. Otherwise the tail shifts right by one: [a,b,c,d] with nIndex
    ''' 1 gives nMoveCount 3, and CopyMemory(1,3,2) moves b, c and d into slots 2 to 4 before the
    ''' value fills slot 1.
    ''' </summary>
    Public Sub Insert(ByVal value As Integer,ByVal nIndex As Integer)
        Dim nMoveCount As Integer
        If (nIndex>UBound) Then
            Add(value)
        Else
            nMoveCount=m_Count-nIndex
            m_Count+=1
            ExpandArray(m_Count-1)
            CopyMemory(nIndex,nMoveCount,nIndex+1)
            Me(nIndex)=value
            ' The tail moved one slot right, so the last used slot moved with it.
            m_LastUsedIndex+=1
        End If
    End Sub
    ''' <summary>
    ''' Works like the single-value Insert, except the tail shifts right by the length of values and
    ''' the block is written starting at nIndex.
    ''' </summary>
    Public Sub Insert(ByVal values() As Integer,ByVal nIndex As Integer)
        Dim nMoveCount As Integer
        Dim nInsertCount As Integer
        Dim I As Integer
        If (nIndex>UBound) Then
            Add(values)
        Else
            nInsertCount=values.GetLength(0)
            nMoveCount=m_Count-nIndex
            m_Count+=nInsertCount
            ExpandArray(m_Count-1)
            CopyMemory(nIndex,nMoveCount,nIndex+nInsertCount)
            For I=0 To nInsertCount-1
                Me(nIndex+I)=values(I)
            Next
            m_LastUsedIndex+=values.Length
        End If
    End Sub
    ''' <summary>
    ''' Rotates the elements between the two indexes. For example, [a,b,c,d] with MoveTo(3,1) saves
    ''' d, shifts c and b right, and yields [a,d,b,c]. Returns False and changes nothing when the
    ''' two indexes are equal.
    ''' </summary>
    Public Function MoveTo(ByVal MoveIndex As Integer,ByVal DestIndex As Integer) As Boolean
        If MoveIndex=DestIndex Then Return False
        Dim nTemp,I,nTemp1,J As Integer
        If (MoveIndex>DestIndex) Then
            nTemp1=Me(MoveIndex)
            For I=MoveIndex To DestIndex+1 Step -1
                Me(I)=Me(I-1)
            Next I
            Me(DestIndex)=nTemp1
        Else
            nTemp=Me(MoveIndex)
            For J=MoveIndex To DestIndex-1
                Me(J)=Me(J+1)
            Next J
            Me(DestIndex)=nTemp
        End If
        Return True
    End Function
    Public Sub Swap(ByVal IndexA As Integer,ByVal IndexB As Integer)
        Dim nTemp As Integer
        If IndexA=IndexB Then Return
        nTemp=Me(IndexA)
        Me(IndexA)=Me(IndexB)
        Me(IndexB)=nTemp
    End Sub
    ''' <summary>
    ''' Out-of-range indexes and an empty array are ignored. For [a,b,c,d] with nIndex 1, slots 2
    ''' and 3 copy down to 1 and 2, and the vacated last slot is zeroed, giving [a,c,d,0] with Count
    ''' 3.
    ''' </summary>
    Public Sub Remove(ByVal nIndex As Integer)
        If (m_Count<1 OrElse nIndex<0) OrElse (nIndex>m_Count-1) Then Return
        Dim nCount As Integer=m_Count-1-nIndex
        Dim nLast As Integer=m_Count-1
        CopyMemory(nIndex+1,nCount,nIndex)
        Me(nLast)=0
        m_Count-=1
    End Sub
    ''' <summary>
    ''' Both ends are clamped into 0..Count-1 and swapped if reversed. Removing 1..2 from Count 6
    ''' copies slots 3 to 5 down to 1 to 3, zeroes slots 4 and 5, and leaves Count at 4.
    ''' </summary>
    Public Sub Remove(ByVal nStartIndex As Integer,ByVal nEndIndex As Integer)
        Dim I As Integer
        Dim nCount As Integer
        Dim nIndex As Integer

        If (m_Count<1) Then Return
        If nStartIndex<0 Then nStartIndex=0
        If nStartIndex>m_Count-1 Then nStartIndex=m_Count-1
        If nEndIndex<0 Then nEndIndex=0
        If nEndIndex>m_Count-1 Then nEndIndex=m_Count-1
        If (nEndIndex<nStartIndex) Then
            nIndex=nStartIndex
            nStartIndex=nEndIndex
            nEndIndex=nIndex
        End If
        For I=nStartIndex To nEndIndex
            ' Steps the ID counter back when a removed value equals the current maximum. The loop
            ' runs in ascending order, so a range holding 4 then 5 with a maximum of 5 lowers it
            ' only to 4.
            If (m_MaxID=m_IntArray(I)) Then m_MaxID-=1
        Next
        Dim nLast As Integer=m_Count-1
        nCount=nLast-(nEndIndex-nStartIndex)
        CopyMemory(nEndIndex+1,m_Count-1-nEndIndex,nStartIndex)
        For I=nCount To nLast
            m_IntArray(I)=0
        Next
        m_Count=nCount
    End Sub
    ''' <summary>
    ''' Every source value is copied into a separate pinned buffer before any write, so overlapping
    ''' ranges shift correctly in either direction. Nothing happens when no storage exists or
    ''' nCopyCount is below 1.
    ''' </summary>
    Private Sub CopyMemory(ByVal nSourIndex As Integer,ByVal nCopyCount As Integer,ByVal nDestIndex As Integer)
        If (m_MemoryCount<1) OrElse (nCopyCount<1) Then Return
        Dim retArray(nCopyCount-1) As Integer
        Dim hPin As Runtime.InteropServices.GCHandle=Runtime.InteropServices.GCHandle.Alloc(retArray,Runtime.InteropServices.GCHandleType.Pinned)
        Dim pTo As IntPtr=hPin.AddrOfPinnedObject()
        Runtime.InteropServices.Marshal.Copy(m_IntArray,nSourIndex,pTo,nCopyCount)
        Runtime.InteropServices.Marshal.Copy(pTo,m_IntArray,nDestIndex,nCopyCount)
        hPin.Free()
    End Sub
    ''' <summary>
    ''' Returns a new array holding slots StartIndex through EndIndex inclusive, so its length is
    ''' EndIndex-StartIndex+1.
    ''' </summary>
    Friend Function F_GetArrayForSort(ByVal StartIndex As Integer,ByVal EndIndex As Integer) As Integer()
        Dim arrSort(EndIndex-StartIndex) As Integer
        Dim nCount As Integer=EndIndex-StartIndex+1
        Dim hPin As Runtime.InteropServices.GCHandle=Runtime.InteropServices.GCHandle.Alloc(arrSort,Runtime.InteropServices.GCHandleType.Pinned)
        Dim pTo As IntPtr=hPin.AddrOfPinnedObject()
        Runtime.InteropServices.Marshal.Copy(m_IntArray,StartIndex,pTo,nCount)
        hPin.Free()
        Return arrSort
    End Function
    ''' <summary>
    ''' Writes arrSort back over slots StartIndex through EndIndex. Count and LastUsedIndex are not
    ''' touched.
    ''' </summary>
    Friend Sub F_SetArrayForSort(ByVal arrSort() As Integer,ByVal StartIndex As Integer,ByVal EndIndex As Integer)
        Dim nCount As Integer=EndIndex-StartIndex+1
        Dim hPin As Runtime.InteropServices.GCHandle=Runtime.InteropServices.GCHandle.Alloc(arrSort,Runtime.InteropServices.GCHandleType.Pinned)
        Dim pTo As IntPtr=hPin.AddrOfPinnedObject()
        Runtime.InteropServices.Marshal.Copy(pTo,m_IntArray,StartIndex,nCount)
        hPin.Free()
    End Sub
    ''' <summary>
    ''' Copies the source's slots StartIndex..EndIndex into the same positions here. Count is not
    ''' changed.
    ''' </summary>
    Public Sub CopyFrom(ByVal oSourceIntArray As MyIntArray,ByVal StartIndex As Integer,ByVal EndIndex As Integer)
        F_SetArrayForSort(oSourceIntArray.F_GetArrayForSort(StartIndex,EndIndex),StartIndex,EndIndex)
    End Sub
    ''' <summary>
    ''' Zeroes the inclusive range by copying from a fresh zero-filled array. Reversed or negative
    ''' ranges, and ranges beyond the capacity, are ignored.
    ''' </summary>
    Private Sub EmptyElemnt(ByVal nStartIndex As Integer,ByVal nEndIndex As Integer)
        Dim nCount As Integer
        Dim retArray() As Integer
        If (nEndIndex<nStartIndex) OrElse (nStartIndex<0) OrElse (nEndIndex>=m_MemoryCount) Then Return
        nCount=nEndIndex-nStartIndex+1
        ReDim retArray(nCount-1)
        Dim hPin As Runtime.InteropServices.GCHandle=Runtime.InteropServices.GCHandle.Alloc(retArray,Runtime.InteropServices.GCHandleType.Pinned)
        Dim pTo As IntPtr=hPin.AddrOfPinnedObject()
        Runtime.InteropServices.Marshal.Copy(pTo,m_IntArray,nStartIndex,nCount)
        hPin.Free()
    End Sub
    ''' <summary>
    ''' Releases the storage and resets every counter; the next write allocates again through
    ''' ExpandArray.
    ''' </summary>
    Public Sub Clear()
        m_MaxID=0
        If (m_MemoryCount>0) Then
            Erase m_IntArray
        End If
        m_Count=0
        m_MemoryCount=0
        m_LastUsedIndex=0
    End Sub
    Public Property Count() As Integer
        Get
            Return m_Count
        End Get
        Set(ByVal Value As Integer)
            Dim nOldCount As Integer
            If (Value<0) Then
                Value=0
            End If
            If (Value=0) Then
                Clear()
            Else
                nOldCount=m_Count
                ExpandArray(Value-1)
                m_Count=Value
                If (Value<nOldCount) Then
                    EmptyElemnt(Value,nOldCount-1)
                End If
            End If
        End Set
    End Property
    Public Function UBound() As Integer
        Return m_Count-1
    End Function
    ''' <summary>
    ''' Ensures slot nIndex exists. When it does not, the capacity becomes nIndex+1+ExpandSize: an
    ''' empty array with nIndex 4 and ExpandSize 100 gets 105 slots. Any failure is rethrown as a
    ''' plain Exception, and the original exception is not kept.
    ''' </summary>
    Protected Sub ExpandArray(ByVal nIndex As Integer)
        Try
            Dim nOld As Integer
            If (nIndex>m_MemoryCount-1) Then
                nOld=m_MemoryCount
                m_MemoryCount=nIndex+1+m_ExpandSize
                ' ReDim Preserve keeps the existing values once storage exists; the first
                ' allocation uses a plain ReDim.
                If (nOld>0) Then
                    ReDim Preserve m_IntArray(m_MemoryCount-1)
                Else
                    ReDim m_IntArray(m_MemoryCount-1)
                End If
            End If
            If (nIndex>m_Count-1) Then m_Count=nIndex+1
        Catch ex As Exception
            Throw New Exception("Memory not enough")
        End Try
    End Sub
    ''' <summary>
    ''' Joins the first Count values with commas, for example "3,0,7"; an empty array gives "".
    ''' </summary>
    Public Function GetValueList() As String
        Dim sResult As String=""
        Dim I As Integer
        For I=0 To UBound()
            If (I=0) Then
                sResult=m_IntArray(I)
            Else
                sResult=sResult & "," & m_IntArray(I)
            End If
        Next
        Return sResult
    End Function
    Public Property ExpandSize() As Integer
        Get
            Return m_ExpandSize
        End Get
        Set(ByVal Value As Integer)
            ' Values below 1 are raised to 1, so growth always adds at least one spare slot.
            If (Value<1) Then Value=1
            If (Value<>m_ExpandSize) Then
                m_ExpandSize=Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Count becomes nInitCount with every slot 0; zero or a negative value allocates nothing.
    ''' </summary>
    Public Sub New(ByVal nInitCount As Integer)
        ExpandArray(nInitCount-1)
    End Sub
    Public Sub New(ByVal oSour As MyIntArray)
        CopyFrom(oSour)
    End Sub
    ''' <summary>
    ''' Copies the counters and a separate copy of the storage; a Nothing source leaves this array
    ''' cleared.
    ''' </summary>
    Public Sub CopyFrom(ByVal oSour As MyIntArray)
        Clear()
        If (oSour Is Nothing) Then Exit Sub
        m_ExpandSize=oSour.ExpandSize
        m_MaxID=oSour.m_MaxID
        m_MemoryCount=oSour.m_MemoryCount
        m_Count=oSour.m_Count
        m_LastUsedIndex=oSour.m_LastUsedIndex
        If (oSour.m_IntArray Is Nothing) Then Exit Sub
        ReDim m_IntArray(m_MemoryCount-1)
        Array.Copy(oSour.m_IntArray,m_IntArray,oSour.m_IntArray.GetLength(0))
    End Sub
End Class
End Namespace
