' Computes a 32-bit MurmurHash2-style hash of a byte array by mixing four-byte blocks, then the
' leftover bytes, then a final scramble.
Namespace XDbf


Public Class MurmurHash2Unsafe
    Private Const m As UInt32 = &H5BD1E995
    Private Const r As Integer = 24

    ''' <summary>
    ''' Uses a fixed default seed.
    ''' </summary>
    Public Function Hash(data As [Byte]()) As UInt32
        Return Hash(data, 3314489979UI)
    End Function
    ''' <summary>
    ''' Assembles four bytes little-endian, with the lowest address in the low byte.
    ''' </summary>
    Public Shared Function Read_UInt32(srcBytes As [Byte](), offset As Integer) As UInt32
        Return CType(srcBytes(offset), UInt32) Or (CType(srcBytes(offset + 1), UInt32) << 8) Or (CType(srcBytes(offset + 2), UInt32) << 16) Or (CType(srcBytes(offset + 3), UInt32) << 24)
    End Function
    Public Function Hash(data As [Byte](), seed As UInt32) As UInt32
        Dim length As Integer = data.Length
        ' Empty input yields 0 whatever the seed.
        If length = 0 Then
            Return 0
        End If
        Dim h As UInt32 = seed Xor CUInt(length)
        Dim k As UInt32
        Dim currentIndex As Integer = 0
        ' For example, seven bytes give one block, a tail starting at 4 and three rest bytes.
        Dim blockCount As Integer = length >> 2
        Dim tail As Integer = blockCount << 2
        Dim rest As Integer = length And 3
        Dim i = 0
        For i = 0 To (blockCount - 1)
            currentIndex = i * 4
            k = BitConverter.ToUInt32(data, currentIndex)
            ' Multiplying in 64 bits and masking keeps the low 32 bits, giving wraparound without
            ' an overflow exception.
            k = CUInt((CULng(k) * m) And &HFFFFFFFFUL)
            k = k Xor (k >> r)
            k = CUInt((CULng(k) * m) And &HFFFFFFFFUL)
            h = CUInt((CULng(h) * m) And &HFFFFFFFFUL)
            h = h Xor k
        Next
        Select Case rest
            Case 3
                ' The 16-bit value at the tail and the third byte are both XORed in before one
                ' multiply.
                h = h Xor CUInt(BitConverter.ToUInt16(data, tail))
                h = h Xor CUInt(data(tail + 2))
                h = CUInt((CULng(h) * m) And &HFFFFFFFFUL)
            Case 2
                h = h Xor CUInt(BitConverter.ToUInt16(data, tail))
                h = CUInt((CULng(h) * m) And &HFFFFFFFFUL)
            Case 1
                h = h Xor CUInt(data(tail))
                h = CUInt((CULng(h) * m) And &HFFFFFFFFUL)
        End Select
        ' The final xor-shifts and multiply mix high bits into low ones.
        h = h Xor (h >> 13)
        h = CUInt((CULng(h) * m) And &HFFFFFFFFUL)
        h = h Xor (h >> 15)
        Return h
    End Function


End Class
End Namespace
