' Reads and writes primitive values at byte offsets in a caller's array. Integer types use
' big-endian order and Single and Double use machine order, alongside length-prefixed and
' fixed-width strings, an 8-byte date layout and hex-text decoding. Each Get method mirrors a Set
' method with the same layout, so data written by SetInt, SetString or SetDateTime is read back by
' GetInt, GetString or GetDateTime at the same offset. No method checks bounds, so an offset too
' close to the array's end fails with an index error. ByteBuffer builds its cursor-based reads and
' writes on these methods.
Option Strict Off
Option Explicit On 

Namespace Utilities
    ''' <summary>
    ''' Summary description for ByteArray.
    ''' </summary>
    Public Class ByteArray
        ''' <summary>
        ''' Lowercase digits occupy indexes 0 to 15 and uppercase ones 16 to 31. Masking an index
        ''' with &amp;HF maps both cases to the same nibble value.
        ''' </summary>
        Public Const HEXINDEX As String = "0123456789abcdef" & "0123456789ABCDEF"

        Public Shared Function GetChar(ByVal arr() As Byte, ByVal offset As Integer) As Char
            Dim b1 As Integer = arr(offset + 0) And &HFF
            Dim b2 As Integer = arr(offset + 1) And &HFF
            ' Combines two bytes big-endian, high byte first, into a character code, matching the
            ' order SetChar writes.
            Return Chr((b1 << 8) + b2)
        End Function

        Public Shared Function GetShort(ByVal arr() As Byte, ByVal offset As Integer) As Short
            Dim c1 As Integer = arr(offset + 0) And &HFF
            Dim c2 As Integer = arr(offset + 1) And &HFF
            ' Builds the unsigned 16-bit value and subtracts 65536 when the top bit is set, giving
            ' a signed result. For example, FF FE gives 65534 - 65536 = -2.
            Return CShort((c1 << 8) + c2 - ((c1 And &H80) << 9))
        End Function

        Public Shared Function GetInt(ByVal arr() As Byte, ByVal offset As Integer) As Integer
            Dim c1 As Integer = arr(offset + 0) And &HFF
            Dim c2 As Integer = arr(offset + 1) And &HFF
            Dim c3 As Integer = arr(offset + 2) And &HFF
            Dim c4 As Integer = arr(offset + 3) And &HFF
            ' Big-endian: bytes 00 00 01 02 give 258.
            Return ((c1 << 24) + (c2 << 16) + (c3 << 8) + c4)
        End Function

        Public Shared Function GetLong(ByVal arr() As Byte, ByVal offset As Integer) As Long
            Dim c1 As Long = arr(offset + 0) And &HFF
            Dim c2 As Long = arr(offset + 1) And &HFF
            Dim c3 As Long = arr(offset + 2) And &HFF
            Dim c4 As Long = arr(offset + 3) And &HFF
            Dim c5 As Long = arr(offset + 4) And &HFF
            Dim c6 As Long = arr(offset + 5) And &HFF
            Dim c7 As Long = arr(offset + 6) And &HFF
            Dim c8 As Long = arr(offset + 7) And &HFF
            ' Each byte is widened to Long before shifting, so shifts of 32 and above keep their
            ' bits instead of wrapping within an Integer.
            Return ((c1 << 56) + (c2 << 48) + (c3 << 40) + (c4 << 32) + (c5 << 24) + (c6 << 16) + (c7 << 8) + c8)
        End Function

        Public Shared Function GetByte(ByVal arr() As Byte, ByVal offset As Integer) As Byte
            Return arr(offset)
        End Function

        Public Shared Function GetSingle(ByVal arr() As Byte, ByVal offset As Integer) As Single
            ' Unlike the integer readers, this uses BitConverter's machine byte order. It only
            ' matches bytes written by SetSingle on a machine with the same endianness.
            Return BitConverter.ToSingle(arr, offset)
        End Function

        ''' <summary>
        ''' The eight bytes as SetDouble writes them, in machine order.
        ''' </summary>
        Public Shared Function GetDouble(ByVal arr() As Byte, ByVal offset As Integer) As Double
            Return BitConverter.ToDouble(arr, offset)
        End Function

        Public Shared Function GetByteArray(ByVal arr() As Byte, ByVal offset As Integer, ByVal nLength As Integer) As Byte()
            ' Copies nLength bytes starting at offset into a new array. A length of 0 gives an
            ' empty array.
            Dim v(nLength - 1) As Byte
            For n As Integer = 0 To nLength - 1 Step 1
                v(n) = arr(n + offset)
            Next n
            Return v
        End Function


        Public Shared Function GetString(ByVal arr() As Byte, ByVal offset As Integer) As String
            ' Expects the SetString layout: a 4-byte big-endian length followed by that many
            ' bytes, decoded with Encoding.Default.
            Dim nLen As Integer = GetInt(arr, offset)
            Dim v() As Byte = GetByteArray(arr, offset + 4, nLen)
            Return System.Text.Encoding.Default.GetString(v)
        End Function


        Public Shared Function GetString(ByVal arr() As Byte, ByVal offset As Integer, ByVal nFixedByteCount As Integer) As String
            Dim v() As Byte = GetByteArray(arr, offset, nFixedByteCount)
            Dim n As Integer = 0
            Dim nLen As Integer = -1
            ' Scans backward for the last non-zero byte and keeps everything up to it, which
            ' strips the zero padding SetString adds. An all-zero field leaves nLen at -1, so the
            ' array shrinks to zero length and "" is returned.
            For n = v.GetUpperBound(0) To 0 Step -1
                If v(n) = 0 Then
                    'find length
                Else
                    nLen = n
                    Exit For
                End If
            Next n
            'trim to match (nLen+1)
            ReDim Preserve v(nLen)
            Return System.Text.Encoding.Default.GetString(v)
        End Function

        Public Shared Function GetDateTime(ByVal arr() As Byte, ByVal offset As Integer, ByVal nFixedByteCount As Integer) As DateTime
            Dim y, nHour As Short
            Dim M, D, nMin, nSec As Byte
            Dim ret As DateTime
            ' Layout matches SetDateTime: a year Short at offset 0, month and day bytes at 2 and
            ' 3, an hour Short at 4, and minute and second bytes at 6 and 7.
            y = GetShort(arr, offset)
            M = GetByte(arr, offset + 2)  '.Month
            D = GetByte(arr, offset + 3)  '.Day
            nHour = GetShort(arr, offset + 4) '.Hour
            nMin = GetByte(arr, offset + 6) '.Minute
            nSec = GetByte(arr, offset + 7) '.Second
            ' New DateTime throws ArgumentOutOfRangeException when the stored fields do not form a
            ' valid date, for example an all-zero field where the month is 0.
            ret = New DateTime(y, M, D, nHour, nMin, nSec)
            Return ret
        End Function


        Public Shared Function SetChar(ByVal value As Char, ByVal arr() As Byte, ByVal offset As Integer) As Integer
            ' Asc gives the character's code in the system's ANSI code page. Its high byte goes
            ' first, and the method returns the 2 bytes it wrote so callers can advance their
            ' offset.
            Dim v As Integer = Asc(value)
            arr(offset + 0) = CByte(URShift(v, 8) And &HFF)
            arr(offset + 1) = CByte(URShift(v, 0) And &HFF)
            Return 2
        End Function


        ''' <summary>
        ''' Gives the byte SetChar writes first.
        ''' </summary>
        Public Shared Function FirstByteOfChar(ByVal value As Char) As Byte
            Dim v As Integer = Asc(value)
            Return (CByte(URShift(v, 8) And &HFF))
        End Function

        ''' <summary>
        ''' Gives the byte SetChar writes second.
        ''' </summary>
        Public Shared Function SecondByteOfChar(ByVal value As Char) As Byte
            Dim v As Integer = Asc(value)
            Return (CByte(URShift(v, 0) And &HFF))
        End Function

        Public Shared Sub SetByte(ByVal value As Byte, ByVal arr() As Byte, ByVal offset As Integer)
            arr(offset) = value
        End Sub

        Public Shared Sub SetShort(ByVal value As Short, ByVal arr() As Byte, ByVal offset As Integer)
            ' High byte first, the same order GetShort reads.
            arr(offset + 0) = CByte(URShift(value, 8) And &HFF)
            arr(offset + 1) = CByte(URShift(value, 0) And &HFF)
        End Sub

        Public Shared Sub SetInt(ByVal value As Integer, ByVal arr() As Byte, ByVal offset As Integer)
            ' Big-endian: 258 is written as 00 00 01 02.
            arr(offset + 0) = CByte(URShift(value, 24) And &HFF)
            arr(offset + 1) = CByte(URShift(value, 16) And &HFF)
            arr(offset + 2) = CByte(URShift(value, 8) And &HFF)
            arr(offset + 3) = CByte(URShift(value, 0) And &HFF)
        End Sub

        Public Shared Sub SetLong(ByVal value As Long, ByVal arr() As Byte, ByVal offset As Integer)
            arr(offset + 0) = CByte(URShift(value, 56) And &HFF)
            arr(offset + 1) = CByte(URShift(value, 48) And &HFF)
            arr(offset + 2) = CByte(URShift(value, 40) And &HFF)
            arr(offset + 3) = CByte(URShift(value, 32) And &HFF)
            arr(offset + 4) = CByte(URShift(value, 24) And &HFF)
            arr(offset + 5) = CByte(URShift(value, 16) And &HFF)
            arr(offset + 6) = CByte(URShift(value, 8) And &HFF)
            arr(offset + 7) = CByte(URShift(value, 0) And &HFF)
        End Sub

        Public Shared Sub SetSingle(ByVal value As Single, ByVal arr() As Byte, ByVal offset As Integer)
            ' Writes the 4 bytes in BitConverter's machine order, the same order GetSingle reads.
            Dim v() As Byte = BitConverter.GetBytes(value)
            SetByteArray(v, arr, offset)
        End Sub

        Public Shared Sub SetDouble(ByVal value As Double, ByVal arr() As Byte, ByVal offset As Integer)
            Dim v() As Byte = BitConverter.GetBytes(value)
            SetByteArray(v, arr, offset)
        End Sub

        Public Shared Sub SetByteArray(ByVal value() As Byte, ByVal arr() As Byte, ByVal offset As Integer)
            ' Copies every byte of value into arr starting at offset. The target must have room,
            ' since nothing is checked.
            For n As Integer = 0 To value.GetUpperBound(0) Step 1
                arr(n + offset) = value(n)
            Next n
        End Sub

        Public Shared Function SetString(ByVal value As String, ByVal arr() As Byte, ByVal offset As Integer) As Integer
            ' Writes the encoded byte count as a big-endian Int32, then the bytes. A string
            ' encoding to 3 bytes takes 7 bytes, and 7 is returned so the caller can advance.
            Dim v() As Byte = ToByteArray(value)
            SetInt(v.GetLength(0), arr, offset)
            SetByteArray(v, arr, offset + 4)
            Return v.GetLength(0) + 4
        End Function

        ' return left size (that is, nFixedByteCount).
        Public Shared Function SetString(ByVal value As String, ByVal nFixedByteCount As Integer, ByVal arr() As Byte, ByVal offset As Integer) As Integer
            Dim v() As Byte = ToByteArray(value)
            ' Truncates or zero-pads the encoded bytes to exactly nFixedByteCount. For example,
            ' "AB" with a count of 5 gives 41 42 00 00 00, and GetString with a fixed count strips
            ' the trailing zeros on read.
            ReDim Preserve v(nFixedByteCount - 1)
            SetByteArray(v, arr, offset)
            Return nFixedByteCount
        End Function

        Public Shared Sub SetDateTime(ByVal value As DateTime, ByVal arr() As Byte, ByVal offset As Integer)
            ' Milliseconds and smaller are not stored. The 8 bytes hold only year, month, day,
            ' hour, minute and second.
            SetShort(CShort(value.Year), arr, offset + 0)
            SetByte(CByte(value.Month), arr, offset + 2)
            SetByte(CByte(value.Day), arr, offset + 3)
            SetShort(CShort(value.Hour), arr, offset + 4)
            SetByte(CByte(value.Minute), arr, offset + 6)
            SetByte(CByte(value.Second), arr, offset + 7)
        End Sub

        Private Shared Function URShift(ByVal number As Integer, ByVal bits As Integer) As Integer
            ' For a non-negative number this is a plain right shift. The setters use it to pull
            ' out each byte before masking with &HFF.
            If number >= 0 Then
                Return number >> bits
            Else
                Return (number >> bits) + (2 << Not bits)
            End If
        End Function

        Private Shared Function URShift(ByVal number As Integer, ByVal bits As Long) As Integer
            Return URShift(number, CInt(bits))
        End Function

        Public Shared Function URShift(ByVal number As Long, ByVal bits As Integer) As Long
            If number >= 0 Then
                Return number >> bits
            Else
                Return (number >> bits) + (2L << Not bits)
            End If
        End Function

        Private Shared Function URShift(ByVal number As Long, ByVal bits As Long) As Long
            Return URShift(number, CInt(bits))
        End Function

        Public Shared Function HextToByte(ByVal s As String) As Byte()
            ' Each pair of characters becomes one byte, so "1aFF" gives 1A FF. An empty string
            ' gives an empty array.
            If s.Length Mod 2 <> 0 Then
                Throw New ApplicationException("hexadecimal string has odd length")
            End If
            Dim byteLength As Integer = CInt(s.Length / 2)
            Dim b(byteLength - 1) As Byte
            Dim i As Integer = 0

            For n As Integer = 0 To byteLength - 1 Step 1
                Dim c As Char
                Dim nByte As Integer
                Dim value As Integer

                c = s.Chars(i)
                i += 1
                ' The first character of a pair becomes the high nibble. 'A' sits at index 26, and
                ' 26 And &HF is 10.
                value = HEXINDEX.IndexOf(c)
                If value = -1 Then
                    Throw New ApplicationException("hexadecimal string contains non hex character")
                End If
                ' The value is shifted into the high nibble of the byte being built.
                nByte = (value And &HF) << 4

                c = s.Chars(i)
                i += 1
                value = HEXINDEX.IndexOf(c)
                If value = -1 Then
                    Throw New ApplicationException("hexadecimal string contains non hex character")
                End If
                nByte = nByte + (value And &HF)

                b(n) = CByte(nByte)
            Next n
            Return b
        End Function


        Public Shared Function ToByteArray(ByVal s As String) As Byte()
            ' Every string method in this class encodes and decodes with Encoding.Default, so text
            ' round-trips only when both sides use the same default encoding.
            Return System.Text.Encoding.Default.GetBytes(s)
        End Function


        Public Shared Function ToTextString(ByVal arr() As Byte) As String
            Return System.Text.Encoding.Default.GetString(arr)
        End Function

    End Class
End Namespace
