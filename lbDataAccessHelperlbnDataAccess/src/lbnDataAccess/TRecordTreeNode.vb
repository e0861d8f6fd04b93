Imports lbDataAccessHelper.lbnDragTree

''' <summary>A record in a tree built from node keys: the record and the nodes under it.</summary>
Public Class TRecordTreeNode
    Public ReadOnly MgrTreeNode As ITreeViewMgrTreeNode
    Public ReadOnly Nodes As New TRecordTreeNodeList
    Public Sub New(ByVal oRecord As ITreeViewMgrTreeNode)
        MgrTreeNode = oRecord
    End Sub
End Class

Public Class TRecordTreeNodeList
    Inherits List(Of TRecordTreeNode)
    Public Function UBound() As Integer
        Return Count - 1
    End Function
End Class

''' <summary>
''' Builds the tree of added records by their keys and parent keys, in the order added; a record
''' whose parent is not (yet) among them is a top node until its parent comes.
''' </summary>
Public Class TRecordTreeNodeManager
    Public ReadOnly Nodes As New TRecordTreeNodeList
    Private ReadOnly m_ByKey As New Dictionary(Of String, TRecordTreeNode)

    Public Sub Add(ByVal oRecord As ITreeViewMgrTreeNode)
        Dim oNode As New TRecordTreeNode(oRecord)
        Dim sKey As String = oRecord.GetNodeKey()
        For i As Integer = Nodes.Count - 1 To 0 Step -1
            If Nodes(i).MgrTreeNode.GetParentNodeKey() = sKey Then
                oNode.Nodes.Insert(0, Nodes(i))
                Nodes.RemoveAt(i)
            End If
        Next
        Dim oParent As TRecordTreeNode = Nothing
        If m_ByKey.TryGetValue(oRecord.GetParentNodeKey(), oParent) Then
            oParent.Nodes.Add(oNode)
        Else
            Nodes.Add(oNode)
        End If
        m_ByKey(sKey) = oNode
    End Sub

    ''' <summary>Forgets the nodes added.</summary>
    Public Sub Clear()
        Nodes.Clear()
        m_ByKey.Clear()
    End Sub
End Class
