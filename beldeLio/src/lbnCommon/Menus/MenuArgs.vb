' Wraps the menu item a handler acts on, and reads that item's group from the item on each access
' instead of storing it.
Namespace lbnCommon.Menus
    Public Class MenuArgs
        Protected m_MenuItem As MyMenuItem

        Public Sub New(ByVal oMenuItem As MyMenuItem)
            m_MenuItem = oMenuItem
        End Sub

        Public ReadOnly Property MenuItem As MyMenuItem
            Get
                Return m_MenuItem
            End Get
        End Property

        Public ReadOnly Property MenuGroup As MenuGroup
            Get
                Return m_MenuItem.MenuGroup
            End Get
        End Property

    End Class
End Namespace
