' Extends the drawing arguments with the rectangles that bound one render pass: the paper, the
' background, the overall clip and a per-cell clip. Drawing code tests zoomed item bounds against
' the clip rectangle to skip what cannot be seen. ToScreenOrPrinter reports whether the drawer is
' aimed somewhere other than the printer. Instances can only be created inside the assembly.
Namespace lbnReport.Graph
Public Class DrawerArgs
    Inherits DrawArgsBase

#Region "Member"

    Protected m_PaperRect As RectangleF
    Protected m_BackgroudRect As RectangleF
    ''' <summary>
    ''' These are Friend fields, so code in the same assembly can set them directly as well as
    ''' through ClipRect and CellClipRect.
    ''' </summary>
    Friend m_ClipRect, m_CellClipRect As RectangleF

#End Region

#Region "Method"
    ''' <summary>
    ''' Returns True exactly when the drawer's ToPrinter flag is False.
    ''' </summary>
    Public Function ToScreenOrPrinter() As Boolean
        If Not m_DrawerBase.ToPrinter Then Return True
        Return False
    End Function
    Public Function CheckCellVisible(ByVal RectAfterZoom As RectangleF) As Boolean
        Dim rect As RectangleF
        rect = RectangleF.Intersect(m_ClipRect, RectAfterZoom)
        ' A cell counts as visible only if its overlap with the clip has both a positive width and
        ' a positive height, so a cell that merely touches the clip edge is skipped.
        If Not (rect.Width > 0 And rect.Height > 0) Then Return False
        Return True
    End Function

    Public Function CheckShapeVisible(ByVal RectAfterZoom As RectangleF) As Boolean
        Dim rect As RectangleF
        rect = RectangleF.Intersect(m_ClipRect, RectAfterZoom)
        If Not (rect.Width > 0 Or rect.Height > 0) Then Return False
        Return True
    End Function
#End Region

#Region "Properties get and set"
    Public Property ClipRect() As RectangleF
        Get
            Return m_ClipRect
        End Get
        Set(ByVal value As RectangleF)
            m_ClipRect = value
        End Set
    End Property
    Public Property CellClipRect() As RectangleF
        Get
            Return m_CellClipRect
        End Get
        Set(ByVal value As RectangleF)
            m_CellClipRect = value
        End Set
    End Property
    Public Property PaperRect() As RectangleF
        Get
            Return m_PaperRect
        End Get
        Set(ByVal value As RectangleF)
            m_PaperRect = value
        End Set
    End Property
    Public Property BackgroudRect() As RectangleF
        Get
            Return m_BackgroudRect
        End Get
        Set(ByVal value As RectangleF)
            m_BackgroudRect = value
        End Set
    End Property
#End Region


#Region "Constructors"
    Friend Sub New(ByVal oGdiManager As GdiManager, ByVal oGraphics As Graphics, _
                   ByVal oDrawerBase As lbcDrawerBase)
        MyBase.New(oGdiManager, oGraphics, oDrawerBase)
    End Sub
#End Region


End Class
End Namespace
