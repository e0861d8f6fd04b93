Imports System.IO

''' <summary>
''' A stream over the block chain of one subfile; writing past the end adds blocks. Closing it
''' closes the subfile too.
''' </summary>
Public Class FSubfileStream
    Inherits Stream

    Private m_Subfile As FSubfile
    Private m_ReadOnly As Boolean
    Private m_Position As Long = 0
    Private m_MaxPosition As Long = 0
    Private m_Closed As Boolean = False

    Sub New(ByVal oSubfile As FSubfile, ByVal bReadOnly As Boolean)
        m_Subfile = oSubfile
        m_ReadOnly = bReadOnly
    End Sub

    Public ReadOnly Property [ReadOnly] As Boolean
        Get
            Return m_ReadOnly
        End Get
    End Property

    ''' <summary>
    ''' The end of what was written through this stream.
    ''' </summary>
    Public ReadOnly Property MaxPosition As Long
        Get
            Return m_MaxPosition
        End Get
    End Property

    Public Overrides ReadOnly Property CanRead As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property CanSeek As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property CanWrite As Boolean
        Get
            Return Not m_ReadOnly
        End Get
    End Property
    Public Overrides ReadOnly Property Length As Long
        Get
            Return m_Subfile.GetLength()
        End Get
    End Property
    Public Overrides Property Position As Long
        Get
            Return m_Position
        End Get
        Set(ByVal value As Long)
            m_Position = value
        End Set
    End Property

    Public Overrides Sub Flush()
        If Not m_Subfile.RootFile.GetStream Is Nothing Then m_Subfile.RootFile.GetStream.Flush()
    End Sub

    Public Overrides Function Seek(ByVal offset As Long, ByVal origin As SeekOrigin) As Long
        Select Case origin
            Case SeekOrigin.Begin : m_Position = offset
            Case SeekOrigin.Current : m_Position += offset
            Case SeekOrigin.End : m_Position = Length + offset
        End Select
        Return m_Position
    End Function

    Public Overrides Sub SetLength(ByVal value As Long)
        m_Subfile.SetLength(value)
    End Sub

    Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
        Dim nTotal As Integer = 0
        Dim oRoot As Stream = m_Subfile.RootFile.GetStream
        Do While count > 0 AndAlso m_Position < Length
            Dim oNode As LinkedListNode(Of FBlock) = Nothing
            Dim nRemain As Long = 0
            Dim nRootPos As Long = m_Subfile.ToRootFilePosition(m_Position, oNode, nRemain)
            If nRootPos < 0 Then Exit Do
            Dim n As Integer = CInt(Math.Min(Math.Min(nRemain, count), Length - m_Position))
            SyncLock oRoot
                oRoot.Position = nRootPos
                n = oRoot.Read(buffer, offset, n)
            End SyncLock
            If n <= 0 Then Exit Do
            m_Position += n : offset += n : count -= n : nTotal += n
        Loop
        Return nTotal
    End Function

    Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
        If m_ReadOnly Then Throw New NotSupportedException("Subfile opened for reading.")
        If m_Position + count > Length Then m_Subfile.F_SafeExpandFileSize(m_Position + count)
        Dim oRoot As Stream = m_Subfile.RootFile.GetStream
        Do While count > 0
            Dim oNode As LinkedListNode(Of FBlock) = Nothing
            Dim nRemain As Long = 0
            Dim nRootPos As Long = m_Subfile.ToRootFilePosition(m_Position, oNode, nRemain)
            If nRootPos < 0 Then Throw New IOException("No block at position " & m_Position & " of " & m_Subfile.Name)
            Dim n As Integer = CInt(Math.Min(nRemain, count))
            SyncLock oRoot
                oRoot.Position = nRootPos
                oRoot.Write(buffer, offset, n)
            End SyncLock
            m_Position += n : offset += n : count -= n
            If m_MaxPosition < m_Position Then m_MaxPosition = m_Position
        Loop
    End Sub

    ''' <summary>
    ''' Writes a disk file's bytes at the current position.
    ''' </summary>
    Public Sub Import(ByVal sDiskFile As String)
        Dim buf() As Byte = File.ReadAllBytes(sDiskFile)
        Write(buf, 0, buf.Length)
    End Sub

    ''' <summary>
    ''' Appends the subfile's written bytes to a disk file.
    ''' </summary>
    Public Sub Export(ByVal sDiskFile As String)
        m_Position = 0
        Dim buf(CInt(m_Subfile.ActualFileLength) - 1) As Byte
        Dim n As Integer = Read(buf, 0, buf.Length)
        Using fs As New FileStream(sDiskFile, FileMode.Append, FileAccess.Write)
            fs.Write(buf, 0, n)
        End Using
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not m_Closed Then
            m_Closed = True
            If m_Subfile.SubfileStream Is Me Then m_Subfile.CloseFile()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class

''' <summary>
''' Gathers writes into chunks of a fixed size and hands each full chunk, with its position in
''' the subfile, to WriteBufferTo.
''' </summary>
Public Class FixedBufferStream
    Inherits Stream

    Public Event WriteBufferTo(ByVal nSubfilePosition As Long, ByVal buffer() As Byte, ByVal offset As Long, ByVal count As Long)

    Private m_Buffer() As Byte
    Private m_Count As Integer = 0
    Private m_Start As Long = 0

    Sub New(ByVal nBufferSize As UInteger)
        ReDim m_Buffer(CInt(nBufferSize) - 1)
    End Sub

    Public Overrides ReadOnly Property CanRead As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property CanSeek As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property CanWrite As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property Length As Long
        Get
            Return m_Start + m_Count
        End Get
    End Property
    Public Overrides Property Position As Long
        Get
            Return m_Start + m_Count
        End Get
        Set(ByVal value As Long)
            Flush()
            m_Start = value
        End Set
    End Property

    Public Overrides Sub Flush()
        If m_Count > 0 Then
            RaiseEvent WriteBufferTo(m_Start, m_Buffer, 0, m_Count)
            m_Start += m_Count
            m_Count = 0
        End If
    End Sub

    Public Overrides Function Seek(ByVal offset As Long, ByVal origin As SeekOrigin) As Long
        Select Case origin
            Case SeekOrigin.Begin : Position = offset
            Case Else : Position = Position + offset
        End Select
        Return Position
    End Function

    Public Overrides Sub SetLength(ByVal value As Long)
        Throw New NotSupportedException()
    End Sub

    Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
        Do While count > 0
            Dim n As Integer = Math.Min(count, m_Buffer.Length - m_Count)
            Array.Copy(buffer, offset, m_Buffer, m_Count, n)
            m_Count += n : offset += n : count -= n
            If m_Count = m_Buffer.Length Then Flush()
        Loop
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Flush()
        MyBase.Dispose(disposing)
    End Sub
End Class

Public Class FBinaryWriter
    Inherits BinaryWriter
    Sub New(ByVal oStream As Stream)
        MyBase.New(oStream)
    End Sub
End Class

Public Class FBinaryReader
    Inherits BinaryReader
    Sub New(ByVal oStream As Stream)
        MyBase.New(oStream)
    End Sub
End Class

''' <summary>
''' Byte buffers stored under Long keys, held in one subfile of the container.
''' </summary>
Public Class RptIntKeyRdb
    Private m_RootFile As FRootFile
    Private m_SubfileName As String
    Private m_Items As New Dictionary(Of Long, Byte())

    Sub New(ByVal oRootFile As FRootFile, ByVal sSubfileName As String, ByVal nMaxKeySize As Byte, ByVal bReadOnly As Boolean, ByVal nNodeCountPerBucket As Integer)
        m_RootFile = oRootFile
        m_SubfileName = sSubfileName
        If oRootFile.SubFileManager.Contains(sSubfileName) Then
            Dim oSubfile As FSubfile = oRootFile.SubFileManager.OpenExist(sSubfileName)
            Dim rd As BinaryReader = oSubfile.OpenBinaryReader()
            Dim nCount As Integer = rd.ReadInt32()
            For I As Integer = 1 To nCount
                Dim nKey As Long = rd.ReadInt64()
                m_Items(nKey) = rd.ReadBytes(rd.ReadInt32())
            Next
            oSubfile.CloseFile(False)
        End If
    End Sub

    Public Function GetLongBuffer(ByVal nKey As Long, ByRef buf() As Byte) As Boolean
        Return m_Items.TryGetValue(nKey, buf)
    End Function

    Public Sub SetLongBuffer(ByVal nKey As Long, ByVal buf() As Byte)
        m_Items(nKey) = buf
        Dim oSubfile As FSubfile = m_RootFile.SubFileManager.OpenOrCreate(m_SubfileName)
        Dim wt As FBinaryWriter = oSubfile.OpenBinaryWriter()
        wt.Write(m_Items.Count)
        For Each oItem As KeyValuePair(Of Long, Byte()) In m_Items
            wt.Write(oItem.Key)
            wt.Write(oItem.Value.Length)
            wt.Write(oItem.Value)
        Next
        wt.Flush()
        oSubfile.CloseFile(True)
    End Sub
End Class
