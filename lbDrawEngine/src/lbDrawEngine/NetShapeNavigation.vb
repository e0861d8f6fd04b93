' Keeps a tree view in step with the pages control's packages and pages, and lets the user change
' that model from the tree. AttachPagesCtl subscribes to the control's load, page and package
' events and builds the tree with LoadObjectTree. Those handlers then add, remove, move or
' reselect single nodes through m_NodeList, which pairs each key with its model object and tree
' node. Edits made in the tree (label edits, drops, and context-menu commands routed through
' ExecNodeOP) write back to the model between BeginUpdate and EndUpdate, which makes the
' package-changed and name-changed handlers ignore their events meanwhile. Drags are deferred:
' StartDragDrop records a payload and starts a timer whose tick runs DoDragDrop, while file loads
' suspend incremental updates and then rebuild the whole tree.
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine
Public Class NetShapeNavigation

    Private m_NetPagesCtl As INetPages

    ''' <summary>
    ''' Drag modes passed to StartDragDrop. Only C_DragTVNode sets m_TVDragIsStarting, which is the
    ''' only way the tree's own DragEnter and DragOver handlers accept a drop.
    ''' </summary>
    Private Const C_DragCreateShape As Byte = 1
    Private Const C_DragTVNode As Byte = 2

    ''' <summary>
    ''' Operation codes dispatched by ExecNodeOP. C_AddNewNode and C_Property match Select cases
    ''' that do nothing.
    ''' </summary>
    Private Const C_OpenNode As Byte = 1
    Private Const C_RemoveNode As Byte = 2
    Private Const C_RenameNode As Byte = 3
    Private Const C_AddNewNode As Byte = 4
    Private Const C_Property As Byte = 5

    ''' <summary>
    ''' Central lookup from model events to tree nodes; each RptPair holds the model object and its
    ''' TreeNode. Shape entries are keyed by the "C" prefix plus the shape ID, for example "C12".
    ''' Package entries are stored under the package's UniqueKey, and every lookup builds them as
    ''' the "P" prefix plus a package ID.
    ''' </summary>
    Private m_NodeList As New SortedList(Of String, RptPair)
    ''' <summary>
    ''' Guards AttachPagesCtl against subscribing the same handlers twice, and lets
    ''' DetachObjectManager unsubscribe only when handlers were actually added.
    ''' </summary>
    Private m_AddHandler As Boolean = False
    Private Const C_PackagePrefix As String = "P"
    Private Const C_ShapePrefix As String = "C"
    ''' <summary>
    ''' Pending drag payload, in the form key &amp; "." &amp; ID as built in TV_ItemDrag. An empty
    ''' string means no drag is pending, and every drag method checks that.
    ''' </summary>
    Private m_DrogDropKey As String = ""
    ''' <summary>
    ''' True only while a tree-node drag (page or package) is in progress; TV_DragEnter, TV_DragOver
    ''' and TV_DragDrop accept input only while it is set.
    ''' </summary>
    Private m_TVDragIsStarting As Boolean
    Private m_OldSelectedNode As TreeNode
    ''' <summary>
    ''' Set between OnBeforeLoadFile and OnAfterLoadFile so the incremental add, remove and rename
    ''' handlers do nothing while a file loads, because the tree is rebuilt afterwards.
    ''' </summary>
    Private m_bLoadingFile As Boolean = False

    Private m_Disposed As Boolean = False
    ''' <summary>
    ''' While set, OnShapePackageChanged and OnShapeNameTextChanged return early, so notifications
    ''' caused by the tree's own edits do not move or rename nodes a second time.
    ''' </summary>
    Private m_IsUpdating As Boolean = False
    Public Sub BeginUpdate()
        m_IsUpdating = True
    End Sub
    Public Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False)
        m_IsUpdating = False
    End Sub
    Public Function IsUpdating() As Boolean
        Return m_IsUpdating
    End Function
    ''' <summary>
    ''' Starts nothing immediately; it only records the payload, sets the drag-mode flags and starts
    ''' tmrDragDrop, whose tick runs DoDragDrop. An empty key, a Nothing ObjectManager or an unknown
    ''' mode leaves the timer stopped.
    ''' </summary>
    Public Sub StartDragDrop(ByVal sDrogDropKey As String, ByVal nDragMethod As Byte)
        m_DrogDropKey = sDrogDropKey
        If Len(m_DrogDropKey) > 0 Then
            If ObjectManager IsNot Nothing Then
                ' A shape drag sets ObjectManager.DragIsStarting and clears the tree flag, so the
                ' tree itself refuses this drop. A tree-node drag does the reverse.
                If nDragMethod = C_DragCreateShape Then
                    m_TVDragIsStarting = False
                    ObjectManager.DragIsStarting = True
                    tmrDragDrop.Start()
                ElseIf nDragMethod = C_DragTVNode Then
                    ObjectManager.DragIsStarting = False
                    m_TVDragIsStarting = True
                    tmrDragDrop.Start()
                End If
            End If
        End If
    End Sub
    Private Sub tmrDrogDrop_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrDragDrop.Tick
        If Len(m_DrogDropKey) > 0 Then
            ' DoDragDrop does not return until the drop or cancel ends, so the timer is stopped
            ' first to keep later ticks from starting a second drag. StopDragDrop then clears the key.
            tmrDragDrop.Stop()
            DoDragDrop(m_DrogDropKey, DragDropEffects.Copy)
            Me.StopDragDrop()
        End If
    End Sub
    ''' <summary>
    ''' Cancels a drag that has been scheduled but has not started yet. TV_MouseUp calls it so that
    ''' releasing the button before the timer ticks starts no drag.
    ''' </summary>
    Public Sub StopDragDrop()
        If Len(m_DrogDropKey) > 0 Then
            tmrDragDrop.Stop()
            m_DrogDropKey = ""
        End If
    End Sub
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.TV.AllowDrop = True
        ' Label editing stays on so ExecNodeOP's rename and the new-package flow can call
        ' BeginEdit, with the result handled in TV_AfterLabelEdit.
        Me.TV.LabelEdit = True
        Me.TV.HideSelection = False

    End Sub
    Public ReadOnly Property NetPagesCtl() As NetPagesCtl
        Get
            ' Exposes the attached interface as the concrete NetPagesCtl. The cast fails if the
            ' attached object is a different INetPages implementation.
            Return CType(m_NetPagesCtl, NetPagesCtl)
        End Get
    End Property
    ''' <summary>
    ''' Must be called before the tree shows anything: it stores the control, wires the image list,
    ''' subscribes once to the control's events and builds the whole tree. Calling it again rebuilds
    ''' the tree without adding duplicate handlers.
    ''' </summary>
    Public Sub AttachPagesCtl(ByVal oNetPagesCtl As INetPages)
        m_NetPagesCtl = oNetPagesCtl
        Me.TV.ImageList = ImageList1
        Me.TV.HideSelection = False

        If m_AddHandler = False Then

            Dim oRoot As IRoot = m_NetPagesCtl.ActiveRoot

            AddHandler m_NetPagesCtl.BeforeLoadFile, AddressOf Me.OnBeforeLoadFile
            AddHandler m_NetPagesCtl.AfterLoadFile, AddressOf Me.OnAfterLoadFile
            AddHandler m_NetPagesCtl.ActivePageChanged, AddressOf Me.OnActivePageChanged
            AddHandler m_NetPagesCtl.PageAdded, AddressOf Me.OnPageAdded
            AddHandler m_NetPagesCtl.PageRemoved, AddressOf Me.OnPageRemoved
            AddHandler m_NetPagesCtl.ShapePackageChanged, AddressOf Me.OnShapePackageChanged
            AddHandler m_NetPagesCtl.PageLoaded, AddressOf Me.OnPageLoaded

        End If
        m_AddHandler = True

        LoadObjectTree()

    End Sub
    ''' <summary>
    ''' Reverses AttachPagesCtl's subscriptions. It reads m_NetPagesCtl, so call it while the
    ''' control is still attached; m_NetPagesCtl itself is kept.
    ''' </summary>
    Public Sub DetachObjectManager()

        If m_AddHandler = True Then
            Dim oRoot As IRoot = m_NetPagesCtl.ActiveRoot

            RemoveHandler m_NetPagesCtl.BeforeLoadFile, AddressOf Me.OnBeforeLoadFile
            RemoveHandler m_NetPagesCtl.AfterLoadFile, AddressOf Me.OnAfterLoadFile
            RemoveHandler m_NetPagesCtl.ActivePageChanged, AddressOf Me.OnActivePageChanged
            RemoveHandler m_NetPagesCtl.PageAdded, AddressOf Me.OnPageAdded
            RemoveHandler m_NetPagesCtl.PageRemoved, AddressOf Me.OnPageRemoved
            RemoveHandler m_NetPagesCtl.ShapePackageChanged, AddressOf Me.OnShapePackageChanged
            RemoveHandler m_NetPagesCtl.PageLoaded, AddressOf Me.OnPageLoaded

        End If
        m_AddHandler = False
    End Sub
    Private Sub OnPageLoaded(ByVal sender As Object, ByVal oPage As RptPage)

    End Sub
    ''' <summary>
    ''' Moves an existing shape node under the node of package e.PackageID. Nothing happens unless
    ''' the node from GetParentKey, the package node ("P" &amp; PackageID) and the shape node are
    ''' all in m_NodeList. Skipped while IsUpdating, because the tree's own drop has already moved
    ''' the node.
    ''' </summary>
    Private Sub OnShapePackageChanged(ByVal sender As Object, ByVal e As RptPackageChangedArgs)

        If Not IsUpdating() Then
            Dim sParentKey As String = GetParentKey(e.Shape)
            If m_NodeList.ContainsKey(sParentKey) Then
                Dim sKey As String = C_PackagePrefix & e.PackageID
                If m_NodeList.ContainsKey(sKey) AndAlso m_NodeList.ContainsKey(GetShapeKey(e.Shape)) Then
                    Dim oParent As TreeNode = m_NodeList.Item(sParentKey).TVNode
                    Dim oPackageNode As TreeNode = m_NodeList.Item(sKey).TVNode
                    Dim oShapeNode As TreeNode = m_NodeList.Item(GetShapeKey(e.Shape)).TVNode

                    oParent.Nodes.Remove(oShapeNode)
                    oPackageNode.Nodes.Add(oShapeNode)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Pages go through the same path as shapes, so a page node is created under the package from
    ''' GetParentKey and then selected.
    ''' </summary>
    Private Sub OnPageAdded(ByVal sender As Object, ByVal oPage As RptPage)
        OnShapeAdded(sender, oPage)
    End Sub
    Private Sub OnPageRemoved(ByVal sender As Object, ByVal oPage As RptPage)
        OnShapeRemoved(sender, oPage)
    End Sub
    ''' <summary>
    ''' Keeps a node's text in step with its shape's name, using the ID when the name is empty. It
    ''' is skipped during loads and tree-initiated updates, since those set the text themselves.
    ''' </summary>
    Protected Sub OnShapeNameTextChanged(ByVal sender As Object, ByVal e As RptShapeNameTextArgs)

        If Me.m_bLoadingFile OrElse IsUpdating() Then
            Exit Sub
        End If

        Dim oShape As RptShapeBase = e.Shape

        Dim sKey As String = GetShapeKey(oShape)
        If m_NodeList.ContainsKey(sKey) Then
            m_NodeList.Item(sKey).TVNode.Text = GetShapeName(oShape)
        End If

    End Sub
    ''' <summary>
    ''' The display text falls back to the shape's ID when Name is empty, so every node has visible
    ''' text.
    ''' </summary>
    Private Function GetShapeName(ByVal oShape As RptShapeBase) As String
        If Len(oShape.Name) < 1 Then
            Return oShape.ID
        Else
            Return oShape.Name
        End If
    End Function
    ''' <summary>
    ''' Adds one node for a new shape under its parent's node. It is skipped during file loads, for
    ''' shapes flagged IsPart, when the parent has no node yet, and when the shape already has a
    ''' node, which makes duplicate notifications harmless.
    ''' </summary>
    Protected Sub OnShapeAdded(ByVal sender As Object, ByVal oShape As RptShapeBase)

        If m_bLoadingFile Then Exit Sub

        If oShape.IsPart Then
            Exit Sub
        End If

        Dim sParentKey As String = GetParentKey(oShape)
        If Len(sParentKey) > 0 AndAlso m_NodeList.ContainsKey(sParentKey) Then
            If Not m_NodeList.ContainsKey(GetShapeKey(oShape)) Then
                Dim oParentNode As TreeNode = m_NodeList.Item(sParentKey).TVNode
                Dim oNewNode As TreeNode = CreateShapeTreeNode(oShape)
                oParentNode.Nodes.Add(oNewNode)
                If oShape.Type1 = NetRptShapeTypeA.Page Then
                    SelectTreeNode(oNewNode)
                Else
                    SelectTreeNode(oNewNode)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a node whose Name is the bare shape ID. GetNodeKey later adds the "C" prefix to that
    ''' Name to find the m_NodeList entry again. If the key is already registered, the new node is
    ''' returned but the map keeps pointing at the old node.
    ''' </summary>
    Private Function CreateShapeTreeNode(ByVal oShape As RptShapeBase)
        ''\\\\确定该显示在TREEVIEW中的内容

        Dim sName As String = GetShapeName(oShape)
        ''\\显示对象

        Dim oNewNode As TreeNode
        oNewNode = New TreeNode(sName)
        oNewNode.ImageKey = oShape.GetIconKey
        oNewNode.SelectedImageKey = oNewNode.ImageKey
        oNewNode.Name = oShape.ID

        If Not m_NodeList.ContainsKey(GetShapeKey(oShape)) Then
            m_NodeList.Add(GetShapeKey(oShape), New RptPair(oShape, oNewNode))
        End If
        Return oNewNode

    End Function
    ''' <summary>
    ''' Removes a shape's node and its map entry. On Error Resume Next means an error while removing
    ''' the node does not stop the entry removal. Skipped during file loads and once m_Disposed is
    ''' set.
    ''' </summary>
    Protected Sub OnShapeRemoved(ByVal sender As Object, ByVal oShape As RptShapeBase)
        If m_bLoadingFile Then Exit Sub
        If m_Disposed Then Exit Sub
        Dim sKey As String = GetShapeKey(oShape)
        On Error Resume Next
        If m_NodeList.ContainsKey(sKey) Then
            Dim oNode As TreeNode = m_NodeList.Item(sKey).TVNode
            If Not oNode Is Nothing Then
                oNode.Remove()
            End If
            m_NodeList.Remove(sKey)
        End If
    End Sub
    Protected Sub OnBeforeLoadFile(ByVal sender As Object, ByVal sFileName As String)
        m_bLoadingFile = True
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from the loaded model, then selects and scrolls to the active page's node
    ''' if it has one. Any exception is reported in a message box instead of propagating to the
    ''' control that raised the event.
    ''' </summary>
    Protected Sub OnAfterLoadFile(ByVal sender As Object, ByVal sFileName As String)
        Dim sKey As String
        Dim oNode As TreeNode

        Try

            LoadObjectTree()
            If m_NetPagesCtl.ActiveRoot.ActivePage IsNot Nothing Then

                With m_NetPagesCtl.ActiveRoot

                    sKey = GetShapeKey(.ActivePage)
                    If m_NodeList.ContainsKey(sKey) Then
                        oNode = m_NodeList(sKey).TVNode
                        oNode.EnsureVisible()
                        Me.TV.SelectedNode = oNode
                    End If

                End With
            End If
            ' Cleared here after a successful rebuild, and in the Catch block after an exception,
            ' so add, remove and rename events are handled again.
            m_bLoadingFile = False

        Catch ex As Exception
            m_bLoadingFile = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in OnAfterLoadFile")
        End Try

    End Sub
    ''' <summary>
    ''' Follows page switches made outside the tree by selecting the new page's node. A page without
    ''' a node, or a Nothing page, leaves the selection as it is.
    ''' </summary>
    Protected Sub OnActivePageChanged(ByVal sender As Object, ByVal e As RptActivePageChangedArgs)

        If e.NewPage IsNot Nothing Then

            Dim sKey As String = GetShapeKey(e.NewPage)
            If m_NodeList.ContainsKey(sKey) Then
                Dim oNode As TreeNode = m_NodeList(sKey).TVNode
                Me.TV.SelectedNode = oNode
                oNode.EnsureVisible()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Tests only whether a pages control is attached. ObjectManager dereferences that control, so
    ''' callers check this first.
    ''' </summary>
    Public Function HasObjectManager() As Boolean
        Return Not m_NetPagesCtl Is Nothing
    End Function
    Public ReadOnly Property ObjectManager() As RptObjectManager
        Get
            Return m_NetPagesCtl.ObjectManager
        End Get
    End Property
    ''' <summary>
    ''' Empties only the key map, not the TreeView. LoadObjectTree clears both before rebuilding.
    ''' </summary>
    Public Sub Clear()
        ''\\清空所有的信息
        m_NodeList.Clear()
    End Sub
    ''' <summary>
    ''' Package nodes are marked by the Tag "1", set in LoadObjectTree and miCreatePackage_Click;
    ''' every other node is treated as a shape node.
    ''' </summary>
    Private Function IsPackageNode(ByVal oTreeNode As TreeNode) As Boolean
        Return oTreeNode.Tag = "1"
    End Function
    ''' <summary>
    ''' Full rebuild in three passes: create a node for every package, link each package under its
    ''' parent package, then add every page from PageHeadList under its package. The active page's
    ''' node is selected at the end. The TV.BeginUpdate and EndUpdate pair stops the control
    ''' repainting while it fills.
    ''' </summary>
    Private Sub LoadObjectTree()

        If Me.m_NetPagesCtl Is Nothing OrElse Me.HasObjectManager = False Then Exit Sub

        ''//加载所有的包

        Dim oPackage As RptPackageBase
        Dim oPackageManager As RptPackageManager
        Dim oPackages As RptPackageList
        Dim oNode As TreeNode
        Dim oParentNode As TreeNode
        Dim oRootNode As TreeNode
        Dim oPage As RptPage
        Dim oPageMetaList As RptPageHeadList
        Dim oPageList As RptPageList
        Dim sKey As String
        Dim sParentPackageKey As String
        Dim I As Integer
        Dim J As Integer

        Dim K As Integer

        Call Clear()
        Me.TV.Nodes.Clear()
        oPackageManager = Me.ObjectManager.PackageManager
        oPackages = oPackageManager.Packages
        Me.TV.BeginUpdate()
        For I = oPackages.LBound To oPackages.UBound
            oPackage = oPackages.Item(I)
            ' The existence check uses oPackage.ID while the entry is added under
            ' oPackage.UniqueKey, so a package whose UniqueKey is already registered makes Add
            ' throw.
            If Not m_NodeList.ContainsKey(oPackage.ID) Then
                oNode = New TreeNode(oPackage.Name)
                oNode.Name = oPackage.ID
                oNode.ImageKey = oPackage.GetIconKey
                oNode.SelectedImageKey = oNode.ImageKey
                oNode.Tag = "1"
                m_NodeList.Add(oPackage.UniqueKey, New RptPair(oPackage, oNode))
            End If
        Next I
        ''\\先加入第一个节点为根节点
        If m_NodeList.Count > 0 Then
            ' The root is the first entry of the SortedList, meaning the smallest key in string
            ' order, not the first package in the list. With keys "P1", "P10" and "P2", "P1" sorts
            ' first.
            oRootNode = m_NodeList.Values.Item(0).TVNode
            Me.TV.Nodes.Add(oRootNode)
            ' Starts one past LBound, so the first package in list order is never attached under a
            ' parent. Each package is linked only when both its own key and "P" & ParentID are
            ' registered; otherwise its node stays out of the tree.
            For K = oPackages.LBound + 1 To oPackages.UBound
                oPackage = oPackages.Item(K)

                If m_NodeList.ContainsKey(oPackage.UniqueKey) AndAlso m_NodeList.ContainsKey(C_PackagePrefix & oPackage.ParentID) Then
                    oNode = m_NodeList.Item(oPackage.UniqueKey).TVNode
                    oParentNode = m_NodeList.Item(C_PackagePrefix & oPackage.ParentID).TVNode
                    oParentNode.Nodes.Add(oNode)
                End If
            Next K
            oRootNode.Expand()
        End If

        ''\\把所有的页面文件加入到各自的包中
        sParentPackageKey = ""
        oPageList = Me.ObjectManager.PageList
        oPageMetaList = Me.ObjectManager.PageHeadList

        ' A page is added only if its package node exists and the page has no node yet, so pages
        ' of missing packages do not appear.
        For J = 0 To oPageMetaList.UBound
            oPage = oPageMetaList.Values(J)
            sKey = GetShapeKey(oPage)
            sParentPackageKey = GetParentKey(oPage)
            If m_NodeList.ContainsKey(sParentPackageKey) AndAlso Not m_NodeList.ContainsKey(sKey) Then
                oParentNode = m_NodeList.Item(sParentPackageKey).TVNode
                oNode = CreateShapeTreeNode(oPage)
                ''\\加入节点
                oParentNode.Nodes.Add(oNode)
            End If
        Next J

        If Not Me.m_NetPagesCtl.ActiveRoot.ActivePage Is Nothing Then
            sKey = GetShapeKey(Me.m_NetPagesCtl.ActiveRoot.ActivePage)
            If m_NodeList.ContainsKey(sKey) Then
                SelectTreeNode(m_NodeList.Item(sKey).TVNode)
                Me.TV.SelectedNode.EnsureVisible()
            End If
        End If
        oPackages = Nothing
        Me.TV.EndUpdate()
    End Sub
    ''' <summary>
    ''' Selects a node and scrolls to it, expanding its ancestors as EnsureVisible requires.
    ''' </summary>
    Private Sub SelectTreeNode(ByVal oTreeNode As TreeNode)
        Me.TV.SelectedNode = oTreeNode
        oTreeNode.EnsureVisible()
    End Sub
    Private Function GetShapeKey(ByVal oShape As RptShapeBase) As String
        Return C_ShapePrefix & oShape.ID
    End Function
    Private Function GetPackageKey(ByVal nPackageID As Integer) As String
        Return C_PackagePrefix & nPackageID
    End Function
    ''' <summary>
    ''' Rebuilds a node's map key from its Name and Tag. A package node named "4" gives
    ''' GetPackageKey(4) = "P4". A shape node named "12" gives "C12". The package branch relies on
    ''' the Name converting implicitly to Integer.
    ''' </summary>
    Public Function GetNodeKey(ByVal oNode As TreeNode) As String
        If oNode.Tag = "1" Then
            Return GetPackageKey(oNode.Name)
        Else
            Return C_ShapePrefix & oNode.Name
        End If
    End Function
    ''' <summary>
    ''' Chooses which node a shape hangs under. A page with PackageID 3 gives "P3". A shape inside a
    ''' container with ID 12 gives "C12". A shape with no parent container falls back to package 1,
    ''' giving "P1".
    ''' </summary>
    Private Function GetParentKey(ByVal oShape As RptShapeBase) As String
        If oShape.Type1 = NetRptShapeTypeA.Page Then
            Return "P" & oShape.PackageID
        ElseIf oShape.HasParent Then
            Return "C" & oShape.ParentContainer.ID
        Else
            Return "P" & 1
        End If
    End Function
    ''' <summary>
    ''' Adds a container and, recursively, its contents. If the container already has a node, its
    ''' children go under it. Otherwise a node is created under the parent from GetParentKey, and it
    ''' receives children only if IsContainer is true. Nested containers call back into this method,
    ''' so each one finds its parent node through GetParentKey. IsPart shapes are skipped. If no
    ''' parent node is found, no children are added.
    ''' </summary>
    Private Sub LoadNodesOfContainer(ByVal oContainer As RptContainerBase, ByVal bIsPage As Boolean)

        Dim sKey As String = ""
        Dim oParentNode As TreeNode = Nothing
        Dim bIsParentFound As Boolean = False


        ''页面
        If Me.m_NodeList.ContainsKey(GetShapeKey(oContainer)) Then
            oParentNode = m_NodeList.Item(GetShapeKey(oContainer)).TVNode
            bIsParentFound = True
        End If

        Dim sParentKey As String = GetParentKey(oContainer)
        If Not bIsParentFound AndAlso m_NodeList.ContainsKey(sParentKey) Then
            oParentNode = m_NodeList.Item(sParentKey).TVNode

            Dim oNode As TreeNode = CreateShapeTreeNode(oContainer)
            ''\\加入节点

            oParentNode.Nodes.Add(oNode)
            If oContainer.IsContainer Then
                oParentNode = oNode
            Else
                oParentNode = Nothing
            End If
        End If

        Dim sPageKey As String = ""
        ''变量容器中的所有图形（递归）
        If Not oParentNode Is Nothing Then

            Dim I As Integer
            Dim oShape As RptShapeBase
            Dim oSubContainer As RptContainerBase
            Dim oNode As TreeNode
            For I = 0 To oContainer.ShapeList.UBound

                oShape = oContainer.ShapeList.Item(I)
                If oShape.IsAbsContainer Then

                    oSubContainer = CType(oShape, RptContainerBase)
                    LoadNodesOfContainer(oSubContainer, False)

                Else
                    If Not oShape.IsPart Then

                        oNode = CreateShapeTreeNode(oShape)
                        ''\\加入节点
                        oParentNode.Nodes.Add(oNode)

                    End If
                End If
            Next I
        End If


    End Sub
    Private Function IsOK() As Boolean
        Return Not m_NetPagesCtl Is Nothing
    End Function
    ''' <summary>
    ''' e.Label is Nothing when the user cancels the edit. Otherwise the new text is written to the
    ''' shape's Name, or to the package's Name, which also sets the package manager's Changed flag.
    ''' BeginUpdate around the assignment makes OnShapeNameTextChanged ignore any resulting
    ''' notification, since the node already shows the text.
    ''' </summary>
    Private Sub TV_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TV.AfterLabelEdit
        If Not IsOK() Then
            Exit Sub
        End If

        ''\\Check if we supplied a valid label (= Any label)
        If e.Label Is Nothing Then
            ''\\Don't allow setting the label to an invalid value
            e.CancelEdit = True
        Else
            Dim sOldLabel As String = e.Label
            Dim sNewLabel As String = e.Label

            Dim sKey As String = GetNodeKey(e.Node)
            If Me.m_NodeList.ContainsKey(sKey) Then
                Dim oPair As RptPair = Me.m_NodeList(sKey)
                Me.BeginUpdate()

                If TypeOf oPair.RelatedObject Is RptShapeBase Then
                    Dim oShape As RptShapeBase = CType(oPair.RelatedObject, RptShapeBase)
                    oShape.Name = sNewLabel
                Else

                    Dim oPackage As RptPackageBase = CType(oPair.RelatedObject, RptPackageBase)
                    oPackage.Name = sNewLabel

                    Me.m_NetPagesCtl.ObjectManager.PackageManager.Changed = True
                End If
                Me.EndUpdate()

            End If
        End If


    End Sub
    Private Sub TV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TV.DoubleClick
        ExecNodeOP(Me.TV.SelectedNode, C_OpenNode)
    End Sub
    Private Sub TV_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TV.AfterSelect
    End Sub
    ''' <summary>
    ''' The right button shows the context menu for the current SelectedNode, not the node under the
    ''' pointer, after ManangeMenus has enabled the items that fit. Any other button cancels a drag
    ''' that has not started yet. Both drag flags are cleared in every case.
    ''' </summary>
    Private Sub TV_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TV.MouseUp

        ''///Show menu  如果按下鼠标右键显示菜单

        If e.Button = Windows.Forms.MouseButtons.Right Then
            If Me.TV.SelectedNode IsNot Nothing Then
                Me.ManangeMenus(Me.TV.SelectedNode)
                Me.ContextMenuStrip1.Show(Me.TV, e.Location)
            End If
        Else
            Me.StopDragDrop()
        End If

        Me.m_TVDragIsStarting = False

        If Me.HasObjectManager Then
            Me.ObjectManager.DragIsStarting = False
        End If
    End Sub
    ''' <summary>
    ''' Root nodes (no parent) cannot be removed, renamed or opened. Package and page creation are
    ''' enabled only on package nodes, which lets the create handlers convert the selected node's
    ''' Name to a package ID.
    ''' </summary>
    Private Sub ManangeMenus(ByVal oNode As TreeNode)

        If oNode Is Nothing Then Exit Sub

        If oNode.Parent Is Nothing Then
            Me.miRemove.Enabled = False
            Me.miRename.Enabled = False
            Me.miOpen.Enabled = False
        Else
            Me.miRename.Enabled = True
            Me.miRemove.Enabled = True
            Me.miOpen.Enabled = True
        End If

        ''\\包节点才能新建包和新建发生图
        Me.miCreatePackage.Enabled = (oNode.Tag = "1")
        Me.miCreateChart.Enabled = (oNode.Tag = "1")


    End Sub
    ''''/////////////右键菜单操作函数
    Private Sub miCreatePackage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miCreatePackage.Click

        ''\\创建一个新的包

        If Me.TV.SelectedNode Is Nothing Or Me.ObjectManager Is Nothing Then Exit Sub

        Dim oPackageManager As RptPackageManager
        oPackageManager = Me.ObjectManager.PackageManager

        ' The new package's parent is the selected node's Name converted with CInt. ManangeMenus
        ' enables this item only for package nodes, whose Name is the package ID.
        Dim oNewPackage As New RptUserPackage(True)
        oNewPackage.Name = "New Package"
        oNewPackage.ParentID = CInt(Me.TV.SelectedNode.Name)

        oPackageManager.Packages.AddObject(oNewPackage, -1)

        Dim oNode As TreeNode
        oNode = New TreeNode(oNewPackage.Name)
        oNode.Name = oNewPackage.ID
        oNode.ImageKey = oNewPackage.GetIconKey
        oNode.SelectedImageKey = oNode.ImageKey
        oNode.Tag = "1"
        Me.TV.SelectedNode.Nodes.Add(oNode)

        ' The new node is registered under UniqueKey to match LoadObjectTree. Label editing then
        ' starts at once, so the user's chosen name is stored by TV_AfterLabelEdit.
        m_NodeList.Add(oNewPackage.UniqueKey, New RptPair(oNewPackage, oNode))
        ''\\SelectNode
        Me.TV.SelectedNode = oNode
        oNode.EnsureVisible()

        If Not Me.TV.LabelEdit Then
            Me.TV.LabelEdit = True
        End If
        oNode.BeginEdit()
    End Sub
    Private Sub miCreateChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miCreateChart.Click

        ''在此包内部新建一个页面
        If Me.TV.SelectedNode Is Nothing Then Exit Sub
        Dim nPackageID As Int32
        Dim oNode As TreeNode
        oNode = Me.TV.SelectedNode
        ' A page node passes its parent package instead, so the new page goes into the package
        ' that contains the selected node.
        If Not IsPackageNode(oNode) Then
            oNode = oNode.Parent
        End If

        nPackageID = oNode.Name
        Dim oPage As RptPage

        ' Only the model is changed here; any tree node for the new page has to come from the
        ' control's PageAdded event through OnPageAdded.
        oPage = Me.m_NetPagesCtl.CreatePage(0, nPackageID, False)
        '显示
        Me.m_NetPagesCtl.OpenPage(oPage)

    End Sub
    Private Sub miOpenChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miOpen.Click
        ExecNodeOP(Me.TV.SelectedNode, C_OpenNode)
    End Sub
    Private Sub TV_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TV.MouseDown
        If Not Me.AllowDrop Then Me.AllowDrop = True
    End Sub
    ''' <summary>
    ''' Only tree-node drags get a Copy effect. Shape drags started from the tree, and data from
    ''' other sources, show no-drop over the tree.
    ''' </summary>
    Private Sub TV_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TV.DragEnter
        If m_TVDragIsStarting Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' While a tree-node drag hovers over a package node, that node is expanded and selected.
    ''' TV_DragDrop uses SelectedNode as the drop target, so this is what picks the destination.
    ''' </summary>
    Private Sub TV_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TV.DragOver
        If m_TVDragIsStarting Then
            e.Effect = DragDropEffects.Copy

            Dim p As System.Drawing.Point
            Dim oNode As TreeNode
            p = New System.Drawing.Point(e.X, e.Y)
            p = Me.PointToClient(p)
            oNode = Me.TV.HitTest(p).Node
            If oNode IsNot Nothing Then
                If oNode.Tag = "1" Then
                    oNode.Expand()
                    Me.TV.SelectedNode = oNode
                End If
            End If
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub
    Private Sub TV_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TV.DragDrop
        ''//拖放创建连线。
        If e.Data.GetDataPresent(DataFormats.Text) Then
            Dim p As System.Drawing.Point
            p = New System.Drawing.Point(e.X, e.Y)
            p = Me.PointToClient(p)
            Dim sText As String = e.Data.GetData(DataFormats.Text).ToString

            ' The payload must contain "." because it was built as key & "." & ID. The part before
            ' the dot is looked up in m_NodeList.
            If (Me.m_TVDragIsStarting) AndAlso InStr(sText, ".", CompareMethod.Text) > 0 Then
                Dim sParentKey As String

                sParentKey = LeftString(sText, ".")

                Dim oParentNode As TreeNode
                oParentNode = Me.TV.SelectedNode

                If Not oParentNode Is Nothing AndAlso Me.m_NodeList.ContainsKey(sParentKey) Then

                    Dim oPair As RptPair = Me.m_NodeList(sParentKey)
                    ' Dropping onto the dragged node itself, or onto its current parent, changes
                    ' nothing.
                    If oParentNode IsNot oPair.TVNode AndAlso oParentNode IsNot oPair.TVNode.Parent Then
                        Me.BeginUpdate()
                        ' Shapes and pages move only onto package nodes. Packages also move only
                        ' onto package nodes, and IsNodeInBranch rejects targets inside the
                        ' dragged package's own subtree. For example, dragging P2 onto its child
                        ' P5 would otherwise make P2 its own ancestor. The model changes through
                        ' ChangeParent under BeginUpdate, so the tree node is moved only here.
                        If TypeOf oPair.RelatedObject Is RptShapeBase Then
                            ''\\改变图形的父包
                            If oParentNode.Tag = "1" Then

                                Me.m_NetPagesCtl.ChangeParent(oPair.RelatedObject, CInt(oParentNode.Name))
                                oPair.TVNode.Remove()
                                oParentNode.Nodes.Add(oPair.TVNode)
                            End If

                        Else
                            Dim oPackage As RptPackageBase = oPair.RelatedObject
                            If oParentNode.Tag = "1" AndAlso Not IsNodeInBranch(oPair.TVNode, oParentNode) Then
                                Me.m_NetPagesCtl.ChangeParent(oPackage, CInt(oParentNode.Name))
                                oPair.TVNode.Remove()
                                oParentNode.Nodes.Add(oPair.TVNode)
                            End If
                        End If
                        Me.EndUpdate()
                        Me.SetChanged()

                    End If
                End If
            End If
            ''\\恢复指针
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        End If

        ''\\消除提示
        e.Effect = DragDropEffects.None

        ' Clearing the flag ends the drag's acceptance, whether or not anything was moved.
        Me.m_TVDragIsStarting = False

    End Sub
    ''' <summary>
    ''' Walks up from oNode through Parent links. It returns True when oBranchRoot is oNode itself
    ''' or one of its ancestors, and False once the walk passes the top node.
    ''' </summary>
    Private Function IsNodeInBranch(ByVal oBranchRoot As TreeNode, ByVal oNode As TreeNode) As Boolean
        Dim oCur As TreeNode = oNode
        Do While oCur IsNot Nothing
            If oCur Is oBranchRoot Then Return True
            oCur = oCur.Parent
        Loop
        Return False
    End Function
    ''' <summary>
    ''' Marks the active root as changed after a drop, so the move counts as an unsaved change.
    ''' </summary>
    Private Sub SetChanged()
        If Me.ObjectManager IsNot Nothing Then
            Me.ObjectManager.ActiveRoot.Changed = True
        End If
    End Sub
    ''' <summary>
    ''' Custom cursor handling applies only to Move effects. The drags started here offer only Copy,
    ''' so they keep the default cursors.
    ''' </summary>
    Private Sub TV_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles TV.GiveFeedback
        If e.Effect = DragDropEffects.Move Then
            e.UseDefaultCursors = False
            Me.TV.Cursor = Cursors.Default
        Else
            e.UseDefaultCursors = True
        End If
    End Sub
    Private Sub miRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miRefresh.Click
        ''//刷新
        If Me.TV.SelectedNode IsNot Nothing Then

            Dim sKey As String = GetNodeKey(Me.TV.SelectedNode)
            If Me.m_NodeList.ContainsKey(sKey) Then
                Dim oPair As RptPair = Me.m_NodeList(sKey)
                Dim oPage As RptPage
                If TypeOf oPair.RelatedObject Is RptPage Then
                    oPage = CType(oPair.RelatedObject, RptPage)


                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts drags for left-button drags of non-root nodes that have a map entry. The payload is
    ''' the node key, a dot and the object's ID: a page node "C12" with ID 12 gives "C12.12". Pages
    ''' and packages use tree-node mode, so they can be dropped within the tree. Other shapes use
    ''' create-shape mode, which sets ObjectManager.DragIsStarting instead.
    ''' </summary>
    Private Sub TV_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TV.ItemDrag
        ''下面是要执行的代码，以执行拖曳操作
        Dim oNode As TreeNode = CType(e.Item, TreeNode)

        If oNode Is Nothing Then Exit Sub

        ''\\根节点不能拖曳，根节点的父节点为"nothing"

        If oNode.Parent Is Nothing Then
            Exit Sub
        End If

        If e.Button = MouseButtons.Left Then

            Me.m_OldSelectedNode = Me.TV.SelectedNode

            Dim sKey As String = GetNodeKey(oNode)
            If m_NodeList.ContainsKey(sKey) Then
                Dim oPair As RptPair = m_NodeList(sKey)

                If TypeOf oPair.RelatedObject Is RptShapeBase Then
                    Dim oShape As RptShapeBase = CType(oPair.RelatedObject, RptShapeBase)

                    If oShape.Type1 = NetRptShapeTypeA.Page Then
                        Me.StartDragDrop(sKey & "." & oShape.ID, C_DragTVNode)
                    Else
                        Me.StartDragDrop(sKey & "." & oShape.ID, C_DragCreateShape)
                    End If
                Else
                    Dim oPackage As RptPackageBase = CType(oPair.RelatedObject, RptPackageBase)
                    Me.StartDragDrop(sKey & "." & oPackage.ID, C_DragTVNode)
                End If
            End If
        End If

    End Sub
    Private Sub miRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miRename.Click
        ExecNodeOP(Me.TV.SelectedNode, C_RenameNode)
    End Sub
    Private Sub miRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miRemove.Click
        ExecNodeOP(Me.TV.SelectedNode, C_RemoveNode)
    End Sub
    ''' <summary>
    ''' Central handler for menu and double-click commands. It finds the node's model object through
    ''' GetNodeKey and branches on whether that object is a shape or a package. A node with no map
    ''' entry is simply removed from the tree.
    ''' </summary>
    Private Sub ExecNodeOP(ByVal oNode As TreeNode, ByVal nOPCode As Byte)

        If oNode Is Nothing OrElse m_NetPagesCtl Is Nothing Then Exit Sub

        Dim sKey As String = GetNodeKey(oNode)
        If Me.m_NodeList.ContainsKey(sKey) Then
            Dim oPair As RptPair = Me.m_NodeList(sKey)
            Dim oObj As Object = oPair.RelatedObject
            If TypeOf oObj Is RptShapeBase Then
                Dim oShape As RptShapeBase = CType(oObj, RptShapeBase)
                Select Case nOPCode
                    Case C_AddNewNode

                    Case C_RemoveNode

                        ' Pages whose PackageID is 5 are deleted permanently through
                        ' DeletePagePermanent. All other pages go through PutPageToRecycle.
                        ' Non-page shapes are removed from their parent container's ShapeList.
                        If oShape.Type1 = NetRptShapeTypeA.Page Then
                            Dim oPage As RptPage = CType(oShape, RptPage)

                            '标记成删除页面，放入回收表中
                            If oPage.PackageID = 5 Then ''//回收站中页面永久的删除
                                m_NetPagesCtl.DeletePagePermanent(oPage)
                            Else
                                '页面移到回收站中
                                m_NetPagesCtl.PutPageToRecycle(oPage)
                            End If

                        Else
                            '移除图形
                            oShape.ParentContainer.ShapeList.Remove(oShape)
                        End If
                    Case C_RenameNode
                        ' Root nodes are never renamed. BeginEdit hands the result to
                        ' TV_AfterLabelEdit.
                        If oNode.Parent Is Nothing Then Exit Sub
                        oNode.BeginEdit()

                    Case C_OpenNode

                        ' Opening a page that is not already active calls OpenPage. Opening any
                        ' other shape opens its parent page if needed and selects the shape. When
                        ' that page is already active, RefreshMe redraws it so the selection
                        ' shows.
                        Me.BeginUpdate()

                        If TypeOf oShape Is RptPage Then

                            Dim oPage As RptPage = CType(oShape, RptPage), bLoaded As Boolean
                            If Not oPage Is Me.m_NetPagesCtl.ActiveRoot.ActivePage Then

                                bLoaded = oPage.IsLoaded
                                Me.m_NetPagesCtl.OpenPage(oPage)
                            End If

                        Else

                            '切换到页面，并且选择该图形.
                            If oShape.HasParent Then
                                Dim oContainer As RptPage = oShape.ParentPage()
                                If Not oContainer Is Nothing Then
                                    If Not oContainer Is Me.m_NetPagesCtl.ActiveRoot.ActivePage Then
                                        Me.m_NetPagesCtl.OpenPage(oContainer)
                                        oContainer.SelectedItem = oShape
                                    Else
                                        oContainer.SelectedItem = oShape
                                        CType(oContainer, RptContainerBase).RefreshMe()
                                    End If
                                End If
                            End If
                        End If
                        Me.EndUpdate()

                    Case C_Property
                        ''
                End Select
            Else
                Select Case nOPCode
                    Case C_AddNewNode

                    Case C_RemoveNode
                        ' A package with child nodes cannot be removed; the user must empty it
                        ' first. Removal takes the package out of the package manager and its node
                        ' out of the tree.
                        If oPair.TVNode.Nodes.Count > 0 Then
                            MsgBox("请先移除此包中的孩子!", MsgBoxStyle.Critical)
                            Exit Sub

                        End If
                        If oNode.Tag = "1" Then

                            Dim oPackage As RptPackageBase = CType(oObj, RptPackageBase)
                            Me.ObjectManager.PackageManager.Packages.Remove(oPackage)
                            oPair.TVNode.Remove()

                        Else
                            '\\移除与之相关的所有图形

                        End If
                    Case C_RenameNode
                        If oNode.Parent Is Nothing Then Exit Sub

                        oNode.BeginEdit()
                    Case C_OpenNode


                End Select
            End If
        Else
            '如果找不到关联对象?
            oNode.Remove()

        End If
    End Sub
    Private Sub miProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miProperty.Click
        ExecNodeOP(Me.TV.SelectedNode, C_Property)
    End Sub
    ''' <summary>
    ''' Opens a modal export dialog preset to PDF and all opened pages. The dialog is disposed
    ''' however it closes.
    ''' </summary>
    Private Sub miExportTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miExportTo.Click

        ''\\显示导出对话框
        If Not Me.m_NetPagesCtl Is Nothing Then
            ''创建一个对话框窗体，
            Dim frmExport As frmExportOption = New frmExportOption(Me.NetPagesCtl, Enums.NetRptExportType.PdfFile, Enums.NetRptPrintOption.AllOpenedPages)

            If frmExport.ShowDialog = Windows.Forms.DialogResult.OK Then

            End If
            frmExport.Dispose()
        End If

    End Sub
    Private Sub miPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miPrint.Click

        ''\\打印控件
        If Me.m_NetPagesCtl IsNot Nothing Then
            ' Printing is handed to the pages control, which receives the menu item as the sender.
            Me.m_NetPagesCtl.ShowPrintDialog(sender)
        End If
    End Sub

    ''' <summary>
    ''' Acts only on page nodes. After the password dialog returns OK, the node's icon is re-read
    ''' from the page's GetIconKey.
    ''' </summary>
    Private Sub miSetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miSetPassword.Click

        If Not IsOK() Then
            Exit Sub
        End If

        Dim oNode As TreeNode = Me.TV.SelectedNode
        Dim sKey As String = GetNodeKey(oNode)
        If Me.m_NodeList.ContainsKey(sKey) Then
            Dim oPair As RptPair = Me.m_NodeList(sKey)
            If TypeOf oPair.RelatedObject Is RptPage Then
                Dim oPage As RptPage = CType(oPair.RelatedObject, RptPage)
                ''\\设置密码.
                Dim oForm As frmPassword = New lbDrawEngine.frmPassword(m_NetPagesCtl, oPage, 1)
                If oForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    oNode.ImageKey = oPage.GetIconKey
                    oNode.SelectedImageKey = oNode.ImageKey
                End If
                oForm.Dispose()
            End If
        End If

    End Sub
End Class
End Namespace
