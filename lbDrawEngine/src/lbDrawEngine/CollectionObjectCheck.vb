' Serializes a fixed header of three Int32 values through IReadWrite: object code, version and
' object count, 12 bytes in all.
Namespace lbDrawEngine
    Public Class CollectionObjectCheck
        Implements IReadWrite
        Public ObjCode As Integer = 10001
        Public Version As Integer = 1
        Private m_ObjectCount As Integer = 0
        Public Sub New(ByVal nObjCode As Integer, ByVal nObjectCount As Integer)
            ObjCode = nObjCode
            Version = 1
            m_ObjectCount = nObjectCount
        End Sub

        ''' <summary>
        ''' Leaves ObjCode at its field default of 10001.
        ''' </summary>
        Public Sub New()
            Version = 1
            m_ObjectCount = 0
        End Sub

        Public ReadOnly Property ObjectCount() As Integer
            Get
                Return (Me.m_ObjectCount)
            End Get
        End Property

        ''' <summary>
        ''' Reads the fields in the order Write emits them; changing one order without the other
        ''' misaligns every later read.
        ''' </summary>
        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            ObjCode = rd.ReadInt32
            Version = rd.ReadInt32
            m_ObjectCount = rd.ReadInt32
        End Sub

        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(ObjCode)
            wt.Write(Version)
            wt.Write(m_ObjectCount)
        End Sub
    End Class
End Namespace
