' Bundles the settings for one product tree load into a single object: the target TreeView, its
' TreeViewManager, the load option, the product view mode and whether the first node should be
' fired. The constructor fixes these and read-only properties expose them, so only the public
' category list field can change afterwards.
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDragTree
Imports lbDataAccessHelper.lbnDataGrid
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbtDrawing
Imports lbDataAccessHelper.lbnDrawTool
Imports lbBasicFunctions
Public Class CLoadProductTreeViewArgs
    Private m_TreeView As TreeView
    Private m_TreeViewManager As TreeViewManager
    Private m_LoadProductOption As Enums.lbeLoadProductOption
    Private m_ProductViewMode As Enums.lbeProductViewMode = Enums.lbeProductViewMode.All
    Private m_FireFirstTreeNode As Boolean = True

    ''' <summary>
    ''' The only member callers can change after construction; it stays Nothing unless they assign a
    ''' list.
    ''' </summary>
    Public LimitedCategIDItems As TIntKeyValueList = Nothing
    Public Sub New(ByVal oTreeView As TreeView, ByVal oTreeViewManager As TreeViewManager, ByVal eLoadProductOption As Enums.lbeLoadProductOption, ByVal bFireFirstTreeNode As Boolean, ByVal eProductViewMode As Enums.lbeProductViewMode)
        m_TreeView = oTreeView
        m_TreeViewManager = oTreeViewManager
        m_LoadProductOption = eLoadProductOption
        m_FireFirstTreeNode = bFireFirstTreeNode
        m_ProductViewMode = eProductViewMode
    End Sub
    ''' <summary>
    ''' Shorter form for callers that need no view filter; it chains to the full constructor with
    ''' lbeProductViewMode.All.
    ''' </summary>
    Public Sub New(ByVal oTreeView As TreeView, ByVal oTreeViewManager As TreeViewManager, ByVal eLoadProductOption As Enums.lbeLoadProductOption, ByVal bFireFirstTreeNode As Boolean)
        Me.New(oTreeView, oTreeViewManager, eLoadProductOption, bFireFirstTreeNode, Enums.lbeProductViewMode.All)
    End Sub
    Public ReadOnly Property ProductViewMode As Enums.lbeProductViewMode
        Get
            Return m_ProductViewMode
        End Get
    End Property
    Public ReadOnly Property TreeView As TreeView
        Get
            Return m_TreeView
        End Get
    End Property
    Public ReadOnly Property TreeViewManager As TreeViewManager
        Get
            Return m_TreeViewManager
        End Get
    End Property
    Public ReadOnly Property LoadProductOption As Enums.lbeLoadProductOption
        Get
            Return m_LoadProductOption
        End Get
    End Property

    ''' <summary>
    ''' Only carries the flag; acting on it is up to whoever consumes these arguments.
    ''' </summary>
    Public ReadOnly Property FireFirstTreeNode As Boolean
        Get
            Return m_FireFirstTreeNode
        End Get
    End Property
End Class
