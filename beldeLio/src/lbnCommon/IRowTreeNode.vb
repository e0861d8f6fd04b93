' Declares a tree node bound to one grid row through RefRow and RowIndex, with links to its
' parent, its children and its siblings, including links that skip hidden siblings. It adds expand
' and collapse, editing, removal and insertion of sibling or child nodes.
Imports System.Collections.Generic

Namespace lbnCommon
Public Interface IRowTreeNode

    Property Visible() As Boolean

    ReadOnly Property RefRow() As ExportedRow

    Property NodeImageKey_Idx() As Object
    ReadOnly Property FirstChildNode() As IRowTreeNode
    ReadOnly Property LastChildNode() As IRowTreeNode
    ReadOnly Property NextSiblingNode() As IRowTreeNode
    ReadOnly Property PrevSiblingNode() As IRowTreeNode
    ReadOnly Property NextVisibleSiblingNode() As IRowTreeNode
    ReadOnly Property PrevVisibleSiblingNode() As IRowTreeNode

    Function GetChildCount() As Integer
    ReadOnly Property NodeIndex() As Integer
    ReadOnly Property NodeIsEditing() As Boolean
    ReadOnly Property NodeIsExpaned() As Boolean
    Property NodeIsLoaded() As Boolean
    Property HasChild() As Boolean
    Sub Expand()
    Sub ExpandAll()
    ''' <summary>
    ''' bIgnoreChildren is optional and defaults to True when omitted.
    ''' </summary>
    Sub Collapse(Optional ByVal bIgnoreChildren As Boolean = True)

    ReadOnly Property RowIndex() As Integer
    ''' <summary>
    ''' NodeLevel is a Byte, so node depth is limited to 0 through 255.
    ''' </summary>
    ReadOnly Property NodeLevel() As Byte
    ReadOnly Property Parent() As IRowTreeNode
    ReadOnly Property Children() As List(Of IRowTreeNode)
    ReadOnly Property AllLvlsChildren() As List(Of IRowTreeNode)

    Sub Remove()

    ReadOnly Property Grid() As NetGrid


    Property Tag() As Object

    Sub NodeBeginEdit()
    Sub NodeEndEdit()
    Function IsValid() As Boolean


    Function AddSibling(ByVal sKey As String, ByVal sText As String, ByVal bAfterNode As Boolean) As IRowTreeNode
    ''' <summary>
    ''' Each overload without sKey keeps the same text and placement arguments, so callers may leave
    ''' the key out.
    ''' </summary>
    Function AddSibling(ByVal sText As String, ByVal bAfterNode As Boolean) As IRowTreeNode
    Function AddChild(ByVal sKey As String, ByVal sText As String, ByVal nPositon As Integer) As IRowTreeNode
    Function AddChild(ByVal sText As String, ByVal nPositon As Integer) As IRowTreeNode
    Sub EnsureVisible()

End Interface
End Namespace
