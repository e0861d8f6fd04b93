Imports System.Reflection

Namespace DynamicCall
    ''' <summary>
    ''' Base of the record objects whose public fields and properties can fill report columns.
    ''' </summary>
    Public MustInherit Class TRecordBase
    End Class

    ''' <summary>
    ''' Reads the public fields and readable properties of one record type by name.
    ''' </summary>
    Public Class TQuickWriter
        Private m_RecordType As Type
        Private m_Fields As New Dictionary(Of String, FieldInfo)(StringComparer.OrdinalIgnoreCase)
        Private m_Properties As New Dictionary(Of String, PropertyInfo)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal tRecordType As Type)
            m_RecordType = tRecordType
            For Each fi As FieldInfo In tRecordType.GetFields(BindingFlags.Public Or BindingFlags.Instance)
                m_Fields(fi.Name) = fi
            Next
            For Each pi As PropertyInfo In tRecordType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If pi.CanRead AndAlso pi.GetIndexParameters().Length = 0 Then m_Properties(pi.Name) = pi
            Next
        End Sub
        Public ReadOnly Property RecordType() As Type
            Get
                Return m_RecordType
            End Get
        End Property
        Public Function Contains(ByVal sName As String) As Boolean
            Return m_Fields.ContainsKey(sName) OrElse m_Properties.ContainsKey(sName)
        End Function
        ''' <summary>
        ''' The value of member sName of oRecord; Nothing when the type has no such member.
        ''' </summary>
        Public Function GetValue(ByVal oRecord As Object, ByVal sName As String) As Object
            If m_Fields.ContainsKey(sName) Then Return m_Fields(sName).GetValue(oRecord)
            If m_Properties.ContainsKey(sName) Then Return m_Properties(sName).GetValue(oRecord, Nothing)
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Keeps one TQuickWriter per record type, so reflection runs once per type.
    ''' </summary>
    Public Class TQuickWriterMananger
        Private m_Writers As New Dictionary(Of Type, TQuickWriter)

        Public Function FAdd(ByVal oRecord As TRecordBase) As TQuickWriter
            Dim t As Type = oRecord.GetType()
            If Not m_Writers.ContainsKey(t) Then m_Writers.Add(t, New TQuickWriter(t))
            Return m_Writers(t)
        End Function
    End Class
End Namespace
