' Holds the fixed 36-byte header at the start of a container file. It contains an identifying
' code, a version, the system and user block sizes, and five spare integers. Write and Read handle
' these nine 4-byte fields in the same order. After a Read, CheckValid compares the code and
' version to decide whether the file is accepted.
Imports priraRex.lbnFiles.Enums


Public Class FRootHeader
    Implements IReadWrite
    Private m_ObjectCode As Integer = 189721
    Private m_Version As Integer = 1

    ''' <summary>
    ''' A new header starts with 131072 as the user block size and 524288 as the system block size.
    ''' </summary>
    Private m_UserBlockSize As UInteger = FRootFile.C_DefaultBufferSize
    Private m_SysFileBlockSize As UInteger = FRootFile.C_SysFileBlockSize
    Private m_Spare1 As Integer
    Private m_Spare2 As Integer
    Private m_Spare3 As Integer
    Private m_Spare4 As Integer
    Private m_Spare5 As Integer

    Friend Property SysFileBlockSize As UInteger
        Get
            Return m_SysFileBlockSize

        End Get
        Set(value As UInteger)
            ' A system size below 1024 falls back to 524288, not to 1024; for example, 512 becomes
            ' 524288. A size above the sz64M size is capped to it.
            If (value < 1024) Then
                m_SysFileBlockSize = FRootFile.C_SysFileBlockSize
            ElseIf (value > gGetBufferSize(NetDbfBufferSize.sz64M)) Then
                m_SysFileBlockSize = gGetBufferSize(NetDbfBufferSize.sz64M)
            Else
                m_SysFileBlockSize = value

            End If

        End Set
    End Property

    Friend Property UserBlockSize As UInteger
        Get
            Return m_UserBlockSize

        End Get
        Set(value As UInteger)
            ' Unlike the system size, a user size below 1024 becomes exactly 1024; for example,
            ' 512 becomes 1024.
            If (value < 1024) Then
                m_UserBlockSize = 1024
            ElseIf (value > gGetBufferSize(NetDbfBufferSize.sz64M)) Then
                m_UserBlockSize = gGetBufferSize(NetDbfBufferSize.sz64M)
            Else
                m_UserBlockSize = value

            End If

        End Set
    End Property



    Public Sub Clear()
        ' Only the code and version are reset. The block sizes are kept, so after CloseFile the
        ' previous sizes remain until they are set again.
        m_ObjectCode = 189721
        m_Version = 1


    End Sub
    Public Function DataLength() As Integer
        Return gDataLength()


    End Function
    Public Shared Function gDataLength() As Integer
        ' Nine 4-byte fields make 36 bytes; this must stay in step with Write and Read.
        Return 36


    End Function

    Public ReadOnly Property StartPosition As Long
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property EndPosition As Long
        Get
            ' Always 36, the offset where the block table region begins.
            Return Me.StartPosition + Me.DataLength
        End Get
    End Property


    Public Function CheckValid() As Boolean
        If (m_ObjectCode <> 189721 OrElse m_Version <> 1) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Property ObjectCode As Integer
        Get
            Return m_ObjectCode
        End Get
        Set(value As Integer)
            m_ObjectCode = value
        End Set
    End Property


    Public Property Version As Integer
        Get
            Return m_Version
        End Get
        Set(value As Integer)
            m_Version = value
        End Set
    End Property

    Public Sub Read(ByVal rd As IO.BinaryReader) Implements IReadWrite.Read
        Try
            Me.m_ObjectCode = rd.ReadInt32
            Me.m_Version = rd.ReadInt32
            ' Sizes are read through the setters, so they are clamped as they load, and the checks
            ' below apply to the clamped values.
            Me.SysFileBlockSize = rd.ReadUInt32
            Me.UserBlockSize = rd.ReadUInt32
            Me.m_Spare1 = rd.ReadInt32
            Me.m_Spare2 = rd.ReadInt32
            Me.m_Spare3 = rd.ReadInt32
            Me.m_Spare4 = rd.ReadInt32
            Me.m_Spare5 = rd.ReadInt32
            If (Me.m_SysFileBlockSize < 64) Then
                Throw New Exception("SysFileBlockSize < 64")
            ElseIf (Me.m_UserBlockSize < 64) Then
                Throw New Exception("BlockSize < 64")

            End If
        Catch ex As Exception
            ' The error is rewrapped as a plain Exception with the same message, which
            ' OpenExistFile catches and shows.
            Throw New Exception(ex.Message)
        End Try

    End Sub

    Public Sub Write(ByVal wt As IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(m_ObjectCode)
        wt.Write(m_Version)
        wt.Write(m_SysFileBlockSize)
        wt.Write(m_UserBlockSize)
        wt.Write(m_Spare1)
        wt.Write(m_Spare2)
        wt.Write(m_Spare3)
        wt.Write(m_Spare4)
        wt.Write(m_Spare5)

    End Sub


End Class
