Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight.lbnTreeData

Namespace Global.lbDataAccessHelper.lbnUserRight

    Public Enum lbeExecMethod
        None = 0
        Normal = 1
        ByMenuClick = 2
        ByToolBarClick = 3
        ClickImageButton = 4
        Shortcut = 5
        FromConstructor = 6
    End Enum

    Public Enum lbeFuncTreeDisplayMode
        All = 0
        lbeFDTMAdmin = 1
    End Enum

    ''' <summary>A form that lets the user pick a function from the function tree.</summary>
    Public Interface IChooseFunc
        Function FuncTreeDisplayMode() As lbeFuncTreeDisplayMode
        Sub SelectFunc(ByVal nFuncID As Integer)
        Function GetCallerForm() As Form
    End Interface

    ''' <summary>A function of the program: a menu item, tool button or separator of the function tree.</summary>
    Public Class CFunc
        Public FuncID As Integer
        Public ParentID As Integer
        Public SortID As Integer
        Public FuncType As Integer
        ''' <summary>The key the program dispatches on, e.g. "frmMemberList".</summary>
        Public KeyValue As String = ""
        Public Text As String = ""
        Public BigIcon As String = ""
        Public MiddleIcon As String = ""
        Public Param As String = ""
        Public IsDefault As Boolean = False
        ''' <summary>Whether lists of functions show it (the menu file holds no such flag: all are shown).</summary>
        Public Visible As Boolean = True
        Private m_Owner As CFuncCollection
        Private m_FillItems As TIntKeyValueList

        Public Sub New()
        End Sub
        Public Sub New(ByVal nFuncID As Integer, ByVal nParentID As Integer, ByVal sKeyValue As String, ByVal sText As String, Optional ByVal nFuncType As Integer = 0, Optional ByVal nSortID As Integer = 0)
            FuncID = nFuncID : ParentID = nParentID : KeyValue = sKeyValue : Text = sText : FuncType = nFuncType : SortID = nSortID
        End Sub
        Friend Property Owner() As CFuncCollection
            Get
                Return m_Owner
            End Get
            Set(ByVal value As CFuncCollection)
                m_Owner = value
            End Set
        End Property
        Public ReadOnly Property ComboBoxFillItems() As TIntKeyValueList
            Get
                If m_FillItems Is Nothing Then m_FillItems = New TIntKeyValueList
                Return m_FillItems
            End Get
        End Property
        ''' <summary>The caption without its access key, e.g. "会员(&amp;M)" → "会员".</summary>
        Public Function GetButtonText() As String
            Dim s As String = Text
            Dim i As Integer = s.IndexOf("(&")
            If i > 0 AndAlso s.EndsWith(")") Then s = s.Substring(0, i)
            Return s.Replace("&", "")
        End Function
        ''' <summary>The functions under this one, sorted; bCheckRight keeps those the user holds.</summary>
        Public Function GetSubFuncs(ByVal bCheckRight As Boolean) As CFuncCollection
            If m_Owner Is Nothing Then Return New CFuncCollection(Nothing)
            Return m_Owner.GetSubFuncs(New CGetSubFuncsArgs(FuncID, bCheckRight, -1))
        End Function
        ''' <summary>The functions under this one that the arguments select.</summary>
        Public Function GetSubFuncs(ByVal oArgs As CGetSubFuncsArgs) As CFuncCollection
            If m_Owner Is Nothing Then Return New CFuncCollection(Nothing)
            Return m_Owner.GetSubFuncs(oArgs)
        End Function
        ''' <summary>Hands the function to the program through CRightManager.ExecuteFunc.</summary>
        Public Sub Execute(ByVal oSender As Object, ByVal eMethod As lbeExecMethod, Optional ByVal vParam As Object = Nothing)
            If m_Owner Is Nothing OrElse m_Owner.RightManager Is Nothing Then Return
            m_Owner.RightManager.ExecFunc(oSender, New CFuncExecArgs(Me, eMethod, vParam))
        End Sub
    End Class

    Public Class CFuncExecArgs
        Inherits EventArgs
        Public ReadOnly Func As CFunc
        Public ReadOnly ExecMethod As lbeExecMethod
        Public ParamValue As Object
        Public ParamID As Integer
        Public Sub New(ByVal oFunc As CFunc, ByVal eMethod As lbeExecMethod, Optional ByVal vParam As Object = Nothing)
            Func = oFunc : ExecMethod = eMethod : ParamValue = vParam
            If vParam IsNot Nothing AndAlso IsNumeric(vParam) Then ParamID = CInt(vParam)
        End Sub
    End Class

    ''' <summary>Which children GetSubFuncs returns: of ParentID, of the given types (-1 any).</summary>
    Public Class CGetSubFuncsArgs
        Public ParentID As Integer
        Public CheckRight As Boolean
        Public FuncTypes As New List(Of Integer)
        ''' <summary>With a function dictionary, CheckRight limits the children to its keys.</summary>
        Public FuncDict As IDictionary(Of Integer, Integer)
        Public Sub New(ByVal nParentID As Integer, ByVal bCheckRight As Boolean, ByVal nFuncType As Integer, Optional ByVal nFuncType2 As Integer = -1)
            ParentID = nParentID : CheckRight = bCheckRight
            If nFuncType >= 0 Then FuncTypes.Add(nFuncType)
            If nFuncType2 >= 0 Then FuncTypes.Add(nFuncType2)
        End Sub
        Public Sub New(ByVal nParentID As Integer, ByVal bCheckRight As Boolean, ByVal nFuncType As Integer, ByVal oFuncDict As IDictionary(Of Integer, Integer))
            Me.New(nParentID, bCheckRight, nFuncType)
            FuncDict = oFuncDict
        End Sub
        Public Sub SetExpandFuncTypes(ByVal ParamArray anFuncTypes() As Integer)
            For Each n As Integer In anFuncTypes
                If n >= 0 AndAlso Not FuncTypes.Contains(n) Then FuncTypes.Add(n)
            Next
        End Sub
        Friend Function Accepts(ByVal oFunc As CFunc) As Boolean
            Return FuncTypes.Count = 0 OrElse FuncTypes.Contains(oFunc.FuncType)
        End Function
    End Class

    ''' <summary>
    ''' The program's functions by FuncID. The menu file (Menus\FuncList.mnu) is UTF-8 text: a
    ''' header line, then one function per line with tab-separated FuncID, ParentID, SortID,
    ''' FuncType, KeyValue, Text, BigIcon, MiddleIcon, Param, IsDefault (0/1).
    ''' </summary>
    Public Class CFuncCollection
        Inherits SortedList(Of Integer, CFunc)
        Public Const C_FileHeader As String = "#FuncList 1"
        Private m_RightManager As CRightManager
        Public Property Editable As Boolean = False
        Public Property OnlyShowText As Boolean = False

        Public Sub New(ByVal oRightManager As CRightManager)
            m_RightManager = oRightManager
        End Sub
        Public ReadOnly Property RightManager() As CRightManager
            Get
                Return m_RightManager
            End Get
        End Property
        ''' <summary>By FuncID written as text (e.g. a shape's name), else by KeyValue; Nothing when absent.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal sKeyValue As String) As CFunc
            Get
                If IsNumeric(sKeyValue) Then
                    Dim f As CFunc = Nothing
                    TryGetValue(CInt(sKeyValue), f)
                    Return f
                End If
                Return Find(sKeyValue)
            End Get
        End Property
        Public Overloads Sub Add(ByVal oFunc As CFunc)
            Me(oFunc.FuncID) = oFunc
            If oFunc.Owner Is Nothing Then oFunc.Owner = Me
        End Sub
        ''' <summary>The function with this KeyValue (any case), or Nothing.</summary>
        Public Function Find(ByVal sKeyValue As String) As CFunc
            For Each f As CFunc In Values
                If String.Equals(f.KeyValue, sKeyValue, StringComparison.OrdinalIgnoreCase) Then Return f
            Next
            Return Nothing
        End Function
        Public Function FindQuick(ByVal sKeyValue As String) As CFunc
            Return Find(sKeyValue)
        End Function
        Public Function ToSortedArray() As CFunc()
            Dim l As New List(Of CFunc)(Values)
            l.Sort(Function(a, b) If(a.SortID <> b.SortID, a.SortID.CompareTo(b.SortID), a.FuncID.CompareTo(b.FuncID)))
            Return l.ToArray
        End Function
        Public Function GetSubFuncs(ByVal oArgs As CGetSubFuncsArgs) As CFuncCollection
            Dim c As New CFuncCollection(m_RightManager)
            For Each f As CFunc In ToSortedArray()
                If f.ParentID = oArgs.ParentID AndAlso f.FuncID <> oArgs.ParentID AndAlso oArgs.Accepts(f) Then
                    If Not oArgs.CheckRight Then
                        c.Add(f)
                    ElseIf oArgs.FuncDict IsNot Nothing Then
                        If oArgs.FuncDict.ContainsKey(f.FuncID) Then c.Add(f)
                    ElseIf m_RightManager Is Nothing OrElse m_RightManager.CheckUserRight(f.FuncID) Then
                        c.Add(f)
                    End If
                End If
            Next
            Return c
        End Function
        ''' <summary>The function marked default, else the first by order.</summary>
        Public Function GetDefaultFunc() As CFunc
            Dim a() As CFunc = ToSortedArray()
            For Each f As CFunc In a
                If f.IsDefault Then Return f
            Next
            If a.Length > 0 Then Return a(0)
            Return Nothing
        End Function
        Public Function CreatTreeItemCollection() As CTreeItemCollection
            Dim c As New CTreeItemCollection
            For Each f As CFunc In ToSortedArray()
                c.Add(New CTreeItem(f.FuncID, f.ParentID, If(OnlyShowText, f.GetButtonText, f.Text), f.KeyValue))
            Next
            Return c
        End Function

        Private Shared Function Clean(ByVal s As String) As String
            Return If(s, "").Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        End Function
        Public Sub ExportToFile(ByVal sFileName As String)
            Dim lines As New List(Of String)
            lines.Add(C_FileHeader)
            For Each f As CFunc In ToSortedArray()
                lines.Add(String.Join(vbTab, New String() {CStr(f.FuncID), CStr(f.ParentID), CStr(f.SortID), CStr(f.FuncType), Clean(f.KeyValue), Clean(f.Text), Clean(f.BigIcon), Clean(f.MiddleIcon), Clean(f.Param), If(f.IsDefault, "1", "0")}))
            Next
            Dim sDir As String = IO.Path.GetDirectoryName(sFileName)
            If sDir <> "" AndAlso Not IO.Directory.Exists(sDir) Then IO.Directory.CreateDirectory(sDir)
            IO.File.WriteAllLines(sFileName, lines.ToArray, New System.Text.UTF8Encoding(False))
        End Sub
        ''' <summary>Reads a file written by ExportToFile; bClearExisted empties the collection first.</summary>
        Public Function LoadFromFile(ByVal sFileName As String, Optional ByVal bClearExisted As Boolean = True) As Boolean
            If Not IO.File.Exists(sFileName) Then Return False
            Dim lines() As String = IO.File.ReadAllLines(sFileName, System.Text.Encoding.UTF8)
            If lines.Length = 0 OrElse lines(0).Trim <> C_FileHeader Then Return False
            If bClearExisted Then Clear()
            For i As Integer = 1 To lines.Length - 1
                If lines(i).Trim = "" OrElse lines(i).StartsWith("#") Then Continue For
                Dim a() As String = lines(i).Split(CChar(vbTab))
                If a.Length < 6 Then Continue For
                Dim f As New CFunc(CInt(a(0)), CInt(a(1)), a(4), a(5), CInt(a(3)), CInt(a(2)))
                If a.Length > 6 Then f.BigIcon = a(6)
                If a.Length > 7 Then f.MiddleIcon = a(7)
                If a.Length > 8 Then f.Param = a(8)
                If a.Length > 9 Then f.IsDefault = (a(9) = "1")
                Add(f)
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The user's rights: the function list, the FuncIDs the user's group holds, and the event
    ''' through which the program runs a function.
    ''' </summary>
    Public Class CRightManager
        Public Event ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs)
        Private m_Funcs As CFuncCollection
        Private m_UserRights As Dictionary(Of Integer, Integer)

        Public Sub New()
            m_Funcs = New CFuncCollection(Me)
        End Sub
        Public ReadOnly Property Funcs() As CFuncCollection
            Get
                Return m_Funcs
            End Get
        End Property
        ''' <summary>The FuncIDs the current user's group holds (key = FuncID).</summary>
        Public Sub SetUserRights(ByVal oRights As Dictionary(Of Integer, Integer))
            m_UserRights = oRights
        End Sub
        ''' <summary>Whether the user's group holds the function; no rights loaded: none.</summary>
        Public Function CheckUserRight(ByVal nFuncID As Integer) As Boolean
            Return m_UserRights IsNot Nothing AndAlso m_UserRights.ContainsKey(nFuncID)
        End Function
        ''' <summary>The right of the function whose KeyValue is sKeyValue (a menu key such as "pdUnit").</summary>
        Public Function CheckUserRight(ByVal sKeyValue As String) As Boolean
            Dim oFunc As CFunc = Funcs.Find(sKeyValue)
            Return oFunc IsNot Nothing AndAlso CheckUserRight(oFunc.FuncID)
        End Function
        Public Sub ExecFunc(ByVal oSender As Object, ByVal e As CFuncExecArgs)
            RaiseEvent ExecuteFunc(oSender, e)
        End Sub
        ''' <summary>Shows the function tree for editing captions and order; saves it to sFileName.</summary>
        Public Sub EditFuncList(ByVal sFileName As String)
            Dim frm As New Form With {.Text = "FuncList", .Size = New Size(420, 560), .StartPosition = FormStartPosition.CenterScreen}
            Dim tree As New DragDropFuncTree With {.Dock = DockStyle.Fill}
            frm.Controls.Add(tree)
            tree.LoadTree(m_Funcs.CreatTreeItemCollection, False, False)
            tree.TreeView.LabelEdit = True
            AddHandler tree.TreeView.AfterLabelEdit, Sub(s, e)
                                                           If e.Label IsNot Nothing Then
                                                               Dim it As CTreeItem = CType(e.Node.Tag, CTreeItem)
                                                               If m_Funcs.ContainsKey(it.ChildID) Then m_Funcs(it.ChildID).Text = e.Label : tree.Changed = True
                                                           End If
                                                       End Sub
            AddHandler tree.BeforeChangeNodeParent, Sub(e)
                                                        If m_Funcs.ContainsKey(e.TreeItem.ChildID) Then m_Funcs(e.TreeItem.ChildID).ParentID = e.NewParentID
                                                    End Sub
            frm.ShowDialog()
            If tree.Changed Then m_Funcs.ExportToFile(sFileName)
            frm.Dispose()
        End Sub
    End Class

    Namespace lbnTreeData
        ''' <summary>A node of the function tree: its FuncID (ChildID) and parent.</summary>
        Public Class CTreeItem
            Public ChildID As Integer
            Public ParentID As Integer
            Public Text As String
            Public Key As String
            Public Sub New(ByVal nChildID As Integer, ByVal nParentID As Integer, ByVal sText As String, Optional ByVal sKey As String = "")
                ChildID = nChildID : ParentID = nParentID : Text = sText : Key = sKey
            End Sub
            Public Function RelatedFunc(ByVal oRightManager As CRightManager) As CFunc
                If oRightManager Is Nothing OrElse Not oRightManager.Funcs.ContainsKey(ChildID) Then Return Nothing
                Return oRightManager.Funcs(ChildID)
            End Function
        End Class
        Public Class CTreeItemCollection
            Inherits List(Of CTreeItem)
        End Class
        Public Class CDragDropTreeParam
            Public TreeItem As CTreeItem
            Public OldParentID As Integer
            Public NewParentID As Integer
            Public Sub New(ByVal oItem As CTreeItem, Optional ByVal nOld As Integer = 0, Optional ByVal nNew As Integer = 0)
                TreeItem = oItem : OldParentID = nOld : NewParentID = nNew
            End Sub
        End Class
    End Namespace

    ''' <summary>A tree node that carries its tree item.</summary>
    Public Class CFuncTreeNode
        Inherits TreeNode
        Public ReadOnly TreeItem As CTreeItem
        Public Sub New(ByVal oItem As CTreeItem)
            MyBase.New(oItem.Text)
            TreeItem = oItem
            Tag = oItem
            Name = CStr(oItem.ChildID)
        End Sub
    End Class

    ''' <summary>The function tree with check boxes (group rights) and drag-and-drop reparenting.</summary>
    Public Class DragDropFuncTree
        Inherits UserControl
        Public Event AfterSelect(ByVal e As CDragDropTreeParam)
        Public Event DoubleClickNode(ByVal e As CDragDropTreeParam)
        Public Event BeforeChangeNodeParent(ByVal e As CDragDropTreeParam)
        Private WithEvents m_Tree As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False, .AllowDrop = True}
        Private m_Loading As Boolean = False
        Public Property Changed As Boolean = False

        Public Sub New()
            Controls.Add(m_Tree)
        End Sub
        Public ReadOnly Property TreeView() As TreeView
            Get
                Return m_Tree
            End Get
        End Property
        Public ReadOnly Property CurrentNode() As CFuncTreeNode
            Get
                Return TryCast(m_Tree.SelectedNode, CFuncTreeNode)
            End Get
        End Property
        Public Sub Clear()
            m_Tree.Nodes.Clear()
        End Sub
        Public Sub LoadTree(ByVal oItems As CTreeItemCollection, ByVal bExpandAll As Boolean, ByVal bCheckBoxes As Boolean)
            m_Loading = True
            m_Tree.BeginUpdate()
            m_Tree.Nodes.Clear()
            m_Tree.CheckBoxes = bCheckBoxes
            Dim nodes As New Dictionary(Of Integer, CFuncTreeNode)
            For Each it As CTreeItem In oItems
                nodes(it.ChildID) = New CFuncTreeNode(it)
            Next
            For Each it As CTreeItem In oItems
                Dim p As CFuncTreeNode = Nothing
                If it.ParentID <> it.ChildID AndAlso nodes.TryGetValue(it.ParentID, p) Then
                    p.Nodes.Add(nodes(it.ChildID))
                Else
                    m_Tree.Nodes.Add(nodes(it.ChildID))
                End If
            Next
            If bExpandAll Then m_Tree.ExpandAll()
            m_Tree.EndUpdate()
            m_Loading = False
            Changed = False
        End Sub
        Private Iterator Function AllNodes(ByVal col As TreeNodeCollection) As IEnumerable(Of TreeNode)
            For Each n As TreeNode In col
                Yield n
                For Each c As TreeNode In AllNodes(n.Nodes)
                    Yield c
                Next
            Next
        End Function
        ''' <summary>Checks or unchecks the node and all below it.</summary>
        Public Sub CheckAllNodes(ByVal oNode As TreeNode, ByVal bChecked As Boolean)
            If oNode Is Nothing Then Return
            oNode.Checked = bChecked
            For Each n As TreeNode In AllNodes(oNode.Nodes)
                n.Checked = bChecked
            Next
            Changed = True
        End Sub
        ''' <summary>Checks exactly the nodes whose FuncID is a key of oDict.</summary>
        Public Sub SetCheckedNodes(ByVal oDict As Dictionary(Of Integer, Integer))
            m_Loading = True
            For Each n As TreeNode In AllNodes(m_Tree.Nodes)
                Dim fn As CFuncTreeNode = TryCast(n, CFuncTreeNode)
                If fn IsNot Nothing Then fn.Checked = oDict IsNot Nothing AndAlso oDict.ContainsKey(fn.TreeItem.ChildID)
            Next
            m_Loading = False
        End Sub
        Public Function GetCheckedNodeDict() As Dictionary(Of Integer, Integer)
            Dim d As New Dictionary(Of Integer, Integer)
            For Each n As TreeNode In AllNodes(m_Tree.Nodes)
                Dim fn As CFuncTreeNode = TryCast(n, CFuncTreeNode)
                If fn IsNot Nothing AndAlso fn.Checked Then d(fn.TreeItem.ChildID) = fn.TreeItem.ParentID
            Next
            Return d
        End Function
        ''' <summary>A node ticked or cleared by the user takes what lies under it along; a ticked node also ticks the nodes above it (an item's menu).</summary>
        Private Sub m_Tree_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_Tree.AfterCheck
            If m_Loading Then Return
            Changed = True
            m_Loading = True
            For Each n As TreeNode In AllNodes(e.Node.Nodes)
                n.Checked = e.Node.Checked
            Next
            Dim p As TreeNode = e.Node.Parent
            Do While e.Node.Checked AndAlso p IsNot Nothing
                p.Checked = True
                p = p.Parent
            Loop
            m_Loading = False
        End Sub
        Private Sub m_Tree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles m_Tree.AfterSelect
            Dim fn As CFuncTreeNode = TryCast(e.Node, CFuncTreeNode)
            If fn IsNot Nothing Then RaiseEvent AfterSelect(New CDragDropTreeParam(fn.TreeItem))
        End Sub
        Private Sub m_Tree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles m_Tree.NodeMouseDoubleClick
            Dim fn As CFuncTreeNode = TryCast(e.Node, CFuncTreeNode)
            If fn IsNot Nothing Then RaiseEvent DoubleClickNode(New CDragDropTreeParam(fn.TreeItem))
        End Sub
        Private Sub m_Tree_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles m_Tree.ItemDrag
            DoDragDrop(e.Item, DragDropEffects.Move)
        End Sub
        Private Sub m_Tree_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles m_Tree.DragOver
            e.Effect = If(e.Data.GetDataPresent(GetType(CFuncTreeNode)), DragDropEffects.Move, DragDropEffects.None)
        End Sub
        Private Sub m_Tree_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles m_Tree.DragDrop
            Dim src As CFuncTreeNode = TryCast(e.Data.GetData(GetType(CFuncTreeNode)), CFuncTreeNode)
            Dim dst As CFuncTreeNode = TryCast(m_Tree.GetNodeAt(m_Tree.PointToClient(New Point(e.X, e.Y))), CFuncTreeNode)
            If src Is Nothing OrElse dst Is Nothing OrElse src Is dst Then Return
            Dim p As New CDragDropTreeParam(src.TreeItem, src.TreeItem.ParentID, dst.TreeItem.ChildID)
            RaiseEvent BeforeChangeNodeParent(p)
            src.Remove()
            dst.Nodes.Add(src)
            src.TreeItem.ParentID = p.NewParentID
            Changed = True
        End Sub
    End Class
End Namespace
