' Collects lbcGroup objects keyed by their concatenated values. AddDataRow places each incoming
' row in the group for its grouping-field values and creates that group the first time those
' values appear. The group manager given to the constructor extracts the values from each row.
Namespace lbnGrouping
Public Class lbcGroupList

    Inherits lbcUniqueListBase(Of lbcGroup)

    Public Sub AddObject(ByVal oGroup As lbcGroup)


        ' A group whose key is already present is ignored rather than replacing the stored one.
        If (Not MyBase.containsKey(oGroup.UniqueKey)) Then
            MyBase.Add(oGroup.UniqueKey, oGroup)
        End If
    End Sub
    Friend Function AddDataRow(ByVal oDataRow As DataRow, _
            ByVal oGroupConfig As lbcGroupConfig) As lbcGroup
        Dim arrObj() As Object, sKey As String
        Dim oGroup As lbcGroup
        arrObj = m_GroupMgr.GetArrGpFieldVal(oDataRow, oGroupConfig)
        sKey = lbcGroup.GetUniqueKey(arrObj)
        ' Rows with identical grouping values share one group; a second row keyed "A12" is added
        ' to the group created for the first.
        If Me.ContainsKey(sKey) Then
            oGroup = Me.Item(sKey)
        Else
            oGroup = New lbcGroup(arrObj)
            Me.Add(sKey, oGroup)
        End If
        oGroup.Add(oDataRow)
        AddDataRow = oGroup
    End Function

    Private m_GroupMgr As lbcGroupManager
    Public Sub New(ByVal oGroupMgr As lbcGroupManager)
        m_GroupMgr = oGroupMgr
    End Sub
    ReadOnly Property GroupMgr() As lbcGroupManager
        Get
            GroupMgr = m_GroupMgr
        End Get
    End Property

End Class
End Namespace
