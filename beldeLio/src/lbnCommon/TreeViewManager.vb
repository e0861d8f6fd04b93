' Keeps one grid's tree-display switches and forwards root-node creation to that grid. Each setter
' repaints the grid only when the value actually changes, so assigning the current value costs
' nothing.
Namespace lbnCommon
Public Class TreeViewManager
    Private m_Grid As NetGrid

    Private m_EnableTreeView As Boolean = False
    Private m_ShowTreeLines As Boolean = False
    Private m_ShowTreeNodeImage As Boolean = False

    Public Sub New(ByVal oGrid As NetGrid)
        m_Grid = oGrid
    End Sub

    Public ReadOnly Property Grid() As NetGrid
        Get
            Return m_Grid
        End Get
    End Property

    Public Property EnableTreeView() As Boolean
        Get
            Return m_EnableTreeView
        End Get
        Set(ByVal value As Boolean)
            If m_EnableTreeView = value Then Return
            m_EnableTreeView = value
            Me.Grid.RefreshMe()
        End Set
    End Property

    Public Property ShowTreeLines() As Boolean
        Get
            Return m_ShowTreeLines
        End Get
        Set(ByVal value As Boolean)
            If m_ShowTreeLines = value Then Return
            m_ShowTreeLines = value
            Me.Grid.RefreshMe()
        End Set
    End Property

    Public Property ShowTreeNodeImage() As Boolean
        Get
            Return m_ShowTreeNodeImage
        End Get
        Set(ByVal value As Boolean)
            If m_ShowTreeNodeImage = value Then Return
            m_ShowTreeNodeImage = value
            Me.Grid.RefreshMe()
        End Set
    End Property

    Public Sub SetTreeImageList(ByVal oImageList As ImageList)
        ' Sets the field directly instead of going through ShowTreeNodeImage, so no repaint
        ' happens here. The image list is registered at index 0.
        m_ShowTreeNodeImage = True
        Dim nIndex As Integer = 0
        Me.Grid.ImageListManager.AddImageList(nIndex, oImageList)
    End Sub

    ''' <summary>
    ''' Adds a root node with an empty key, delegating to the grid, which also turns tree view on
    ''' and prepares column 0.
    ''' </summary>
    Public Function AddRootNode(ByVal sText As String, ByVal nPositon As Integer) As beldeLio.lbnCommon.IRowTreeNode
        Return Me.Grid.AddRootNode("", sText, nPositon)
    End Function
    Public Function AddRootNode(ByVal sKey As String, ByVal sText As String, ByVal nPositon As Integer) As beldeLio.lbnCommon.IRowTreeNode
        Return Me.Grid.AddRootNode(sKey, sText, nPositon)
    End Function

End Class
End Namespace
