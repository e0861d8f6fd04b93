' Carries a menu item and the shape it acts on through menu handling, along with a public Cancel
' flag that starts False. MenuGroup is read through the item rather than stored.
Namespace lbDrawEngine.dorteVel.Shapes.ReportMenus
''' <summary>
''' 菜单的参数
''' </summary>
''' <remarks></remarks>
Public Class MenuArgs
    Protected m_MenuItem As MyMenuItem          '菜单项
    Protected m_Shape As RptShapeBase           '动作对象
    Public Cancel As Boolean = False            '是否撤销

    Public Sub New(ByVal oMenuItem As MyMenuItem, ByVal oShape As RptShapeBase)
        m_MenuItem = oMenuItem
        m_Shape = oShape
    End Sub
    '动作对象
    Public ReadOnly Property Shape() As RptShapeBase
        Get
            Return m_Shape
        End Get
    End Property
    '菜单项
    Public ReadOnly Property MenuItem() As MyMenuItem
        Get
            Return m_MenuItem
        End Get
    End Property
    '菜单组
    Public ReadOnly Property MenuGroup() As MenuGroup
        Get
            ' Throws NullReferenceException when the args were built with a null menu item.
            Return m_MenuItem.MenuGroup
        End Get
    End Property
End Class
End Namespace
