' Holds an ordered list of grouping field names parsed from a comma-separated string, plus a
' nested config for the next grouping level. Count, Item and IndexOf read the parsed names,
' GroupBy replaces them, and Clear empties them.
Namespace lbnGrouping
Public Class lbcGroupConfig

    Private m_arrFields() As String
    Private m_Count As Integer
    Private m_SubGroupConfig As lbcGroupConfig
    Public Sub New()
        m_Count = 0
        m_SubGroupConfig = Nothing
    End Sub
    ReadOnly Property SubGroupConfig() As lbcGroupConfig
        Get
            ' Created on first access, so this property never returns Nothing.
            If (m_SubGroupConfig Is Nothing) Then
                m_SubGroupConfig = New lbcGroupConfig
            End If
            SubGroupConfig = m_SubGroupConfig
        End Get
    End Property

    Public Sub GroupBy(ByVal sFieldList As String)
        Dim i As Integer
        ' Replaces any earlier list; "Region, Year" becomes {"Region", "Year"} once each part is
        ' trimmed.
        m_arrFields = Split(sFieldList, ",")
        m_Count = m_arrFields.GetLength(0)
        For i = 0 To m_Count - 1
            m_arrFields(i) = Trim(m_arrFields(i))
        Next
    End Sub
    Public Sub Clear()
        If (m_Count > 0) Then
            m_Count = 0
            Erase m_arrFields
        End If
    End Sub
    Public Function Count() As Integer
        Count = m_Count
    End Function
    ReadOnly Property Item(ByVal nIndex As Integer) As String
        Get
            Item = m_arrFields(nIndex)
        End Get
    End Property
    Public Function IndexOf(ByVal sFieldName As String) As Integer
        Dim i As Integer
        ' Returns the first matching position, or -1 when the name is not among the parsed fields.
        For i = 0 To m_Count - 1
            If (m_arrFields(i) = sFieldName) Then
                IndexOf = i
                Exit Function
            End If
        Next
        IndexOf = -1
    End Function

End Class
End Namespace
