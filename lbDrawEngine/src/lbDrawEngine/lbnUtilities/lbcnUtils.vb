' Pairs a binary reader over an existing byte buffer with a binary writer over a growing memory
' buffer. Each holds one MemoryStream and a BinaryReader or BinaryWriter bound to it that is
' created on first request. Callers fetch the reader or writer, work through it, and then close or
' dispose the wrapper, which closes the stream as well.
Imports lbDrawEngine.lbnFileContainer
Imports lbDrawEngine.lbnDBAccess
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.lbnUtilities
Imports System.Windows.Forms

Namespace lbDrawEngine.lbnUtilities
    Public Class lbcMemoryReader
        Public Const C_OneK As Integer = 1024
        Public Const C_BlockDefaultSZ As Integer = 61440
        Protected m_MemStream As System.IO.MemoryStream

        Protected m_BinReader As System.IO.BinaryReader

        Public Sub New(ByVal buffer() As Byte)
            Me.m_MemStream = New System.IO.MemoryStream(buffer)
        End Sub

        Public Function Length() As Integer
            Return CInt(Me.m_MemStream.Length())
        End Function

        Public ReadOnly Property MemStream() As System.IO.MemoryStream
            Get
                Return (Me.m_MemStream)
            End Get
        End Property

        ''' <summary>
        ''' Created once and reused, so successive reads continue from the same stream position.
        ''' </summary>
        Public Function GetBinReader() As System.IO.BinaryReader
            If (Me.m_BinReader Is Nothing) Then
                Me.m_BinReader = New System.IO.BinaryReader(Me.m_MemStream)
            End If

            Return (Me.m_BinReader)
        End Function

        Public ReadOnly Property BinWriter() As System.IO.BinaryReader
            Get
                Return (Me.GetBinReader())
            End Get
        End Property

        ''' <summary>
        ''' Discards the wrapped buffer and replaces it with an empty stream, so any later read
        ''' reaches end of stream at once.
        ''' </summary>
        Public Sub Clear()
            If Not m_BinReader Is Nothing Then
                m_BinReader.Close()
                m_BinReader = Nothing
            End If
            If Not m_MemStream Is Nothing Then
                m_MemStream.Dispose()
                m_MemStream.Close()
                m_MemStream = Nothing
            End If
            Me.m_MemStream = New System.IO.MemoryStream(lbcMemoryWriter.C_BlockDefaultSZ)
        End Sub

        ''' <summary>
        ''' Closing the BinaryReader also closes the MemoryStream it wraps. After that, MemStream
        ''' can't be read, and a new GetBinReader call throws because the stream is no longer
        ''' readable.
        ''' </summary>
        Public Sub Close()
            If Not Me.m_BinReader Is Nothing Then
                Me.m_BinReader.Close()
                Me.m_BinReader = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Leaves MemStream Nothing, so Length and GetBinReader can't be used afterwards.
        ''' </summary>
        Public Sub Dispose()
            If Not m_BinReader Is Nothing Then
                m_BinReader.Close()
                m_BinReader = Nothing
            End If
            If Not m_MemStream Is Nothing Then
                m_MemStream.Dispose()
                m_MemStream.Close()
                m_MemStream = Nothing
            End If
        End Sub
    End Class

    Public Class lbcMemoryWriter
        Public Const C_OneK As Integer = 1024
        ''' <summary>
        ''' 61440 bytes is 60 × C_OneK, the starting capacity whenever no larger size is given; the
        ''' stream still grows past it.
        ''' </summary>
        Public Const C_BlockDefaultSZ As Integer = 61440
        Protected m_MemStream As System.IO.MemoryStream

        Protected m_BinWriter As System.IO.BinaryWriter

        ''' <summary>
        ''' Any size of 1 or less, including the default 0, falls back to C_BlockDefaultSZ.
        ''' </summary>
        Public Sub New(Optional ByVal nInitSZ As Integer = 0)
            If nInitSZ > 1 Then
                Me.m_MemStream = New System.IO.MemoryStream(nInitSZ)
            Else
                Me.m_MemStream = New System.IO.MemoryStream(C_BlockDefaultSZ)
            End If
        End Sub

        ''' <summary>
        ''' Bytes written so far, not the reserved capacity.
        ''' </summary>
        Public Function Length() As Integer
            Return CInt(Me.m_MemStream.Length())
        End Function

        Public ReadOnly Property MemStream() As System.IO.MemoryStream
            Get
                Return (Me.m_MemStream)
            End Get
        End Property

        Public Function GetBinWriter() As System.IO.BinaryWriter
            If (Me.m_BinWriter Is Nothing) Then
                Me.m_BinWriter = New System.IO.BinaryWriter(Me.m_MemStream)
            End If

            Return (Me.m_BinWriter)
        End Function

        Public ReadOnly Property BinWriter() As System.IO.BinaryWriter
            Get
                Return (Me.GetBinWriter())
            End Get
        End Property

        ''' <summary>
        ''' Drops the written data and starts over on a fresh 61440-byte stream; the next BinWriter
        ''' call makes a new writer for it.
        ''' </summary>
        Public Sub Clear()
            If Not m_BinWriter Is Nothing Then
                m_BinWriter.Close()
                m_BinWriter = Nothing
            End If
            If Not m_MemStream Is Nothing Then
                m_MemStream.Dispose()
                m_MemStream.Close()
                m_MemStream = Nothing
            End If
            Me.m_MemStream = New System.IO.MemoryStream(C_BlockDefaultSZ)
        End Sub

        ''' <summary>
        ''' Closing the writer closes the MemoryStream too. MemoryStream.ToArray still returns the
        ''' bytes afterwards, while Length and further writes throw.
        ''' </summary>
        Public Sub CloseAndFlush()
            If Not Me.m_BinWriter Is Nothing Then
                Me.m_BinWriter.Flush()
                Me.m_BinWriter.Close()
                Me.m_BinWriter = Nothing
            End If
        End Sub

        Public Sub Dispose()
            If Not m_BinWriter Is Nothing Then
                m_BinWriter.Close()
                m_BinWriter = Nothing
            End If
            If Not m_MemStream Is Nothing Then
                m_MemStream.Dispose()
                m_MemStream.Close()
                m_MemStream = Nothing
            End If
        End Sub
    End Class
End Namespace
