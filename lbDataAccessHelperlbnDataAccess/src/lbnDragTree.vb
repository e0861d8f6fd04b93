Namespace Global.lbDataAccessHelper.lbnDragTree

    ''' <summary>What a tree node needs from an object (records of category tables implement it).</summary>
    Public Interface ITreeViewMgrTreeNode
        Function GetNodeText() As String
        Function GetNodeKey() As String
        Function GetParentNodeKey() As String
        Function GetNodeImageIndex() As Integer
    End Interface

    ''' <summary>A plain node: text, key and parent key ("0" or "" = top level).</summary>
    Public Class TreeViewMgrDefaultNode
        Implements ITreeViewMgrTreeNode
        Protected m_Text As String
        Protected m_Key As String
        Protected m_ParentKey As String
        Public m_NodeImgIndex As Integer = 0
        Public Sub New(ByVal sText As String)
            Me.New(sText, "", "0")
        End Sub
        Public Sub New(ByVal sText As String, ByVal sKey As String, ByVal sParentKey As String)
            m_Text = sText : m_Key = sKey : m_ParentKey = sParentKey
        End Sub
        Public Function GetNodeText() As String Implements ITreeViewMgrTreeNode.GetNodeText
            Return m_Text
        End Function
        Public Function GetNodeKey() As String Implements ITreeViewMgrTreeNode.GetNodeKey
            Return m_Key
        End Function
        Public Function GetParentNodeKey() As String Implements ITreeViewMgrTreeNode.GetParentNodeKey
            Return m_ParentKey
        End Function
        Public Function GetNodeImageIndex() As Integer Implements ITreeViewMgrTreeNode.GetNodeImageIndex
            Return m_NodeImgIndex
        End Function
    End Class

    ''' <summary>Collects nodes with AddNode and builds the TreeView from their keys in LoadTree.</summary>
    Public Class TreeViewManager
        Private m_Tree As TreeView
        Private m_Nodes As New List(Of ITreeViewMgrTreeNode)
        Public Property AutoSelectNodeImage As Boolean = True

        Public Sub New(ByVal oTree As TreeView)
            m_Tree = oTree
        End Sub
        Public Property ImageList() As ImageList
            Get
                Return m_Tree.ImageList
            End Get
            Set(ByVal value As ImageList)
                m_Tree.ImageList = value
            End Set
        End Property
        Public Sub AddNode(ByVal oNode As ITreeViewMgrTreeNode)
            m_Nodes.Add(oNode)
        End Sub
        Public Sub Clear()
            m_Nodes.Clear()
        End Sub
        ''' <summary>Builds the tree: node Name = key, under the first node added with the parent key (also when the node has that key itself, as a product keyed by its ID under the category of that ID).</summary>
        Public Sub LoadTree(ByVal bExpandAll As Boolean, ByVal bSelectFirst As Boolean)
            m_Tree.BeginUpdate()
            m_Tree.Nodes.Clear()
            Dim made As New Dictionary(Of String, TreeNode)
            Dim list As New List(Of KeyValuePair(Of ITreeViewMgrTreeNode, TreeNode))
            For Each o As ITreeViewMgrTreeNode In m_Nodes
                Dim n As New TreeNode(o.GetNodeText) With {.Name = o.GetNodeKey, .Tag = o}
                n.ImageIndex = o.GetNodeImageIndex
                If Not made.ContainsKey(n.Name) Then made(n.Name) = n
                list.Add(New KeyValuePair(Of ITreeViewMgrTreeNode, TreeNode)(o, n))
            Next
            For Each kv As KeyValuePair(Of ITreeViewMgrTreeNode, TreeNode) In list
                Dim p As TreeNode = Nothing
                Dim sParent As String = kv.Key.GetParentNodeKey
                If sParent <> "" AndAlso made.TryGetValue(sParent, p) AndAlso p IsNot kv.Value Then
                    p.Nodes.Add(kv.Value)
                Else
                    m_Tree.Nodes.Add(kv.Value)
                End If
            Next
            For Each kv As KeyValuePair(Of ITreeViewMgrTreeNode, TreeNode) In list
                ' automatic images: nodes with children 0, leaves 1
                If AutoSelectNodeImage Then kv.Value.ImageIndex = If(kv.Value.Nodes.Count > 0, 0, 1)
                kv.Value.SelectedImageIndex = kv.Value.ImageIndex
            Next
            If bExpandAll Then m_Tree.ExpandAll() Else If m_Tree.Nodes.Count > 0 Then m_Tree.Nodes(0).Expand()
            m_Tree.EndUpdate()
            If bSelectFirst AndAlso m_Tree.Nodes.Count > 0 Then m_Tree.SelectedNode = m_Tree.Nodes(0)
        End Sub
    End Class
End Namespace
