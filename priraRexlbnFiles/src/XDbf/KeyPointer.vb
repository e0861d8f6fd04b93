' Wraps key bytes in a structure with a content-based hash, and pairs such a key with a record
' number and a duplicates page.
Namespace XDbf


Public Structure ByteArr
    Public val As Byte()
    Public Sub New(key As Byte())
        val = key
    End Sub
    ''' <summary>
    ''' Folds the bytes as hash*31+b, wrapped to signed 32 bits: {1,2} gives 17*31+1=528, then
    ''' 528*31+2=16370.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Dim hash As Integer = 17
        For Each b As Byte In val
            Dim wide As Long = (CLng(hash) * 31 + b) And &HFFFFFFFFL
            hash = CInt(If(wide > Integer.MaxValue, wide - &H100000000L, wide))
        Next
        Return hash
    End Function


End Structure
''' <summary>
''' Key with physical record offset.
''' </summary>
Friend Class KeyPointer
    Public Key As ByteArr
    Public RecordNum As Integer
    Public DuplicatesPage As Integer = -1

    Public Sub New(key__1 As ByteArr, recno As Integer, duppage As Integer)
        RecordNum = recno
        Key = key__1
        DuplicatesPage = duppage
    End Sub

    Public Sub New(key__1 As ByteArr, recno As Integer)
        RecordNum = recno
        Key = key__1
        DuplicatesPage = -1
    End Sub

    ''' <summary>
    ''' The copy shares the key array and gets DuplicatesPage -1.
    ''' </summary>
    Public Function Copy() As KeyPointer
        Return New KeyPointer(Me.Key, Me.RecordNum)
    End Function

End Class
End Namespace
