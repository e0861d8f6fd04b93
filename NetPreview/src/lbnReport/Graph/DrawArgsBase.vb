' Bundles the objects that drawing code needs, namely the GDI manager, the target Graphics, the
' drawer and an ExtendedGraphics built over the first two, so that they travel as one argument.
' The main constructor creates the ExtendedGraphics. The copying constructor and CopyFrom instead
' take all four values from another instance, so derived argument objects share one drawing
' context.
Namespace lbnReport.Graph
Public Class DrawArgsBase

#Region "Member "

    Protected m_GdiManager As GdiManager
    Protected m_Graphics As Graphics
    Protected m_DrawerBase As lbcDrawerBase
    Protected m_ExGraphics As ExtendedGraphics

#End Region

    ''' <summary>
    ''' This does not build a new ExtendedGraphics; it reuses the source's one together with its
    ''' Graphics.
    ''' </summary>
    Public Sub CopyFrom(ByVal oSour As DrawArgsBase)
        m_GdiManager = oSour.GdiManager
        m_Graphics = oSour.Graphics
        m_DrawerBase = oSour.DrawerBase
        m_ExGraphics = oSour.ExGraphics
    End Sub

    Public Sub New(ByVal oGdiManager As GdiManager, ByVal oGraphics As Graphics, _
                   ByVal oDrawerBase As lbcDrawerBase)
        m_GdiManager = oGdiManager
        m_Graphics = oGraphics
        m_DrawerBase = oDrawerBase
        m_ExGraphics = New ExtendedGraphics(oGdiManager, oGraphics)
    End Sub

    Public Sub New(ByVal oSour As DrawArgsBase)
        Me.CopyFrom(oSour)
    End Sub

#Region "Properties get only"

    Public ReadOnly Property DrawerBase() As lbcDrawerBase
        Get
            Return m_DrawerBase
        End Get
    End Property

    Public ReadOnly Property GdiManager() As GdiManager
        Get
            Return m_GdiManager
        End Get
    End Property

    Public ReadOnly Property Graphics() As Graphics
        Get
            Return m_Graphics
        End Get
    End Property

    Public ReadOnly Property ExGraphics() As ExtendedGraphics
        Get
            Return m_ExGraphics
        End Get
    End Property

    Public ReadOnly Property Zoom() As Single
        Get
            ' The value is read from the drawer on each access, so it follows later zoom changes.
            Return m_DrawerBase.Zoom
        End Get
    End Property

#End Region

End Class
End Namespace
