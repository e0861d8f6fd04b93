' Defines the argument objects the grid passes with its events. Position-based arguments carry a
' row and column index, optionally with the keyboard or mouse arguments behind them; range,
' selection, sort and edit-exception arguments carry their payload unchanged. Before-arguments add
' a Cancel flag, starting False, for handlers to set, while most after-arguments are read-only.
' Several of them, including the row, column and cell before-arguments and the tree-node pair, are
' plain classes not derived from EventArgs.
Imports beldeLio.Enums
Imports System.Windows.Forms
Namespace lbnCommon
''' <summary>
''' Key-preview variant of PositionEventArgs: the key data is fixed at construction and Cancel is
''' the only writable member.
''' </summary>
Public Class PositionPreviewKeyDownArgs
    Inherits PositionEventArgs
    Public Cancel As Boolean = False
    Private m_keyData As Keys
    Public Sub New(ByVal pKeyData As Keys, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New(nRowIndex, nColumnIndex)
        m_keyData = pKeyData
    End Sub
    Public ReadOnly Property KeyData() As Keys
        Get
            Return Me.m_keyData
        End Get
    End Property
End Class
Public Class PositionKeyEventArgs
    Inherits PositionEventArgs
    Private m_KeyArgs As System.Windows.Forms.KeyEventArgs
    Public Sub New(ByVal p_KeyArge As System.Windows.Forms.KeyEventArgs, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New(nRowIndex, nColumnIndex)
        m_KeyArgs = p_KeyArge
    End Sub
    ''' <summary>
    ''' Unlike KeyData in the preview variant, the wrapped KeyEventArgs can be replaced by a handler
    ''' through this setter.
    ''' </summary>
    Public Property KeyEventArgs() As System.Windows.Forms.KeyEventArgs
        Get
            KeyEventArgs = m_KeyArgs
        End Get
        Set(ByVal Value As System.Windows.Forms.KeyEventArgs)
            m_KeyArgs = Value
        End Set
    End Property
End Class
''' <summary>
''' Cancel is a property here but a public field on the other cancellable arguments; both start
''' False.
''' </summary>
Public Class PositionCancelEventArgs
    Inherits PositionEventArgs
    Private m_bCancel As Boolean
    Public Sub New(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New(nRowIndex, nColumnIndex)
        m_bCancel = False
    End Sub
    Public Property Cancel() As Boolean
        Get
            Return m_bCancel
        End Get
        Set(ByVal Value As Boolean)
            m_bCancel = Value
        End Set
    End Property
End Class

''' <summary>
''' Carries the affected range exactly as passed; there is no setter.
''' </summary>
Public Class RangeEventArgs
    Inherits System.EventArgs
    Private m_GridRange As MergedRange

    Public Sub New(ByVal p_GridRange As MergedRange)
        MyBase.New()
        m_GridRange = p_GridRange
    End Sub
    ReadOnly Property Range() As MergedRange
        Get
            Return m_GridRange
        End Get
    End Property
End Class
''' <summary>
''' Pairs the kind of selection change with the range it affects; both are fixed at construction.
''' </summary>
Public Class SelectionChangeEventArgs
    Inherits System.EventArgs

    Private m_Range As MergedRange
    Private m_Type As SelectionChangeEventType

    Public Sub New(ByVal p_Type As SelectionChangeEventType, ByVal p_Range As MergedRange)
        MyBase.New()
        m_Type = p_Type
        m_Range = p_Range
    End Sub
    ReadOnly Property Range() As MergedRange
        Get
            Return m_Range
        End Get
    End Property
    ReadOnly Property EventType() As SelectionChangeEventType
        Get
            Return m_Type
        End Get
    End Property
End Class
Public Class EditExceptionEventArgs
    Inherits System.EventArgs
    Private m_Exception As Exception
    Public Sub New(ByVal p_Exception As Exception)
        MyBase.New()
        m_Exception = p_Exception
    End Sub
    ''' <summary>
    ''' The exception object is passed through as given; with no setter, handlers can inspect it but
    ''' not swap it.
    ''' </summary>
    ReadOnly Property Exception() As Exception
        Get
            Return m_Exception
        End Get
    End Property
End Class
''' <summary>
''' Describes a row sort over a range: the range, the key column as AbsoluteColKeys, the direction
''' and the comparer for cells, all read-only.
''' </summary>
Public Class SortRangeRowsEventArgs
    Inherits System.EventArgs

    Private m_Range As MergedRange
    Private m_AbsoluteColKeys As Integer
    Private m_bAscending As Boolean
    Private m_CellComparer As System.Collections.IComparer
    Public Sub New(ByVal p_Range As MergedRange, ByVal p_AbsoluteColKeys As Integer, ByVal p_bAscending As Boolean, ByVal p_CellComparer As System.Collections.IComparer)
        MyBase.New()
        m_Range = p_Range
        m_AbsoluteColKeys = p_AbsoluteColKeys
        m_bAscending = p_bAscending
        m_CellComparer = p_CellComparer
    End Sub
    ReadOnly Property Range() As MergedRange
        Get
            Return m_Range
        End Get
    End Property
    ReadOnly Property AbsoluteColKeys() As Integer
        Get
            Return Me.m_AbsoluteColKeys
        End Get
    End Property
    ReadOnly Property Ascending() As Boolean
        Get
            Return m_bAscending
        End Get
    End Property
    ''' <summary>
    ''' The comparer is whatever the raiser supplied; this class supplies no default when it is
    ''' Nothing.
    ''' </summary>
    ReadOnly Property CellComparer() As System.Collections.IComparer
        Get
            Return m_CellComparer
        End Get
    End Property
End Class
''' <summary>
''' Base for the Position arguments; both indexes are set only by the constructor, so derived
''' arguments cannot change them.
''' </summary>
Public Class PositionEventArgs
    Inherits System.EventArgs
    Private m_RowIndex As Integer
    Private m_ColumnIndex As Integer
    Public Sub New(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New()
        Me.m_RowIndex = nRowIndex
        Me.m_ColumnIndex = nColumnIndex
    End Sub

    ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = m_RowIndex
        End Get
    End Property

    ReadOnly Property ColumnIndex() As Integer
        Get
            ColumnIndex = m_ColumnIndex
        End Get
    End Property
End Class
Public Class PositionMouseEventArgs
    Inherits PositionEventArgs
    Private m_MouseArgs As System.Windows.Forms.MouseEventArgs
    Public Sub New(ByVal p_MouseArgs As System.Windows.Forms.MouseEventArgs, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New(nRowIndex, nColumnIndex)
        m_MouseArgs = p_MouseArgs
    End Sub
    ''' <summary>
    ''' Like the key variant, the mouse arguments can be replaced after construction.
    ''' </summary>
    Public Property MouseArgs() As System.Windows.Forms.MouseEventArgs
        Get
            MouseArgs = m_MouseArgs
        End Get
        Set(ByVal Value As System.Windows.Forms.MouseEventArgs)
            m_MouseArgs = Value
        End Set
    End Property
End Class
''' <summary>
''' Holds the grid itself, so ColumnName, RowName and Cell are looked up again on every access
''' rather than captured when the event is raised; after rows or columns are moved or renamed they
''' report the grid's current state for these indexes.
''' </summary>
Public Class CellEventArgs
    Inherits System.EventArgs
    Private m_RowIndex As Integer
    Private m_ColumnIndex As Integer
    Private m_Grid As NetGrid
    Public Sub New(ByVal p_Grid As NetGrid, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New()
        Me.m_Grid = p_Grid
        Me.m_RowIndex = nRowIndex
        Me.m_ColumnIndex = nColumnIndex
    End Sub
    Public Function Grid() As NetGrid
        Return m_Grid
    End Function

    Public ReadOnly Property RowIndex() As Integer
        Get
            Return Me.m_RowIndex
        End Get
    End Property

    Public ReadOnly Property ColumnIndex() As Integer
        Get
            Return Me.m_ColumnIndex
        End Get
    End Property
    Public ReadOnly Property ColumnName() As String
        Get
            Return Me.m_Grid.Columns(ColumnIndex).Name
        End Get
    End Property
    Public ReadOnly Property RowName() As String
        Get
            Return Me.m_Grid.Rows(RowIndex).Name
        End Get
    End Property

    ''' <summary>
    ''' Each access goes through m_Grid.Cells(RowIndex, ColumnIndex); no cell is cached in the
    ''' argument.
    ''' </summary>
    Public ReadOnly Property Cell() As ExportedCell
        Get
            Return m_Grid.Cells(RowIndex, ColumnIndex)
        End Get
    End Property
End Class

''' <summary>
''' Index and old index are Protected with no public accessor in this class, so only derived classes
''' can read them; Cancel is the only public state.
''' </summary>
Public Class BefoeIndexArgs
    Inherits System.EventArgs

    Protected m_OldIndex As Integer = -1
    Protected m_Index As Integer = -1
    Public Cancel As Boolean = False
    ''' <summary>
    ''' Puts Cancel back to False, letting one instance be reused after a handler has set it.
    ''' </summary>
    Public Sub Reset()
        Cancel = False
    End Sub
    Public Sub New(ByVal nIndex As Integer, ByVal nOldIndex As Integer)
        MyBase.New()
        m_Index = nIndex
        m_OldIndex = nOldIndex
    End Sub

End Class

''' <summary>
''' Base for RowAfterArgs and ColumnAfterArgs, which publish m_Index under a row or column name; it
''' carries no Cancel.
''' </summary>
Public Class IndexArgs
    Inherits System.EventArgs
    Protected m_Index As Integer = -1
    Public Sub New(ByVal nIndex As Integer)
        m_Index = nIndex
    End Sub
End Class

''' <summary>
''' A handler may set Cancel; RowIndex is fixed at construction. Not derived from EventArgs, unlike
''' the after-arguments.
''' </summary>
Public Class RowBeforeArgs

    Public Cancel As Boolean = False
    Private m_RowIndex As Integer = -1
    Public Sub New(ByVal nRowIndex As Integer)
        MyBase.New()
        m_RowIndex = nRowIndex
    End Sub

    ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = m_RowIndex
        End Get
    End Property
End Class

''' <summary>
''' Carries two rows, RowIndex and NewRowIndex, in constructor order, plus Cancel; the enter
''' counterpart below names its second row OldRowIndex instead.
''' </summary>
Public Class RowBeforeLeaveArgs

    Public Cancel As Boolean = False
    Private m_RowIndex As Integer = -1
    Private m_NewRowIndex As Integer = -1

    Public Sub New(ByVal nRowIndex As Integer, ByVal nNewRowIndex As Integer)
        m_RowIndex = nRowIndex
        m_NewRowIndex = nNewRowIndex
    End Sub

    ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = m_RowIndex
        End Get
    End Property
    ReadOnly Property NewRowIndex() As Integer
        Get
            NewRowIndex = m_NewRowIndex
        End Get
    End Property
End Class

''' <summary>
''' Mirror of RowBeforeLeaveArgs with the second index exposed as OldRowIndex.
''' </summary>
Public Class RowBeforeEnterArgs

    Public Cancel As Boolean = False
    Private m_RowIndex As Integer = -1
    Private m_OldRowIndex As Integer = -1
    Public Sub New(ByVal nRowIndex As Integer, ByVal nOldRowIndex As Integer)
        m_RowIndex = nRowIndex
        m_OldRowIndex = nOldRowIndex
    End Sub

    ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = m_RowIndex
        End Get
    End Property
    ReadOnly Property OldRowIndex() As Integer
        Get
            OldRowIndex = m_OldRowIndex
        End Get
    End Property
End Class

''' <summary>
''' Column counterpart of RowBeforeArgs; like it, not derived from EventArgs.
''' </summary>
Public Class ColumnBeforeArgs

    Public Cancel As Boolean = False
    Private m_ColumnIndex As Integer = -1
    Public Sub New(ByVal nColumnIndex As Integer)
        m_ColumnIndex = nColumnIndex
    End Sub

    ReadOnly Property ColumnIndex() As Integer
        Get
            ColumnIndex = m_ColumnIndex
        End Get
    End Property
End Class

''' <summary>
''' Column counterparts of the row leave and enter arguments, with the same index pairing.
''' </summary>
Public Class ColumnBeforeLeaveArgs

    Public Cancel As Boolean = False
    Private m_ColumnIndex As Integer = -1
    Private m_NewColumnIndex As Integer = -1

    Public Sub New(ByVal nColumnIndex As Integer, ByVal nNewColumnIndex As Integer)
        m_ColumnIndex = nColumnIndex
        m_NewColumnIndex = nNewColumnIndex
    End Sub

    ReadOnly Property ColumnIndex() As Integer
        Get
            ColumnIndex = m_ColumnIndex
        End Get
    End Property
    ReadOnly Property NewColumnIndex() As Integer
        Get
            NewColumnIndex = m_NewColumnIndex
        End Get
    End Property
End Class

Public Class ColumnBeforeEnterArgs

    Public Cancel As Boolean = False
    Private m_ColumnIndex As Integer = -1
    Private m_OldColumnIndex As Integer = -1
    Public Sub New(ByVal nColumnIndex As Integer, ByVal nOldColumnIndex As Integer)
        m_ColumnIndex = nColumnIndex
        m_OldColumnIndex = nOldColumnIndex
    End Sub

    ReadOnly Property ColumnIndex() As Integer
        Get
            ColumnIndex = m_ColumnIndex
        End Get
    End Property
    ReadOnly Property OldColumnIndex() As Integer
        Get
            OldColumnIndex = m_OldColumnIndex
        End Get
    End Property
End Class

''' <summary>
''' Exposes the inherited m_Index as RowIndex; like IndexArgs it has no Cancel.
''' </summary>
Public Class RowAfterArgs
    Inherits IndexArgs
    Public Sub New(ByVal nRowIndex As Integer)
        MyBase.New(nRowIndex)
    End Sub

    ReadOnly Property RowIndex() As Integer
        Get
            RowIndex = m_Index
        End Get
    End Property
End Class

Public Class ColumnAfterArgs
    Inherits IndexArgs

    Public Sub New(ByVal nColumnIndex As Integer)
        MyBase.New(nColumnIndex)
    End Sub

    ReadOnly Property ColumnIndex() As Integer
        Get
            ColumnIndex = m_Index
        End Get
    End Property
End Class

''' <summary>
''' Same row and column pair as CellAfterArgs plus Cancel, but without the EventArgs base.
''' </summary>
Public Class CellBeforeArgs

    Protected m_RowIndex As Integer = -1
    Protected m_ColumnIndex As Integer = -1
    Public Cancel As Boolean = False

    Public Sub New(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        m_RowIndex = nRowIndex
        m_ColumnIndex = nColumnIndex
    End Sub

    Public ReadOnly Property RowIndex() As Integer
        Get
            Return m_RowIndex
        End Get
    End Property
    Public ReadOnly Property ColumnIndex() As Integer
        Get
            Return m_ColumnIndex
        End Get
    End Property
End Class

Public Class CellAfterArgs
    Inherits System.EventArgs

    Protected m_RowIndex As Integer = -1
    Protected m_ColumnIndex As Integer = -1

    Public Sub New(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New()
        m_RowIndex = nRowIndex
        m_ColumnIndex = nColumnIndex
    End Sub

    Public ReadOnly Property RowIndex() As Integer
        Get
            Return m_RowIndex
        End Get
    End Property
    Public ReadOnly Property ColumnIndex() As Integer
        Get
            Return m_ColumnIndex
        End Get
    End Property
End Class

''' <summary>
''' MoveRowIndex and DestRowIndex are stored as passed, with no check that they differ or are in
''' range.
''' </summary>
Public Class MoveRowArgs
    Inherits System.EventArgs
    Protected m_MoveRowIndex As Integer = -1
    Protected m_DestRowIndex As Integer = -1
    Public Sub New(ByVal nMoveRowIndex As Integer, ByVal nDestRowIndex As Integer)
        m_MoveRowIndex = nMoveRowIndex
        m_DestRowIndex = nDestRowIndex
    End Sub
    Public ReadOnly Property MoveRowIndex() As Integer
        Get
            Return m_MoveRowIndex
        End Get
    End Property
    Public ReadOnly Property DestRowIndex() As Integer
        Get
            Return m_DestRowIndex
        End Get
    End Property
End Class

''' <summary>
''' Column counterpart of MoveRowArgs.
''' </summary>
Public Class MoveColumnArgs
    Inherits System.EventArgs

    Protected m_MoveColumnIndex As Integer = -1
    Protected m_DestColumnIndex As Integer = -1

    Public Sub New(ByVal nMoveColumnIndex As Integer, ByVal nDestColumnIndex As Integer)
        m_MoveColumnIndex = nMoveColumnIndex
        m_DestColumnIndex = nDestColumnIndex
    End Sub

    Public ReadOnly Property MoveColumnIndex() As Integer
        Get
            Return m_MoveColumnIndex
        End Get
    End Property
    Public ReadOnly Property DestColumnIndex() As Integer
        Get
            Return m_DestColumnIndex
        End Get
    End Property
End Class


''' <summary>
''' Holds the tree node interface reference; not derived from EventArgs, and the before variant
''' below inherits from it.
''' </summary>
Public Class RowTreeNodeAfterArgs
    Protected m_RowTreeNode As beldeLio.lbnCommon.IRowTreeNode
    Public Sub New(ByVal oRowTreeNode As beldeLio.lbnCommon.IRowTreeNode)
        m_RowTreeNode = oRowTreeNode
    End Sub

    Public ReadOnly Property RowTreeNode() As beldeLio.lbnCommon.IRowTreeNode
        Get
            Return Me.m_RowTreeNode
        End Get
    End Property
End Class


''' <summary>
''' Adds only Cancel, so a before-argument can be passed wherever RowTreeNodeAfterArgs is expected.
''' </summary>
Public Class RowTreeNodeBeforeArgs
    Inherits RowTreeNodeAfterArgs

    Public Cancel As Boolean = False

    Public Sub New(ByVal oRowTreeNode As beldeLio.lbnCommon.IRowTreeNode)
        MyBase.new(oRowTreeNode)
    End Sub
End Class
End Namespace
