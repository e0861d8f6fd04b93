Imports System.IO
Namespace MySockets
'CUserCmd的缓冲区读写(只含CUserCmd用到的成员)
Friend Class lbcMemoryWriter
    Private m_MemStream As MemoryStream
    Private m_BinWriter As BinaryWriter
    Public Sub New(ByVal nInitSZ As Integer)
        m_MemStream = New MemoryStream(nInitSZ)
    End Sub
    Public Function GetBinWriter() As BinaryWriter
        If m_BinWriter Is Nothing Then m_BinWriter = New BinaryWriter(m_MemStream)
        Return m_BinWriter
    End Function
    '写入的字节(流关闭后仍可取)
    Public Function GetBuffer() As Byte()
        Return m_MemStream.ToArray
    End Function
    Public Sub Dispose()
        m_MemStream.Dispose()
    End Sub
End Class
Friend Class lbcMemoryReader
    Private m_MemStream As MemoryStream
    Public Sub New(ByVal buffer() As Byte)
        m_MemStream = New MemoryStream(buffer)
    End Sub
    Public Function GetBinReader() As BinaryReader
        Return New BinaryReader(m_MemStream)
    End Function
    Public Sub Dispose()
        m_MemStream.Dispose()
    End Sub
End Class
End Namespace
