Imports System.IO

Namespace lbnCommon

    ''' <summary>
    ''' A cell place: row and column, either grid indexes or memory IDs. A value type, so it can key a Dictionary.
    ''' </summary>
    Public Structure Position
        Public Row As Integer
        Public Column As Integer

        Public Shared ReadOnly Empty As New Position(-1, -1)

        Public Sub New(ByVal nRow As Integer, ByVal nColumn As Integer)
            Row = nRow
            Column = nColumn
        End Sub

        Public ReadOnly Property UniqueKey() As String
            Get
                Return Row.ToString("D10") & "_" & Column.ToString("D10")
            End Get
        End Property

        Public Sub Read(ByVal rd As BinaryReader)
            Row = rd.ReadInt32()
            Column = rd.ReadInt32()
        End Sub

        Public Sub Write(ByVal wt As BinaryWriter)
            wt.Write(Row)
            wt.Write(Column)
        End Sub
    End Structure

    ''' <summary>
    ''' Base of the grid's helper objects: each one belongs to a grid.
    ''' </summary>
    Public Class MyObectBase
        Protected m_Grid As NetGrid

        Public Sub New(ByVal p_Grid As NetGrid)
            m_Grid = p_Grid
        End Sub

        Public ReadOnly Property Grid() As NetGrid
            Get
                Return m_Grid
            End Get
        End Property

        Public Sub RefreshMe()
            If m_Grid IsNot Nothing Then m_Grid.RefreshMe()
        End Sub
    End Class

    ''' <summary>
    ''' Base of the header/footer strips: visibility and a default style.
    ''' </summary>
    Public Class HeaderBase
        Inherits MyObectBase
        Protected m_Visible As Boolean = True
        Private m_DefaultStyle As elriRel.Style

        Public Sub New(ByVal p_Grid As NetGrid)
            MyBase.New(p_Grid)
        End Sub

        Public ReadOnly Property DefaultStyle() As elriRel.Style
            Get
                If m_DefaultStyle Is Nothing Then m_DefaultStyle = New elriRel.Style(m_Grid.DefaultCellStyle)
                Return m_DefaultStyle
            End Get
        End Property

        Protected Property InnerVisible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                If m_Visible = value Then Exit Property
                m_Visible = value
                RefreshMe()
            End Set
        End Property

        ''' <summary>
        ''' Header cell background and frame in the default style.
        ''' </summary>
        Friend Sub DrawBorder(ByVal e As elriRel.DrawArgs)
            e.ExGraphics.DrawCellInterior(DefaultStyle.Interior, e.ClipRect)
            e.ExGraphics.DrawRectBorders(DefaultStyle.LeftBorder, e.ClipRect)
        End Sub
    End Class

    Public Interface IExportedBase
        ReadOnly Property Properties() As IGridProperties
    End Interface

    ''' <summary>
    ''' Row index -> row ID map, the row twin of ColumnIndexCollection.
    ''' </summary>
    Public Class RowIndexCollection
        Inherits MyIntArray

        Public Function GetRowID(ByVal nIndex As Integer) As Integer
            If Me.Item(nIndex) < 1 Then
                Me.Item(nIndex) = AllocID()
            End If
            Return Me.Item(nIndex)
        End Function

        Public Sub New(ByVal nDefRowCount As Integer)
            MyBase.New(nDefRowCount)
        End Sub

        Friend Sub ExchangeTwoRows(ByVal RowA As Integer, ByVal RowB As Integer)
            Dim nTemp As Integer = Item(RowA)
            Item(RowA) = Item(RowB)
            Item(RowB) = nTemp
        End Sub
    End Class

    Public Class CRowHeightChangeArgs
        Inherits EventArgs
        Public ReadOnly RowIndex As Integer
        Public ReadOnly OldRowHeight As Integer
        Public ReadOnly NewRowHeight As Integer
        Public Sub New(ByVal nRowIndex As Integer, ByVal nOldHeight As Integer, ByVal nNewHeight As Integer)
            RowIndex = nRowIndex
            OldRowHeight = nOldHeight
            NewRowHeight = nNewHeight
        End Sub
    End Class

    ''' <summary>
    ''' Passed to CellFormatting before a cell's text is drawn; setting Value replaces the shown text.
    ''' </summary>
    Public Class NetGridCellFormattingArgs
        Inherits EventArgs
        Private m_Cell As ExportedCell
        Private m_Value As Object
        Public FormattingApplied As Boolean

        Public Sub New(ByVal oCell As ExportedCell, ByVal oValue As Object)
            m_Cell = oCell
            m_Value = oValue
        End Sub

        Public ReadOnly Property Cell() As ExportedCell
            Get
                Return m_Cell
            End Get
        End Property

        Public ReadOnly Property RowIndex() As Integer
            Get
                Return m_Cell.RowIndex
            End Get
        End Property

        Public ReadOnly Property ColumnIndex() As Integer
            Get
                Return m_Cell.ColumnIndex
            End Get
        End Property

        Public Property Value() As Object
            Get
                Return m_Value
            End Get
            Set(ByVal v As Object)
                m_Value = v
                FormattingApplied = True
            End Set
        End Property
    End Class

End Namespace

Namespace lbnCommon
    ''' <summary>
    ''' Keys of the grid's own image lists in ImageListManager (column indexes are 0 and up).
    ''' </summary>
    Friend Enum enumImageListId As Integer
        TreeNodeImage = -1
    End Enum

    Public Enum MergedRangeDrawingState As Byte
        None = 0
        DrawingMergedCell = 1
    End Enum

    ''' <summary>
    ''' Which part of the body (frozen corner, frozen rows/columns or the scrolled cells) a DrawCellsRange call paints.
    ''' </summary>
    Public Class ExtendDrawingArgs
        Public Enum lbeCellType As Byte
            GridBodyCells
            LeftTopFrozen
            LeftColumnFrozen
            TopRowFrozen
            RightColumnFrozen
        End Enum

        Public ReadOnly Grid As NetGrid
        Public ReadOnly CellType As lbeCellType
        Public ReadOnly FrozenWidth As Integer
        Public ReadOnly FrozenHeight As Integer

        Public Sub New(ByVal p_Grid As NetGrid, ByVal eCellType As lbeCellType, ByVal nFrozenWidth As Integer, ByVal nFrozenHeight As Integer)
            Grid = p_Grid
            CellType = eCellType
            FrozenWidth = nFrozenWidth
            FrozenHeight = nFrozenHeight
        End Sub
    End Class
End Namespace
