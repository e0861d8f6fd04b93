' Represents a tree node bound to one grid row, where the tree is implied by row order and a
' per-node level rather than by links between nodes. A node's direct children are the following
' rows whose level is one deeper, and a scan ends at the first row whose level is no deeper than
' this node's. Navigation members walk m_Grid.Rows up or down from this row's index. Expand,
' ExpandAll, Collapse and the Add methods wrap their row changes in BeginUpdate/EndUpdate, and the
' first three raise before and after events through the grid, where the before event can cancel.
' Expanded state, HasChild, Tag and NodeIsLoaded live on the shared RowInfo. The row-based members
' dereference m_RefRow, so F_SetRefRow must run before they are used.
Namespace lbnCommon

Public Class RowTreeNodeInfo
    Implements IRowTreeNode

    Public Sub New(ByVal oRowInfo As RowInfo)
        ' A node built this way starts at level 0, the top of the tree, with position 0.
        Me.New(oRowInfo, 0, 0)
    End Sub
    Public Sub New(ByVal oRowInfo As RowInfo, ByVal nPosition As Integer, ByVal nLevel As Byte)
        ' m_RefRow is not set here; it stays Nothing until F_SetRefRow supplies the grid row.
        If oRowInfo Is Nothing Then
            Throw New Exception("oRowInfo is nothing.")
        End If
        m_RefRowInfo = oRowInfo
        m_Grid = m_RefRowInfo.Grid
        m_Position = nPosition
        m_Level = nLevel
    End Sub
    ''' <summary>
    ''' AddChild and AddSibling call this after getting the new row's node, to give it its position
    ''' and level.
    ''' </summary>
    Friend Sub F_SetData(ByVal nPosition As Integer, ByVal nLevel As Byte)
        m_Position = nPosition
        m_Level = nLevel
    End Sub
    Public Function IsValid() As Boolean Implements IRowTreeNode.IsValid
        Return (m_RefRow.IsValid)
    End Function

    Friend Function GetRowInfo() As RowInfo
        Return (m_RefRowInfo)
    End Function

    Private m_RefRowInfo As RowInfo

#Region " IRowTreeNode interface "
    Public ReadOnly Property Position() As Integer
        Get
            Return (m_Position)
        End Get
    End Property
    ''' <summary>
    ''' Must run before RowIndex, Visible, IsValid or any navigation member, since all of them read
    ''' m_RefRow.
    ''' </summary>
    Friend Sub F_SetRefRow(ByVal oRefRow As ExportedRow)
        m_RefRow = oRefRow
    End Sub
    Public ReadOnly Property RowIndex() As Integer Implements IRowTreeNode.RowIndex
        Get
            Return (m_RefRow.RowIndex)
        End Get
    End Property
    Public ReadOnly Property RefRow() As ExportedRow Implements IRowTreeNode.RefRow
        Get
            Return (m_RefRow)
        End Get
    End Property
    Public Property Visible() As Boolean Implements IRowTreeNode.Visible
        Get
            Return (m_RefRow.Visible)
        End Get
        Set(ByVal Value As Boolean)
            m_RefRow.Visible = Value
        End Set
    End Property
    Public Sub Expand() Implements IRowTreeNode.Expand
        ' Returns quietly, with no events raised, when tree view is off.
        If m_Grid.EnableTreeView = False Then Return
        Dim oBeforeArgs As New RowTreeNodeBeforeArgs(Me)
        m_Grid.OnNodeBeforeExpand(oBeforeArgs)
        If oBeforeArgs.Cancel Then Return
        m_Grid.BeginUpdate()
        m_RefRowInfo.IsExpanded = True
        ' Only direct children are shown; grandchildren keep their own visibility. For example,
        ' expanding a node whose child is collapsed shows that child but not the child's hidden
        ' rows.
        Dim oList As List(Of IRowTreeNode) = Me.Children
        Dim oNode As IRowTreeNode
        For Each oNode In oList
            oNode.Visible = True
        Next
        m_Grid.EndUpdate(True)
        Dim oAfterArgs As New RowTreeNodeAfterArgs(Me)
        m_Grid.OnNodeAfterExpand(oAfterArgs)
    End Sub
    Public Sub ExpandAll() Implements IRowTreeNode.ExpandAll
        If m_Grid.EnableTreeView = False Then Return
        Dim oBeforeArgs As New RowTreeNodeBeforeArgs(Me)
        m_Grid.OnNodeBeforeExpand(oBeforeArgs)
        If oBeforeArgs.Cancel Then Return
        m_Grid.BeginUpdate()
        m_RefRowInfo.IsExpanded = True
        ' Unlike Expand, this shows every descendant and marks each descendant that has children
        ' as expanded, so the whole subtree opens; it still raises the same expand events as
        ' Expand.
        Dim oList As List(Of IRowTreeNode) = Me.AllLvlsChildren
        Dim oNode As IRowTreeNode
        For Each oNode In oList
            oNode.Visible = True
            Dim oeNodeInfo As RowTreeNodeInfo = CType(oNode, RowTreeNodeInfo)
            If oeNodeInfo.HasChild Then
                oeNodeInfo.GetRowInfo.IsExpanded = True
            End If
        Next
        m_Grid.EndUpdate(True)
        Dim oAfterArgs As New RowTreeNodeAfterArgs(Me)
        m_Grid.OnNodeAfterExpand(oAfterArgs)
    End Sub
    ''' <summary>
    ''' Unlike Expand, this also runs when tree view is off. It hides every row from the one below
    ''' this node down to the last direct child's row, at any level, and then that child's descendants.
    ''' For example, a node at row 3 with its last child at row 7 and no deeper rows hides rows 4 to 7.
    ''' </summary>
    Public Sub Collapse(Optional ByVal bIgnoreChildren As Boolean = True) Implements IRowTreeNode.Collapse
        Dim oBeforeArgs As New RowTreeNodeBeforeArgs(Me)
        m_Grid.OnNodeBeforeCollapse(oBeforeArgs)
        If oBeforeArgs.Cancel Then Return
        m_Grid.BeginUpdate()
        m_RefRowInfo.IsExpanded = False
        ' With no direct child nothing is hidden, but the node is still marked collapsed and both
        ' collapse events are raised.
        Dim oLastChildNode As IRowTreeNode = Me.LastChildNode
        If oLastChildNode Is Nothing = False Then
            Dim oRows As IRows = m_Grid.Rows
            Dim n As Integer
            ' Rows between this row and the last child are hidden whatever their level, which
            ' covers the earlier children and their subtrees.
            For n = Me.RowIndex + 1 To oLastChildNode.RowIndex
                oRows(n).Visible = False
            Next
            ' The last child's own descendants follow its row, so they are hidden in this separate
            ' pass.
            For Each oDescNode As IRowTreeNode In oLastChildNode.AllLvlsChildren
                oDescNode.Visible = False
            Next
            oRows = Nothing
        End If
        m_Grid.EndUpdate(True)
        Dim oAfterArgs As New RowTreeNodeAfterArgs(Me)
        m_Grid.OnNodeAfterCollapse(oAfterArgs)
    End Sub

    Public ReadOnly Property FirstChildNode() As IRowTreeNode Implements IRowTreeNode.FirstChildNode
        Get
            Dim oRows As IRows = m_Grid.Rows
            Dim bLevel As Byte = m_Level + 1 ' The children level
            Dim n As Integer
            ' Rows without a tree node are skipped, and deeper rows are passed over. For example,
            ' for a level 0 node at row 2 with rows 3 (level 2) and 4 (level 1), row 4 is
            ' returned.
            For n = m_RefRow.RowIndex + 1 To oRows.UBound
                Dim oRow As ExportedRow = oRows(n)
                If oRow.HasTreeNode Then
                    If oRow.RowTreeNode.NodeLevel = bLevel Then
                        Return (oRow.RowTreeNode)
                    ElseIf oRow.RowTreeNode.NodeLevel < bLevel Then
                        Return (Nothing)
                    End If
                End If
            Next
            Return (Nothing)
        End Get
    End Property
    Public Function GetChildCount() As Integer Implements IRowTreeNode.GetChildCount
        Dim nCount As Integer = 0
        Dim oParentNode As IRowTreeNode
        Dim oRows As IRows = m_Grid.Rows
        oParentNode = Nothing
        Dim bChildLevel As Byte = m_Level + 1
        Dim n As Integer
        ' Counts direct children until a row without a tree node or a shallower row ends the scan.
        ' For example, rows after a level 0 node at levels 1, 2, 1, 0 give a count of 2.
        For n = m_RefRow.RowIndex + 1 To oRows.UBound
            Dim oRow As ExportedRow = oRows(n)
            If oRow.HasTreeNode Then
                If oRow.RowTreeNode.NodeLevel = bChildLevel Then
                    nCount += 1
                    Continue For
                ElseIf oRow.RowTreeNode.NodeLevel < bChildLevel Then
                    Return (nCount)
                End If
            Else
                Return (nCount)
            End If
        Next
        oRows = Nothing
        Return (nCount)
    End Function
    Public ReadOnly Property Grid() As NetGrid Implements IRowTreeNode.Grid
        Get
            Return (m_Grid)
        End Get
    End Property
    Public ReadOnly Property LastChildNode() As IRowTreeNode Implements IRowTreeNode.LastChildNode
        Get
            Dim oRows As IRows = m_Grid.Rows
            Dim oNode As IRowTreeNode = Nothing
            Dim bLevel As Byte = m_Level + 1 ' The children level
            Dim n As Integer
            ' Keeps the latest level+1 row seen before the subtree ends, so the result is the
            ' direct child nearest the end; rows without a tree node are skipped.
            For n = m_RefRow.RowIndex + 1 To oRows.UBound
                Dim oRow As ExportedRow = oRows(n)
                If oRow.HasTreeNode Then
                    If oRow.RowTreeNode.NodeLevel = bLevel Then
                        oNode = oRow.RowTreeNode
                    ElseIf oRow.RowTreeNode.NodeLevel < bLevel Then
                        Return (oNode)
                    End If
                End If
            Next
            Return (oNode)
        End Get
    End Property
    Public ReadOnly Property NextSiblingNode() As IRowTreeNode Implements IRowTreeNode.NextSiblingNode
        Get
            ' Only the row directly below is checked, so a node whose next row holds its own child
            ' gets Nothing here even if a sibling follows that child's subtree.
            If m_RefRow.RowIndex < m_Grid.Rows.UBound Then
                Dim oRow As ExportedRow = m_Grid.Rows(m_RefRow.RowIndex + 1)
                If oRow.HasTreeNode Then
                    If oRow.RowTreeNode.NodeLevel = m_Level Then
                        Return (oRow.RowTreeNode)
                    End If
                End If
            End If
            Return (Nothing)
        End Get
    End Property
    Public ReadOnly Property NextVisibleSiblingNode() As IRowTreeNode Implements IRowTreeNode.NextVisibleSiblingNode
        Get
            Dim oRows As IRows = m_Grid.Rows
            Dim n As Integer
            ' Hidden rows are skipped; the first visible row decides. If it is at the same level
            ' it is returned, otherwise the result is Nothing. For example, a collapsed node whose
            ' children are hidden returns the next visible same-level row.
            For n = m_RefRow.RowIndex + 1 To oRows.UBound
                Dim oRow As ExportedRow = oRows(n)
                If oRow.Visible Then
                    If oRow.HasTreeNode Then
                        If oRow.RowTreeNode.NodeLevel = m_Level Then
                            Return (oRow.RowTreeNode)
                        Else
                            Return (Nothing)
                        End If
                    Else
                        Return (Nothing)
                    End If
                Else
                    Continue For
                End If
            Next
            Return (Nothing)
        End Get
    End Property
    ''' <summary>
    ''' Scans upward for the nearest row at the same level, stopping at a shallower row.
    ''' </summary>
    Public ReadOnly Property PrevSiblingNode() As IRowTreeNode Implements IRowTreeNode.PrevSiblingNode
        Get
            ' Row 0 has no row above it, so it never has a previous sibling.
            If m_RefRow.RowIndex > 0 Then
                Dim oRows As IRows = m_Grid.Rows
                Dim n As Integer
                For n = m_RefRow.RowIndex - 1 To 0 Step -1
                    Dim oRow As ExportedRow = oRows(n)
                    If oRow.HasTreeNode Then
                        If oRow.RowTreeNode.NodeLevel = m_Level Then
                            Return (oRow.RowTreeNode)
                        ElseIf oRow.RowTreeNode.NodeLevel < m_Level Then
                            Return (Nothing)
                        End If
                    End If
                Next
                oRows = Nothing
            End If
            Return (Nothing)
        End Get
    End Property
    Public ReadOnly Property PrevVisibleSiblingNode() As IRowTreeNode Implements IRowTreeNode.PrevVisibleSiblingNode
        Get
            If m_RefRow.RowIndex > 0 Then
                Dim oRows As IRows = m_Grid.Rows
                Dim n As Integer
                ' Unlike PrevSiblingNode, this scan does not stop at a shallower row; it goes up
                ' to row 0 and can return a visible node at the same level under another parent.
                For n = m_RefRow.RowIndex - 1 To 0 Step -1
                    Dim oRow As ExportedRow = oRows(n)
                    If oRow.HasTreeNode Then
                        If oRow.RowTreeNode.NodeLevel = m_Level AndAlso oRow.Visible Then
                            Return (oRow.RowTreeNode)
                        End If
                    End If
                Next
                oRows = Nothing
            End If
            Return (Nothing)
        End Get
    End Property
    Public Sub NodeBeginEdit() Implements IRowTreeNode.NodeBeginEdit
    End Sub
    Public Sub NodeEndEdit() Implements IRowTreeNode.NodeEndEdit
    End Sub
    Public ReadOnly Property NodeIndex() As Integer Implements IRowTreeNode.NodeIndex
        Get
            Return (m_RefRow.RowIndex)
        End Get
    End Property
    Public ReadOnly Property NodeIsEditing() As Boolean Implements IRowTreeNode.NodeIsEditing
        Get
            ' Column 0 holds the node text (the Add methods write it there), so the node counts as
            ' editing only while an edit is started on column 0 of this row.
            If m_Grid.EditorManager.IsStartEditing Then
                If m_Grid.CurrentColumnIndex = 0 AndAlso m_Grid.CurrentRowIndex = Me.RowIndex Then
                    Return (True)
                End If
            End If
            Return (False)
        End Get
    End Property
    Public ReadOnly Property NodeIsExpaned() As Boolean Implements IRowTreeNode.NodeIsExpaned
        Get
            Return (m_RefRowInfo.IsExpanded)
        End Get
    End Property
    Public ReadOnly Property NodeLevel() As Byte Implements IRowTreeNode.NodeLevel
        Get
            Return (m_Level)
        End Get
    End Property
    Public ReadOnly Property Parent() As IRowTreeNode Implements IRowTreeNode.Parent
        Get
            ' Only AddChild and AddSibling assign m_Parent, so a node made another way reports
            ' Nothing here.
            Return (m_Parent)
        End Get
    End Property
    Public Sub Remove() Implements IRowTreeNode.Remove
        RefRow.Delete()
    End Sub
    Public ReadOnly Property Children() As System.Collections.Generic.List(Of IRowTreeNode) Implements IRowTreeNode.Children
        Get
            Dim oListNode As New List(Of IRowTreeNode)
            Dim oRows As IRows = m_Grid.Rows
            Dim oNode As IRowTreeNode = Nothing
            Dim bLevel As Byte = m_Level + 1 ' The children level
            Dim n As Integer
            ' Unlike FirstChildNode, a row without a tree node ends the scan here rather than
            ' being skipped.
            For n = m_RefRow.RowIndex + 1 To oRows.UBound
                Dim oRow As ExportedRow = oRows(n)
                If oRow.HasTreeNode Then
                    If oRow.RowTreeNode.NodeLevel = bLevel Then
                        oNode = oRow.RowTreeNode
                        oListNode.Add(oNode)
                    ElseIf oRow.RowTreeNode.NodeLevel < bLevel Then
                        Return (oListNode)    ' Dont continue looping
                    End If
                Else
                    Return (oListNode) ' Dont continue looping
                End If
            Next
            Return (oListNode)
        End Get
    End Property
    Public ReadOnly Property AllLvlsChildren() As System.Collections.Generic.List(Of IRowTreeNode) Implements IRowTreeNode.AllLvlsChildren
        Get
            Dim oListNode As New List(Of IRowTreeNode)
            Dim oRows As IRows = m_Grid.Rows
            Dim oNode As IRowTreeNode = Nothing
            Dim bLevel As Byte = m_Level + 1 ' The children level
            Dim n As Integer
            ' Collects every following row deeper than this node, in row order, until a shallower
            ' row or a row without a tree node. For example, levels 1, 2, 2, 1, 0 after a level 0
            ' node give four nodes.
            For n = m_RefRow.RowIndex + 1 To oRows.UBound
                Dim oRow As ExportedRow = oRows(n)
                If oRow.HasTreeNode Then
                    If oRow.RowTreeNode.NodeLevel >= bLevel Then
                        oNode = oRow.RowTreeNode
                        oListNode.Add(oNode)
                    ElseIf oRow.RowTreeNode.NodeLevel < bLevel Then
                        Return (oListNode)    ' Dont continue looping
                    End If
                Else
                    Return (oListNode) ' Dont continue looping
                End If
            Next
            Return (oListNode)
        End Get
    End Property
    Public Property Tag() As Object Implements IRowTreeNode.Tag
        Get
            Return (m_RefRowInfo.Tag)
        End Get
        Set(ByVal Value As Object)
            m_RefRowInfo.Tag = Value
        End Set
    End Property
    Public Property HasChild() As Boolean Implements IRowTreeNode.HasChild
        Get
            ' The flag is stored on RowInfo and not worked out from the rows; AddChild sets it on
            ' the parent and clears it on the new node.
            Return (m_RefRowInfo.HasChild)
        End Get
        Set(ByVal Value As Boolean)
            m_RefRowInfo.HasChild = Value
        End Set
    End Property
    Public Function AddChild(ByVal sText As String, ByVal nPositon As Integer) As IRowTreeNode Implements IRowTreeNode.AddChild
        ' An empty key leaves the new row without a name.
        Return (AddChild("", sText, nPositon))
    End Function
    ''' <summary>
    ''' The new row goes right after the last direct child's subtree, or right after this row when there is no
    ''' child yet. When that spot is the last row, Add appends instead of Insert.
    ''' </summary>
    Public Function AddChild(ByVal sKey As String, ByVal sText As String, ByVal nPositon As Integer) As IRowTreeNode Implements IRowTreeNode.AddChild
        m_Grid.BeginUpdate()
        Dim bColIndex As Integer = 0
        '==================================================================
        Dim oCurrRow As ExportedRow
        Dim oChildRowInfo As RowTreeNodeInfo
        ' When this node is the last row it can have no children below it, so the new row is
        ' appended.
        If m_Grid.Rows.UBound = Me.RowIndex Then
            oCurrRow = m_Grid.Rows.Add(sKey)
        Else
            Dim oMyLastChild As RowTreeNodeInfo = CType(Me.LastChildNode, RowTreeNodeInfo)
            ' With no child yet the new row goes right after this node itself.
            If oMyLastChild Is Nothing Then oMyLastChild = Me
            Dim oDescendants As List(Of IRowTreeNode) = oMyLastChild.AllLvlsChildren
            ' Moves to the last descendant of the last child, so the new row lands after that
            ' whole subtree. For example, a node at row 2 with children at rows 3 and 5 and a
            ' grandchild at row 6 gets its new child at row 7.
            If oMyLastChild IsNot Me AndAlso oDescendants.Count > 0 Then oMyLastChild = CType(oDescendants(oDescendants.Count - 1), RowTreeNodeInfo)
            If oMyLastChild.RowIndex = m_Grid.Rows.UBound Then
                oCurrRow = m_Grid.Rows.Add(sKey)
            Else
                oCurrRow = m_Grid.Rows.Insert(oMyLastChild.RowIndex + 1)
                ' Insert takes no key, so the name is set afterwards, and only when a key was
                ' given.
                If Len(sKey) > 0 Then
                    oCurrRow.Name = sKey
                End If
            End If
        End If
        oCurrRow.Cells(bColIndex).Value = sText
        oChildRowInfo = oCurrRow.RowTreeNode
        Dim bChildLvl As Byte = Me.NodeLevel + 1
        ' The new node's level is this node's level plus one, which is what makes the row scans
        ' treat it as a direct child.
        oChildRowInfo.F_SetData(nPositon, bChildLvl)
        oChildRowInfo.HasChild = False
        oChildRowInfo.m_Parent = Me
        Me.HasChild = True
        ' A child added under a collapsed node starts hidden, matching rows hidden by Collapse.
        oChildRowInfo.Visible = m_RefRowInfo.IsExpanded
        m_Grid.EndUpdate(False)
        Return (oChildRowInfo)
    End Function
    Public Function AddSibling(ByVal sText As String, ByVal bAfterNode As Boolean) As IRowTreeNode Implements IRowTreeNode.AddSibling
        Return (AddSibling("", sText, bAfterNode))
    End Function
    Public Function AddSibling(ByVal sKey As String, ByVal sText As String, ByVal bAfterNode As Boolean) As IRowTreeNode Implements IRowTreeNode.AddSibling
        m_Grid.BeginUpdate()
        Dim bColIndex As Integer = 0
        '==================================================================
        Dim oCurrRow As ExportedRow
        Dim oSiblingRowInfo As RowTreeNodeInfo
        Dim nMyRowIndex As Integer = Me.RowIndex
        ' Inserting at this node's own index puts the new row in its place and moves this node and
        ' everything below it down by one.
        If bAfterNode = False Then
            oCurrRow = m_Grid.Rows.Insert(nMyRowIndex)
            If Len(sKey) > 0 Then
                oCurrRow.Name = sKey
            End If
        Else
            If m_Grid.Rows.UBound = nMyRowIndex Then
                oCurrRow = m_Grid.Rows.Add(sKey)
            Else
                ' The new row sits directly below this row, ahead of any children this node
                ' already has.
                oCurrRow = m_Grid.Rows.Insert(nMyRowIndex + 1)
                If Len(sKey) > 0 Then
                    oCurrRow.Name = sKey
                End If
            End If
        End If
        oCurrRow.Cells(bColIndex).Value = sText
        oSiblingRowInfo = oCurrRow.RowTreeNode
        Dim bSiblingLvl As Byte = Me.NodeLevel
        ' A sibling always gets position 0, whatever this node's position is.
        oSiblingRowInfo.F_SetData(0, bSiblingLvl)
        oSiblingRowInfo.HasChild = False
        ' The sibling copies this row's visibility and this node's parent, so it shows or hides
        ' with its neighbours.
        oSiblingRowInfo.Visible = m_RefRow.Visible
        oSiblingRowInfo.m_Parent = Me.Parent()
        m_Grid.EndUpdate(False)
        Return (oSiblingRowInfo)
    End Function
    Public Property NodeIsLoaded() As Boolean Implements IRowTreeNode.NodeIsLoaded
        Get
            Return (m_RefRowInfo.NodeIsLoaded)
        End Get
        Set(ByVal Value As Boolean)
            m_RefRowInfo.NodeIsLoaded = Value
        End Set
    End Property
    Public Property NodeImageKey_Idx() As Object Implements IRowTreeNode.NodeImageKey_Idx
        Get
            ' Held on this object only, not on the shared RowInfo.
            Return (m_NodeImageKey_Idx)
        End Get
        Set(ByVal Value As Object)
            m_NodeImageKey_Idx = Value
        End Set
    End Property
    Public Sub EnsureVisible() Implements IRowTreeNode.EnsureVisible
        Me.Grid.BeginUpdate()
        ' The row index is captured before ExpandAll, since the current row and scrolling use it
        ' afterwards.
        Dim lcRowIndex As Integer = Me.RowIndex
        Dim oParent As IRowTreeNode = Me
        ' Climbs Parent links to the topmost ancestor; a node without a parent expands itself.
        While oParent.Parent Is Nothing = False
            oParent = oParent.Parent
        End While
        ' ExpandAll returns without opening anything when tree view is off or the expand is
        ' cancelled, yet the row is still made current and scrolled to.
        oParent.ExpandAll()
        Me.Grid.CurrentRowIndex = lcRowIndex ' Me.RowIndex
        Me.Grid.Rows(lcRowIndex).EnsureVisible()
        Me.Grid.EndUpdate(True)
    End Sub
#End Region
    
    ''' <summary>
    ''' Depth in the tree, 0 at the top; all sibling and child scans compare against it.
    ''' </summary>
    Private m_Level As Byte = 0
    ''' <summary>
    ''' Stored by F_SetData and returned by Position; the navigation members do not use it.
    ''' </summary>
    Private m_Position As Integer = 0
    Private m_NodeImageKey_Idx As Object = Nothing
    Private m_Grid As NetGrid = Nothing
    ''' <summary>
    ''' Supplied by F_SetRefRow; every row-based member reads it.
    ''' </summary>
    Private m_RefRow As ExportedRow = Nothing
    Private m_Parent As IRowTreeNode = Nothing
End Class

End Namespace
