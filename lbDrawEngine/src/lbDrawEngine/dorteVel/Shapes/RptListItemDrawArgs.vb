' Carries what a list item's draw routine needs: the item, its bounds, its style and its selection
' state, plus icon and text rectangles and a font that the caller fills in. SetValues lets one
' instance be refilled for each item instead of building a new one.
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptListItemDrawArgs

        Protected m_ListItem As RptListItemBase
        Protected m_ItemRect As Rectangle
        Protected m_Style As lbDrawEngine.elriRel.Style

        ''' <summary>
        ''' SetValues and both constructors leave these untouched, so a reused instance keeps the
        ''' previous item's values until they are overwritten.
        ''' </summary>
        Public IconRect As Rectangle
        Public TextRect As Rectangle
        Public Font As Font

        Protected m_Selected As Boolean

        Public Sub SetValues(ByVal oListItem As RptListItemBase, _
                            ByVal tItemRect As Rectangle, ByVal oStyle As lbDrawEngine.elriRel.Style, Optional ByVal bSelected As Boolean = False)
            m_ListItem = oListItem
            m_ItemRect = tItemRect
            m_Style = oStyle
            m_Selected = bSelected
        End Sub

        Public Sub New()
        End Sub
        Public ReadOnly Property Selected() As Boolean
            Get
                Return Me.m_Selected
            End Get
        End Property
        ''' <summary>
        ''' Selected keeps its default of False through this constructor.
        ''' </summary>
        Public Sub New(ByVal oListItem As RptListItemBase, _
                            ByVal tItemRect As Rectangle, ByVal oStyle As lbDrawEngine.elriRel.Style)
            Me.SetValues(oListItem, tItemRect, oStyle)

        End Sub
        Public ReadOnly Property ItemRect() As Rectangle
            Get
                Return Me.m_ItemRect

            End Get
        End Property
        Public ReadOnly Property Item() As RptListItemBase
            Get
                Return Me.m_ListItem
            End Get
        End Property
        Public ReadOnly Property Style() As lbDrawEngine.elriRel.Style
            Get
                Return Me.m_Style
            End Get
        End Property

    End Class

End Namespace
