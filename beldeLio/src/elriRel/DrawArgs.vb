' Bundles the state passed through one drawing pass. The constructor fixes the grid, area and
' ExtendedGraphics wrapper behind read-only properties, while the cell, style, properties,
' indexes, row and column info and flags are public fields the caller fills in afterwards.
Namespace elriRel
    Friend Class DrawArgs

        Private m_Area As beldeLio.lbnCommon.RectArea
        Private m_ExGraphics As ExtendedGraphics

        Public DrawingCell As beldeLio.lbnCommon.ExportedCell

        Friend ClipRect As Rectangle
        Friend DrawingStyle As Style
        Friend DrawingProperties As beldeLio.lbnCommon.GridPropertyCollection

        Private m_Grid As NetGrid
        Friend RowIndex As Integer = 0, ColumnIndex As Integer = 0
        Public RowInfo As beldeLio.lbnCommon.RowInfo
        Public ColumnInfo As beldeLio.lbnCommon.ColumnInfo

        Public IsBindingToDataSource As Boolean = False
        Public [ReadOnly] As Boolean = False

        ''' <summary>
        ''' When tClipRect is omitted, ClipRect is Rectangle.Empty; nothing here checks oGrid, oArea
        ''' or eg for Nothing.
        ''' </summary>
        Public Sub New(ByVal oGrid As NetGrid, ByVal oArea As beldeLio.lbnCommon.RectArea, ByVal eg As ExtendedGraphics, Optional ByVal tClipRect As Rectangle = Nothing)
            m_Grid = oGrid
            m_Area = oArea
            m_ExGraphics = eg
            ClipRect = tClipRect
        End Sub

        ''' <summary>
        ''' Reads through the wrapper, so it throws a NullReferenceException if the constructor was
        ''' given Nothing for eg.
        ''' </summary>
        Public ReadOnly Property Graphics() As Graphics
            Get
                Return m_ExGraphics.Graphics
            End Get
        End Property

        Public ReadOnly Property Grid() As NetGrid
            Get
                Return m_Grid
            End Get
        End Property

        Public ReadOnly Property Area() As beldeLio.lbnCommon.RectArea
            Get
                Return m_Area
            End Get
        End Property

        Public ReadOnly Property ExGraphics() As ExtendedGraphics
            Get
                Return m_ExGraphics
            End Get
        End Property


    End Class

End Namespace
