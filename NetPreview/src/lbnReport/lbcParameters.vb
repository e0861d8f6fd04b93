' Keeps lbcParameter objects in a VB Collection keyed by name, so lookups take either a name or a
' 1-based position. Adding a name that is already present keeps the existing parameter, so the
' first text and value type given for that name are the ones that remain.
Namespace lbnReport
    Public Class lbcParameters
        Private m_Coll As Collection = New Collection
        Public Sub New()
        End Sub

        ''' <summary>
        ''' When the name exists, the stored parameter is returned unchanged, even if sText or
        ''' eValueType differ.
        ''' </summary>
        Public Function Add(ByVal sName As String, ByVal sText As String, ByVal eValueType As lbeParamValType) As lbcParameter
            Dim oParameter As lbcParameter
            If ContainsKey(sName) Then
                oParameter = CType(m_Coll(sName), lbcParameter)
            Else
                oParameter = New lbcParameter(sName, sText, eValueType)
                Add(oParameter)
            End If
            Return oParameter
        End Function

        Public Function Add(ByVal sName As String, ByVal sText As String) As lbcParameter
            Dim oParameter As lbcParameter
            If ContainsKey(sName) Then
                oParameter = CType(m_Coll(sName), lbcParameter)
            Else
                oParameter = New lbcParameter(sName, sText)
                Add(oParameter)
            End If
            Return oParameter
        End Function

        ''' <summary>
        ''' A duplicate name is ignored silently and is not replaced.
        ''' </summary>
        Public Sub Add(ByVal oItem As lbcParameter)
            If Not ContainsKey(oItem.Name) Then
                m_Coll.Add(oItem, oItem.Name)
            End If
        End Sub

        Public Function ContainsKey(ByVal sName As String) As Boolean
            Return m_Coll.Contains(sName)
        End Function

        Public Function Count() As Integer
            Return m_Coll.Count
        End Function

        Public Sub Clear()
            m_Coll.Clear()
        End Sub

        ''' <summary>
        ''' The index is 1-based as in any VB Collection, and an unknown name throws.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal vIndexOrName As Object) As lbcParameter
            Get
                Return CType(m_Coll.Item(vIndexOrName), lbcParameter)
            End Get
        End Property
    End Class
End Namespace
