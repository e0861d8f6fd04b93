' Records a shape's type name and round-trips it through a binary stream via IReadWrite; IsValid
' then tells whether a usable name is held.
Imports lbDrawEngine.lbnDBAccess
Imports System.Windows.Forms

Namespace lbDrawEngine
    Friend Class ShapeCheck
        Implements IReadWrite

        Protected m_ShapeFullName As String = ""

        ''' <summary>
        ''' oShape must not be Nothing, since the stored name comes from its runtime type's
        ''' ToString.
        ''' </summary>
        Public Sub New(ByVal oShape As Object)
            m_ShapeFullName = oShape.GetType.ToString
        End Sub

        Public Sub New(ByVal sShapeFullName As String)
            m_ShapeFullName = sShapeFullName
        End Sub

        Public Sub New()
            m_ShapeFullName = ""
        End Sub

        Public Overridable ReadOnly Property ShapeFullName() As String
            Get
                Return (Me.m_ShapeFullName)
            End Get
        End Property

        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            m_ShapeFullName = rd.ReadString
        End Sub

        ''' <summary>
        ''' BinaryWriter.Write(String) puts a length prefix before the text, which is what
        ''' ReadString in Read expects.
        ''' </summary>
        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(m_ShapeFullName)
        End Sub

        ''' <summary>
        ''' Trims the stored name in place, so a name made only of spaces becomes empty and fails.
        ''' </summary>
        Public Function IsValid() As Boolean
            Me.m_ShapeFullName = Trim(Me.m_ShapeFullName)
            Return (Len(Me.m_ShapeFullName) > 0)
        End Function

    End Class

End Namespace
