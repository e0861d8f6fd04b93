''' <summary>
''' General Hash Function Library
''' </summary>
Friend Class GeneralHashFunctionLibrary
    '// RS Hash Function
    '// This is a simple hash function from Robert Sedgwicks Algorithms in C book.

    Public Function RSHash(ByVal str As String) As Long
        Dim b As Long = 378551
        Dim a As Long = 63689
        Dim hash As Long = 0

        For i As Integer = 0 To str.Length - 1
            ' Both factors stay below 2^32, so the unsigned product fits in 64 bits. The mask
            ' keeps only the low 32 bits.
            hash = CLng((CULng(hash) * CULng(a) + CULng(AscW(str(i)))) And &HFFFFFFFFUL)
            ' The product of a below 2^32 and b below 2^19 fits in a Long.
            a = (a * b) And &HFFFFFFFFL
        Next

        Return hash
    End Function
    '// End Of RS Hash Function

    '// JS Hash Function
    '// A bitwise hash function written by Justin Sobel

    Public Function JSHash(ByVal str As String) As Long
        Dim hash As Long = 1315423911
        For i As Integer = 0 To str.Length - 1
            hash = (hash Xor ((hash << 5) + AscW(str(i)) + (hash >> 2))) And &HFFFFFFFFL
        Next

        Return hash
    End Function
    '// End Of JS Hash Function

    '// P. J. Weinberger Hash Function
    '// This is a hash function used in Unix Systems executable link format (ELF)
    '// The ELF hash function is a variation of the P.J.Weinberger hash function.

    Public Function PJWHash(ByVal str As String) As Long
        Dim BitsInUnsignedInt As Long = 32
        ' With 32 bits, ThreeQuarters is 24, OneEighth is 4, and HighBits covers bits 28 to 59.
        Dim ThreeQuarters As Long = (BitsInUnsignedInt * 3) \ 4
        Dim OneEighth As Long = BitsInUnsignedInt \ 8

        Dim HighBits As Long = &HFFFFFFFFL << (BitsInUnsignedInt - OneEighth)
        Dim hash As Long = 0
        Dim test As Long = 0

        For i As Integer = 0 To str.Length - 1
            hash = (hash << OneEighth) + AscW(str(i))
            test = hash And HighBits
            If test <> 0 Then
                ' Folds the high bits down by 24 and clears them, so the hash stays below 2^28
                ' after each character.
                hash = ((hash Xor (test >> ThreeQuarters)) And (Not HighBits))
            End If
        Next

        Return hash
    End Function
    '// Ebd Of P. J. Weinberger Hash Function

    '// ELF Hash Function
    Public Function ELFHash(ByVal str As String) As Long
        Dim hash As Long = 0
        Dim x As Long = 0

        For i As Integer = 0 To str.Length - 1
            hash = (hash << 4) + AscW(str(i))
            ' Bits 28 to 31 are folded into bits 4 to 7, then cleared.
            x = hash And &HF0000000L
            If x <> 0 Then
                hash = hash Xor (x >> 24)
            End If
            hash = hash And (Not x)
        Next

        Return hash
    End Function
    '// End Of ELF Hash Function

    '// BKDR Hash Function
    Public Function BKDRHash(ByVal str As String) As Long
        Dim seed As Long = 131 '// 31 131 1313 13131 131313 etc..
        Dim hash As Long = 0

        For i As Integer = 0 To str.Length - 1
            hash = ((hash * seed) + AscW(str(i))) And &HFFFFFFFFL
        Next

        Return hash
    End Function
    '// End Of BKDR Hash Function

    '// SDBM Hash Function
    Public Function SDBMHash(ByVal str As String) As Long
        Dim hash As Long = 0

        For i As Integer = 0 To str.Length - 1
            ' The sum equals hash * 65599.
            hash = (AscW(str(i)) + (hash << 6) + (hash << 16) - hash) And &HFFFFFFFFL
        Next

        Return hash
    End Function
    '// End Of SDBM Hash Function

    '// DJB Hash Function
    Public Function DJBHash(ByVal str As String) As Long
        Dim hash As Long = 5381

        For i As Integer = 0 To str.Length - 1
            ' (hash << 5) + hash is hash * 33, e.g. "a" gives 5381 * 33 + 97 = 177670.
            hash = (((hash << 5) + hash) + AscW(str(i))) And &HFFFFFFFFL
        Next

        Return hash
    End Function
    '// End Of DJB Hash Function

    '// DEK Hash Function
    Public Function DEKHash(ByVal str As String) As Long
        ' Seeded with the length, so an empty string returns 0.
        Dim hash As Long = str.Length
        For i As Integer = 0 To str.Length - 1
            hash = ((hash << 5) Xor (hash >> 27)) Xor AscW(str(i))
        Next

        Return hash
    End Function
    '// End Of DEK Hash Function

    '// BP Hash Function
    Public Function BPHash(ByVal str As String) As Long
        Dim hash As Long = 0
        For i As Integer = 0 To str.Length - 1
            ' The shift binds tighter than Xor, so this is (hash << 7) Xor the character.
            hash = hash << 7 Xor AscW(str(i))
        Next

        Return hash
    End Function
    '// End Of BP Hash Function

    '// FNV Hash Function
    Public Function FNVHash(ByVal str As String) As Long
        Dim fnv_prime As Long = &H811C9DC5L
        Dim hash As Long = 0
        For i As Integer = 0 To str.Length - 1
            hash = CLng((CULng(hash) * CULng(fnv_prime)) And &HFFFFFFFFUL)
            hash = hash Xor AscW(str(i))
        Next

        Return hash
    End Function
    '// End Of FNV Hash Function

    '// AP Hash Function
    Public Function APHash(ByVal str As String) As Long
        ' The L suffix keeps this positive (2863311530) instead of sign-extending.
        Dim hash As Long = &HAAAAAAAAL

        For i As Integer = 0 To str.Length - 1
            ' Even and odd positions use different mixes.
            If (i And 1) = 0 Then
                hash = (hash Xor ((hash << 7) Xor (AscW(str(i)) * (hash >> 3)))) And &HFFFFFFFFL
            Else
                hash = (hash Xor (Not (((hash << 11) + AscW(str(i))) Xor (hash >> 5)))) And &HFFFFFFFFL
            End If
        Next

        Return hash
    End Function
    '// End Of AP Hash Function
End Class
