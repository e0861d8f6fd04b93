' Wraps a byte array with a read/write cursor so values can be written or read in sequence. Each
' call hands the byte layout to ByteArray and then moves the cursor past the bytes it touched.
' m_buffer, m_pos and m_limit are the only state: reads and writes advance the cursor, Seek and
' Position set it directly, and Length reports m_limit. Write methods return the buffer itself so
' calls can be chained. No call checks the cursor against Length, so running past the array's end
' fails with an index error.
Option Strict On
Option Explicit On 

Namespace Utilities
    ''' <summary>
    ''' Summary description for ByteBuffer.
    ''' </summary>
    Public NotInheritable Class ByteBuffer
        ''' <summary>
        ''' Keeps a reference to the caller's array rather than a copy, so writes through this
        ''' buffer change that array. Length reports the given length, and the cursor starts at
        ''' offset.
        ''' </summary>
        Public Sub New(ByVal buffer() As Byte, ByVal offset As Integer, ByVal length As Integer)
            m_buffer = buffer
            m_limit = length
            m_pos = offset
        End Sub

        Public Sub New(ByVal buffer() As Byte)
            Me.New(buffer, 0, buffer.Length)
        End Sub

        ''' <summary>
        ''' A length of zero or less still allocates a one-byte array so that m_buffer is never
        ''' Nothing, but Length reports the value as given.
        ''' </summary>
        Public Sub New(ByVal length As Integer)
            If length > 0 Then
                m_limit = length
                ReDim m_buffer(m_limit - 1)
                m_pos = 0
            Else
                m_limit = length
                ReDim m_buffer(0)
                m_pos = 0
            End If
        End Sub

        ''' <summary>
        ''' Sets the cursor and returns the new position boxed as Object.
        ''' </summary>
        Public Function Seek(ByVal offset As Integer, ByVal eSeekOrigin As lbeSeekOrigin) As Object
            Select Case eSeekOrigin
                Case lbeSeekOrigin.Begin
                    m_pos = 0 + offset
                Case lbeSeekOrigin.Current
                    m_pos = m_pos + offset
                Case lbeSeekOrigin.BufferEnd
                    ' The sign of offset is ignored here: with Length 100, an offset of 4 or -4
                    ' both move the cursor to 96.
                    m_pos = Me.Length - System.Math.Abs(offset)
                Case Else
                    'should not occur; assume Begin
                    m_pos = 0 + offset
            End Select
            Return m_pos
        End Function

        Public Property Position() As Integer
            Get
                Return m_pos
            End Get
            Set(ByVal Value As Integer)
                m_pos = Value
            End Set
        End Property

        Public ReadOnly Property Length() As Integer
            Get
                Return m_limit
            End Get
        End Property

        Public Function ReadByte() As Byte
            Dim v As Byte = m_buffer(m_pos)
            m_pos += 1
            Return v
        End Function

        Public Function ReadInt16() As Short
            Dim v As Short = ByteArray.GetShort(m_buffer, m_pos)
            Position = m_pos + 2
            Return v
        End Function

        Public Function ReadInt32() As Integer
            Dim v As Integer = ByteArray.GetInt(m_buffer, m_pos)
            Position = m_pos + 4
            Return v
        End Function

        Public Function ReadInt64() As Integer
            Dim v As Integer = CInt(ByteArray.GetLong(m_buffer, m_pos))
            Position = m_pos + 8
            Return v
        End Function

        Public Function ReadString() As String
            ' Reads the 4-byte big-endian length prefix, then moves the cursor past the prefix and
            ' that many bytes. This matches WriteString(String).
            Dim nLen As Integer = ByteArray.GetInt(m_buffer, m_pos)
            Dim v() As Byte = ByteArray.GetByteArray(m_buffer, m_pos + 4, nLen)
            Position = m_pos + 4 + nLen
            Return System.Text.Encoding.Default.GetString(v)
        End Function

        ''' <summary>
        ''' Advances by the full fixed count even though the returned string has its trailing zero
        ''' bytes removed, so the next field starts at the right place.
        ''' </summary>
        Public Function ReadString(ByVal nFixedByteCount As Integer) As String
            Dim s As String = ByteArray.GetString(m_buffer, m_pos, nFixedByteCount)
            Position = m_pos + nFixedByteCount
            Return s
        End Function

        ''' <summary>
        ''' Copies length bytes from buffer into this array at the cursor and moves the cursor past
        ''' them.
        ''' </summary>
        Public Function Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal length As Integer) As ByteBuffer
            System.Array.Copy(buffer, offset, m_buffer, m_pos, length)
            Position = m_pos + length
            Return Me
        End Function

        Public Function Write(ByVal buffer() As Byte) As ByteBuffer
            Return Write(buffer, 0, buffer.Length)
        End Function

        Public Function Write(ByVal buffer As ByteBuffer) As ByteBuffer
            Return Write(buffer.m_buffer, buffer.m_pos, buffer.m_limit)
        End Function

        ''' <summary>
        ''' Copies from this buffer at the cursor into the caller's array, the reverse of Write, and
        ''' advances the cursor by length.
        ''' </summary>
        Public Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal length As Integer) As ByteBuffer
            System.Array.Copy(m_buffer, m_pos, buffer, offset, length)
            Position = m_pos + length
            Return Me
        End Function

        ''' <summary>
        ''' Uses the return value of ByteArray.SetString (4 plus the encoded byte count) to step
        ''' past both the prefix and the text.
        ''' </summary>
        Public Function WriteString(ByVal v As String) As ByteBuffer
            Dim nLen As Integer = ByteArray.SetString(v, m_buffer, m_pos)
            Position = m_pos + nLen
            Return Me
        End Function

        ''' <summary>
        ''' The field always takes nFixedByteCount bytes, either truncated or zero-padded, so the
        ''' cursor moves by exactly that count.
        ''' </summary>
        Public Function WriteString(ByVal v As String, ByVal nFixedByteCount As Integer) As ByteBuffer
            Dim nLen As Integer = ByteArray.SetString(v, nFixedByteCount, m_buffer, m_pos)
            Position = m_pos + nFixedByteCount
            Return Me
        End Function

        Public Function WriteByte(ByVal v As Byte) As ByteBuffer
            m_buffer(m_pos) = v
            m_pos += 1
            Return Me
        End Function

        Public Function WriteInt16(ByVal v As Short) As ByteBuffer
            ByteArray.SetShort(v, m_buffer, m_pos)
            Position = m_pos + 2
            Return Me
        End Function

        Public Function WriteInt32(ByVal v As Integer) As ByteBuffer
            ByteArray.SetInt(v, m_buffer, m_pos)
            Position = m_pos + 4
            Return Me
        End Function

        Public Function WriteInt64(ByVal v As Long) As ByteBuffer
            ByteArray.SetLong(v, m_buffer, m_pos)
            Position = m_pos + 8
            Return Me
        End Function

        ''' <summary>
        ''' Single and Double are written in machine byte order, unlike the big-endian integer
        ''' writers.
        ''' </summary>
        Public Function WriteSingle(ByVal v As Single) As ByteBuffer
            ByteArray.SetSingle(v, m_buffer, m_pos)
            Position = m_pos + 4
            Return Me
        End Function

        Public Function WriteDouble(ByVal v As Double) As ByteBuffer
            ByteArray.SetDouble(v, m_buffer, m_pos)
            Position = m_pos + 8
            Return Me
        End Function

        ''' <summary>
        ''' m_buffer holds the bytes, m_pos is the cursor shared by every read and write, and
        ''' m_limit is the size Length reports.
        ''' </summary>
        Private m_buffer() As Byte
        Private m_pos As Integer
        Private m_limit As Integer

        Public Enum lbeSeekOrigin
            Begin = 0
            Current = 1
            BufferEnd = 2
        End Enum 'lbeSeekOrigin
    End Class
End Namespace
