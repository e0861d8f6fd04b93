Imports beldeLio.elriRel

Namespace lbnCommon
''' <summary>
''' Holds one RectArea per grid region and works out which region a point falls in.
''' </summary>
Friend Class RectAreaManager
    ''' <summary>
    ''' The grid that supplies Zoom to MouseInWhereArea and receives RefreshMe calls; only the
    ''' constructor sets it.
    ''' </summary>
    Private m_Grid As NetGrid

    Public Sub New(ByVal p_Grid As NetGrid)
        m_Grid = p_Grid
    End Sub

    Public ReadOnly Property Grid() As NetGrid
        Get
            Return m_Grid
        End Get
    End Property

#Region "RefreshMe"
    Public Sub RefreshMe()
        ' When no grid was given, RefreshMe does nothing.
        If m_Grid IsNot Nothing Then
            m_Grid.RefreshMe()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Each area's type is fixed here. That type decides how Contains and ClipRectZoomed treat its
    ''' far edges, which cursors it returns, and which popup menu the menu manager is asked for.
    ''' </summary>
    Public TopLeftArea As New RectArea(lbeAreaType.TopLeft)
    Public TopHeaderArea As New RectArea(lbeAreaType.TopHeader)
    Public LeftHeaderArea As New RectArea(lbeAreaType.LeftHeader)
    Public BottomHScrollArea As New RectArea(lbeAreaType.BottomHScroll)
    Public RightVScrollArea As New RectArea(lbeAreaType.RightVScroll)
    Public BottomRightArea As New RectArea(lbeAreaType.BottomRight)
    Public GridBodyArea As New RectArea(lbeAreaType.GridBody)
    Public BottomFooterArea As New RectArea(lbeAreaType.BottomFooter)
    Public BottomLeftArea As New RectArea(lbeAreaType.BottomLeft)
    Public GridFreeBodyArea As New RectArea(lbeAreaType.GridFreeBodyArea)
    ''' <summary>
    ''' The fixed 10 matches indices 0 to 9 of Area. Adding an area means updating the field list,
    ''' this count, Area and MouseInWhereArea together.
    ''' </summary>
    Public Function Count() As Integer
        Return 10
    End Function

    Default Public ReadOnly Property Area(ByVal nIndex As Integer) As RectArea
        Get
            ' Indices follow the field declaration order, so Area(6) is GridBodyArea. Any index
            ' outside 0 to 9 returns Nothing instead of throwing, so loops must stay below Count.
            Select Case nIndex
                Case 0
                    Return TopLeftArea
                Case 1
                    Return TopHeaderArea
                Case 2
                    Return LeftHeaderArea
                Case 3
                    Return BottomHScrollArea
                Case 4
                    Return RightVScrollArea
                Case 5
                    Return BottomRightArea
                Case 6
                    Return GridBodyArea
                Case 7
                    Return BottomFooterArea
                Case 8
                    Return BottomLeftArea
                Case 9
                    Return GridFreeBodyArea
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

#Region "Mouse hander"
    ''' <summary>
    ''' Areas are tested in a fixed order and the first match wins. Where rectangles overlap, the
    ''' earlier area takes the point, so reordering changes hit results. Returns Nothing when no
    ''' area contains the point.
    ''' </summary>
    Public Function MouseInWhereArea(ByVal pt As System.Drawing.Point) As RectArea
        ' Zoom is read once so every area test uses the same value.
        Dim fZoom As Single = m_Grid.Zoom

        ' The order is the top-left corner, then both headers, then the body, and only after these
        ' the bottom-right corner, the scroll bars, the footer, the bottom-left corner and the
        ' free body. Under zoom the headers and the body keep their unzoomed far edge. A point in
        ' an overlap with a later area therefore goes to the header or body.
        If TopLeftArea.Contains(pt.X, pt.Y, fZoom) Then
            Return TopLeftArea
        End If
        If TopHeaderArea.Contains(pt.X, pt.Y, fZoom) Then
            Return TopHeaderArea
        End If
        If LeftHeaderArea.Contains(pt.X, pt.Y, fZoom) Then
            Return LeftHeaderArea
        End If
        If GridBodyArea.Contains(pt.X, pt.Y, fZoom) Then
            Return Me.GridBodyArea
        End If
        If BottomRightArea.Contains(pt.X, pt.Y, fZoom) Then
            Return Me.BottomRightArea
        End If
        If RightVScrollArea.Contains(pt.X, pt.Y, fZoom) Then
            Return Me.RightVScrollArea
        End If
        If BottomHScrollArea.Contains(pt.X, pt.Y, fZoom) Then
            Return Me.BottomHScrollArea
        End If
        If BottomFooterArea.Contains(pt.X, pt.Y, fZoom) Then
            Return Me.BottomFooterArea
        End If
        If BottomLeftArea.Contains(pt.X, pt.Y, fZoom) Then
            Return Me.BottomLeftArea
        End If
        If GridFreeBodyArea.Contains(pt.X, pt.Y, fZoom) Then
            Return Me.GridFreeBodyArea
        End If
        ' A point inside no area's rectangle, such as one outside the control, ends here.
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns None when the point is outside every area.
    ''' </summary>
    Public Function MouseInWhereAreaType(ByVal pt As System.Drawing.Point) As lbeAreaType
        Dim oArea As RectArea = Me.MouseInWhereArea(pt)
        If oArea IsNot Nothing Then
            Return oArea.AreaType
        End If
        Return lbeAreaType.None
    End Function
#End Region

End Class
End Namespace
