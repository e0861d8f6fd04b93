Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Sales

Namespace VirtualControls
    ''' <summary>
    ''' Fills a TreeView with shops under their parent shops (node Name = ShopID); HasAllNode puts
    ''' them under an "all shops" node named 0. The shops are the operator's shop and those under it.
    ''' </summary>
    Public Class CShopTreeViewControler
        Protected ReadOnly m_App As TVIPCardApplicationLib
        Protected ReadOnly m_Tree As TreeView
        Public Property HasAllNode As Boolean = True

        Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal oTree As TreeView)
            m_App = oApp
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

        ''' <summary>The shops the tree shows.</summary>
        Protected Overridable Function GetShops() As CShopTbl
            If m_App.CurrentUser Is Nothing Then Return New CShopTbl(m_App)
            Return m_App.CurrentUser.GetAllLevelShops()
        End Function

        Public Sub LoadTreeView()
            Dim oShops As CShopTbl = GetShops()
            m_Tree.BeginUpdate()
            Try
                m_Tree.Nodes.Clear()
                Dim oRoot As TreeNodeCollection = m_Tree.Nodes
                If HasAllNode Then oRoot = m_Tree.Nodes.Add("0", "全部店面", 0, 0).Nodes
                Dim oNodes As New Dictionary(Of Integer, TreeNode)
                For i As Integer = 0 To oShops.Rows.UBound
                    Dim oShop As CShopTbl.CShopRecord = CType(oShops.Rows(i), CShopTbl.CShopRecord)
                    Dim n As New TreeNode(oShop.ShopName) With {.Name = CStr(oShop.ShopID), .Tag = oShop}
                    n.ImageIndex = If(oShop.IsTopShop(), 0, 1)
                    n.SelectedImageIndex = n.ImageIndex
                    oNodes(oShop.ShopID) = n
                Next
                For i As Integer = 0 To oShops.Rows.UBound
                    Dim oShop As CShopTbl.CShopRecord = CType(oShops.Rows(i), CShopTbl.CShopRecord)
                    Dim p As TreeNode = Nothing
                    If oNodes.TryGetValue(oShop.ParentShopID, p) AndAlso oShop.ParentShopID <> oShop.ShopID Then
                        p.Nodes.Add(oNodes(oShop.ShopID))
                    Else
                        oRoot.Add(oNodes(oShop.ShopID))
                    End If
                Next
                m_Tree.ExpandAll()
                If m_Tree.Nodes.Count > 0 Then m_Tree.SelectedNode = m_Tree.Nodes(0)
            Finally
                m_Tree.EndUpdate()
            End Try
        End Sub
    End Class

    ''' <summary>The shops of the whole registration (the union whose data is shared), under an "all shops" node.</summary>
    Public Class CUnionShopTreeViewControler
        Inherits CShopTreeViewControler

        Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal oTree As TreeView)
            MyBase.New(oApp, oTree)
        End Sub

        Protected Overrides Function GetShops() As CShopTbl
            Dim oTbl As New CShopTbl(m_App)
            Dim t As DataTable = oTbl.GetTenantShops(m_App.RegisterID)
            If t IsNot Nothing Then oTbl.LoadFromDataTable(t)
            Return oTbl
        End Function
    End Class
End Namespace
