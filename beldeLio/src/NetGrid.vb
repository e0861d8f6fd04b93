Option Strict On

Imports System
Imports System.ComponentModel
Imports System.Collections
Imports System.Collections.Generic
Imports System.Threading
Imports beldeLio.Enums
Imports beldeLio.elriRel
Imports beldeLio.lbnCommon
Imports beldeLio.lbnCommon.Editors
Imports beldeLio.lbnCommon.Menus
Imports beldeLio.lbnGCursor
Imports beldeLio.lbnDB
Imports beldeLio.lbnUtil

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NetGrid
	Inherits System.Windows.Forms.UserControl
	Implements beldeLio.lbnCommon.IFindMore
	Implements IReadWrite


#Region "Class member declarations"
	Private components As System.ComponentModel.IContainer

    '// collection of rows in the viewrange
    Private m_RowIndexColl As RowIndexCollection
    '// collection of columns in the viewrange
    Private m_ColumnIndexColl As ColumnIndexCollection
    '// all the cells in the grid
    Private m_Cells As Cells
    '// row info for every row
    Private m_RowsInfo As RowInfoCollection
    ''' <summary>
    ''' Deleted rows are moved to this collection instead of being dropped.
    ''' </summary>
    Private m_DeletedRowsInfo As RowInfoCollection  '// all deleted rows will be put here
    '// column headers
    Private m_ColumnHeaders As ColumnHeaders
    '// column info for every column
    Private m_ColumnsInfo As ColumnInfoCollection
    '// column footers
    Private m_ColumnFooters As ColumnFooters
    '// free body area
    Private m_GridFreeBodyAreaDrawer As GridFreeBodyAreaDrawer
    '// all GDI objects will be initialized and released through this
    Private m_GdiManager As GdiManager
    '// row headers
    Private m_RowHeaders As RowHeaders
    '// default cell style
    Private m_DefaultCellStyle As Style
    '// properties
    Private m_Properties As GridPropertyCollection
    '// merged cells
    Private m_MergedRanges As MergedRangeCollection
    '// area manager, used to save cell focus rectangle, drag-drop rows,...
    Private m_AreaMgr As RectAreaManager
    '// the currently cell in focus
    Private m_Selected As ExportedBase
    Private m_SelectionManager As SelectionManager
    Private m_MouseMgr As MouseManager
    '// controls the add, edit, delete actions
    Private m_EditorManager As EditorManager
    '// current editor
	Private m_EditingControl As EditControlBase
	Private m_KeyPressManager As KeyPressManager
	Private m_MenuManager As MenuManager
	'// cell errors
	Private m_CellErrors As CellErrors
    Private m_SqlMgr As SQLManager
    '// measure text object, used to measure text
    Private m_MeasureText As MeasureText
    '// grid config file object to save as xml file or from xml file to load
	Private m_GridConfigFile As GridConfigFile
    '// grid ID
    Private m_GridID As String
    '// insight window ( auto complete list box)
    Private m_InsightWindow As IGridInsightWindow
    Public Event InsightExecUserFunc As InsightExecUserFuncEventHandler

    '// generic zoom
    Private _zoom As Single
    '// Expand last column even if previous column was resized
    Private m_ExpandLastColumnWidthOption As Byte
    '// show the buffer on the screen for the first time
    Private _redraw As Integer
    '// ask for releasing rows by evaluating 2 variables
    Private m_bDrawing As Boolean
    Private m_DrawedCount As Integer '// number of drawed count
    Private m_BufferType As Integer
    '// thread object to show data on the screen ( in multi-therat environment )
    Private m_Thread As Thread
    '// got amount of time 
    Private m_tmrEndInt As Integer
    Private m_tmrPassedTime As Integer
    '// Contains the image list that the NetGrid uses to display TreeNodes and
    Protected m_ImageList As ImageList
    '// ImageListManager Object for handling grid images
    Protected m_ImageListManager As lbnCommon.ImageListManager
    '// cache to store the default editor font
    Protected m_DefaultEditorFont As Font
    '// Tooltip class
    Private m_MyToolTip As NetToolTip
    Private m_TreeViewManager As TreeViewManager
    '// default
    Private m_DefaultDateFormat As String
    '// show auto cell errors
    Private m_AutoShowCellErrors As Boolean
    Private m_AutoShowRowErrors As Boolean
    Private m_AutoCalcRowHeaderWidth As Boolean
    Private m_AllowUserToSortRows As Boolean
    Private m_AllowUserToDragRow As Boolean
    Private m_AllowUserToDragColumn As Boolean
    Private m_NotPlaceEditor As Boolean
    '// allow to show error message when validating fail.
    Private m_AllowToPopupErrors As Boolean
    Private m_PrimaryColumnBackColor As Color
    Private m_ReadOnlyColumnBackColor As Color
    '// arguments to pass to FindMoreDlg ( parent, criteria, lstOperator, dsGrid )
    Private m_FindMoreDlgArgs As Object
    '// the variable to store legend (% or *) that using in LIKE/Not LIKE operator in SQL statement (some database engines use % , other use *
    Private m_DatabaseEngine As NetGridDBEngine
    '// character to open find more dialogbox
    Private m_FindMoreTriggerChar As String
    '// make it stop validating grid after finding a cell in error
    Private m_StopValidateGrid As Boolean
    '// variable to test for painted number
    Private m_PaintedCount As Integer
#End Region '// End of member declaration

#Region "INLINE CODE: Designer supported code "
    ' the code placed here will be generated differently by CodeDOM
    ' so never put here user code. 

    Friend WithEvents DragCursor As gCursor
#End Region

#Region " OnResize "
    ''' <summary>
    ''' Dispose releases the designer container, then always the base control.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base UserControl dispose even if disposing the container throws,
        ' so the window handle is still released.
        Try
            ' The container is Nothing when the designer added no components, and managed parts
            ' are released only on an explicit Dispose, never from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

#Region " OnVisibleChanged "
#End Region

#Region " Component Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'NetGrid
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.Name = "NetGrid"
        Me.Size = New System.Drawing.Size(397, 223)
        Me.ResumeLayout(False)

    End Sub
#End Region '// End of Component Designer generated code

#Region " INITIALIZE/TERMINATE area "
#End Region '// end of INITIALIZE/TERMINATE area

#Region " Grid main property area "

#End Region '// end of GRID MAIN PROPERTY AREA

#Region " Tree node events "
    Public Event NodeAfterCollapse As NodeAfterCollapseEventHandler
    Public Event NodeBeforeCollapse As NodeBeforeCollapseEventHandler
    Public Event NodeAfterExpand As NodeAfterExpandEventHandler
    Public Event NodeBeforeExpand As NodeBeforeExpandEventHandler
    Public Event NodeAfterSelect As NodeAfterSelectEventHandler
    Public Event NodeBeforeSelect As NodeBeforeSelectEventHandler

    ''' <summary>
    ''' These Friend raisers let the tree code fire public events with the grid as sender.
    ''' RaiseEvent does nothing when no handler is attached.
    ''' </summary>
    Friend Sub OnNodeAfterCollapse(ByVal e As RowTreeNodeAfterArgs)
        RaiseEvent NodeAfterCollapse(Me, e)
    End Sub

    Friend Sub OnNodeBeforeCollapse(ByVal e As RowTreeNodeAfterArgs)
        ' The argument is typed as the After args but must be convertible to
        ' RowTreeNodeBeforeArgs; any other instance makes this conversion throw before the event
        ' is raised.
        RaiseEvent NodeBeforeCollapse(Me, CType(e, RowTreeNodeBeforeArgs))
    End Sub

    Friend Sub OnNodeAfterExpand(ByVal e As RowTreeNodeAfterArgs)
        RaiseEvent NodeAfterExpand(Me, e)
    End Sub

    Friend Sub OnNodeBeforeExpand(ByVal e As RowTreeNodeAfterArgs)
        ' Same rule as the collapse case: callers must pass an object that converts to
        ' RowTreeNodeBeforeArgs, or the conversion throws here.
        RaiseEvent NodeBeforeExpand(Me, CType(e, RowTreeNodeBeforeArgs))
    End Sub

    Friend Sub OnNodeAfterSelect(ByVal e As RowAfterArgs)
        RaiseEvent NodeAfterSelect(Me, e)
    End Sub

    Friend Sub OnNodeBeforeSelect(ByVal e As RowBeforeEnterArgs)
        RaiseEvent NodeBeforeSelect(Me, e)
    End Sub
#End Region

#Region " Grid events "
    ''' <summary>
    ''' Raised when the auto complete list box is shown or hidden.
    ''' </summary>
    Public Event InsightWindowVisibleChanged As InsightWindowVisibleChangedEventHandler

    Public Event CellFormatting As CellFormattingEventHandler

    ''' <summary>
    ''' The sender is passed through as given, so handlers cannot assume it is this grid.
    ''' </summary>
    Public Sub OnCellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs)
        RaiseEvent CellFormatting(sender, e)
        ' A coded column (its ColumnInfo.Tag formats the keys, e.g. the field with the items' texts)
        ' shows the text where no handler gave one, so the text is given exactly once.
        If Not e.FormattingApplied AndAlso e.Cell.Column.ColumnInfo IsNot Nothing Then
            Dim oFormatter As ICustomFormatter = TryCast(e.Cell.Column.ColumnInfo.Tag, ICustomFormatter)
            If oFormatter IsNot Nothing Then e.Value = oFormatter.Format("", e.Value, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Raised through OnUpdateBatchError when a batch update reports an error.
    ''' </summary>
    Public Event UpdateBatchError As UpdateBatchErrorEventHandler

    ''' <summary>
    ''' The sender is passed through unchanged, as for CellFormatting.
    ''' </summary>
    Public Sub OnUpdateBatchError(ByVal sender As Object, ByVal e As CRSErrorParam)
        RaiseEvent UpdateBatchError(sender, e)
    End Sub

    Public Event ColumnHeaderHeightChanged As ColumnHeaderHeightChangedEventHandler
    Public Event RowHeaderWidthChanged As RowHeaderWidthChangedEventHandler

    Public Sub OnColumnHeaderHeightChanged(ByVal oldValue As Integer, ByVal newValue As Integer)
        ' This event carries no sender, only the old and new heights, so a handler shared by
        ' several grids cannot tell which grid changed.
        RaiseEvent ColumnHeaderHeightChanged(oldValue, newValue)
    End Sub

    Public Sub OnRowHeaderWidthChanged(ByVal oldValue As Integer, ByVal newValue As Integer)
        ' Like the header height event, this passes only the old and new widths, with no sender.
        RaiseEvent RowHeaderWidthChanged(oldValue, newValue)
    End Sub

    Public Event ColumnsAdded As IndexRangeEventHandler

    Public Sub OnColumnsAdded(ByVal e As IndexRangeEventArgs)
        RaiseEvent ColumnsAdded(Me, e)
    End Sub

    Public Event ColumnsRemoved As IndexRangeEventHandler

    Public Sub OnColumnsRemoved(ByVal e As IndexRangeEventArgs)
        RaiseEvent ColumnsRemoved(Me, e)
    End Sub

    Public Event ColumnWidthChanged As ColumnInfoEventHandler

    Public Sub OnColumnWidthChanged(ByVal e As ColumnInfoEventArgs)
        RaiseEvent ColumnWidthChanged(Me, e)
    End Sub

    Public Event ColumnHeaderClick As ColumnHeaderClickEventHandler
    Public Event ColumnHeaderDblClick As ColumnHeaderDblClickEventHandler

    ''' <summary>
    ''' Overridable so a derived grid can react to the click; an override that skips MyBase stops
    ''' ColumnHeaderClick from being raised.
    ''' </summary>
    Public Overridable Sub OnColumnHeaderClick(ByVal e As ColumnAfterArgs)
        RaiseEvent ColumnHeaderClick(Me, e)
    End Sub

    ''' <summary>
    ''' An override that does not call MyBase suppresses ColumnHeaderDblClick.
    ''' </summary>
    Public Overridable Sub OnColumnHeaderDblClick(ByVal e As ColumnAfterArgs)
        RaiseEvent ColumnHeaderDblClick(Me, e)
    End Sub

    Public Event RowHeightChanged As RowInfoEventHandler

    Public Sub OnRowHeightChanged(ByVal e As RowInfoEventArgs)
        RaiseEvent RowHeightChanged(Me, e)
    End Sub

    Public Event RowHeaderClick As RowHeaderClickEventHandler
    Public Event RowHeaderDblClick As RowHeaderDblClickEventHandler

    ''' <summary>
    ''' An override that does not call MyBase suppresses RowHeaderClick.
    ''' </summary>
    Public Overridable Sub OnRowHeaderClick(ByVal e As RowAfterArgs)
        RaiseEvent RowHeaderClick(Me, e)
    End Sub

    ''' <summary>
    ''' An override that does not call MyBase suppresses RowHeaderDblClick.
    ''' </summary>
    Public Overridable Sub OnRowHeaderDblClick(ByVal e As RowAfterArgs)
        RaiseEvent RowHeaderDblClick(Me, e)
    End Sub
#End Region

#Region " Scroll bars and management code "
    ' declare internal ScrollBars
    Private HS As HScrollBar
    ''' <summary>
    ''' The grid keeps its own horizontal and vertical scroll bars instead of relying on the scroll
    ''' support of UserControl.
    ''' </summary>
    Private VS As VScrollBar

#End Region '// end of SCROLL BAR AREA

#Region " MOUSE MANAGEMENT AREA "

#End Region '// end of MOUSE MANAGEMENT AREA

#Region " Size changing area "
    ''' <summary>
    ''' Last vertical and horizontal scroll values, kept so the new position can be compared with
    ''' the previous one.
    ''' </summary>
    Private m_OldVScrollValue As Integer
    Private m_OldHScrollValue As Integer
#End Region '// end of SIZE CHANGING

#Region " Scroll bar management "
    Public Event VScrollPositionChanged As ScrollPositionChangedEventHandler
    Public Event HScrollPositionChanged As ScrollPositionChangedEventHandler
#End Region


End Class
