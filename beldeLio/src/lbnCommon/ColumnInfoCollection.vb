' Keeps the per-column settings of a NetGrid and the horizontal layout arithmetic built on them.
' Columns are addressed by display index, which m_ColumnIndexColl maps to a column ID. ColumnInfo
' objects are stored in the base collection under that ID, but only for columns that have been
' configured, so the Get* accessors fall back to defaults when no entry exists. Scroll state (left
' and right visible columns, frozen counts and zoom) feeds the Calc* methods that turn indexes
' into pixel positions and back. Inserts, removals and moves raise before/after events on the grid
' and then ask it to repaint, and Read/Write persist the state in one fixed field order.
Imports System.Drawing

Namespace lbnCommon

    ''' <summary>
    ''' The base collection is keyed by column ID, not by display position. Its own count is
    ''' InnerCount, which can be smaller than Count because unconfigured columns have no entry.
    ''' </summary>
    Public Class ColumnInfoCollection
        Inherits MyCollectionBase(Of ColumnInfo)
        Implements IColumns
        Implements beldeLio.IReadWrite


#Region "member variables declare"
        Private m_Grid As NetGrid
        ''' <summary>
        ''' Maps display positions to column IDs and owns the column count. Moving, swapping or
        ''' exchanging columns changes only this map, so the ColumnInfo entries keyed by ID follow
        ''' their columns automatically.
        ''' </summary>
        Private WithEvents m_ColumnIndexColl As ColumnIndexCollection
        Private m_DefaultStyle As beldeLio.elriRel.Style
        ''' <summary>
        ''' Used as the width of every column that has no stored ColumnInfo.
        ''' </summary>
        Private m_DefaultColumnWidth As Integer

        ''' <summary>
        ''' First scrolling column drawn after the frozen area. The LeftColumnIndex setter keeps it
        ''' at or above m_FrozenCount.
        ''' </summary>
        Private m_LeftColumnIndex As Integer
        ''' <summary>
        ''' Last scrolling column that is at least partly visible, as found by CalcRightColumnIndex.
        ''' </summary>
        Private m_RightColumnIndex As Integer

        ''' <summary>
        ''' Cache of the visible column before m_RightColumnIndex. A value of -1 means it has not
        ''' been computed yet.
        ''' </summary>
        Private m_PrevRightColumnIdx As Integer
        ''' <summary>
        ''' Last scrolling column that fits entirely inside the client area.
        ''' </summary>
        Private m_RightWholeVisibleColumnIdx As Integer
        ''' <summary>
        ''' Number of leading columns pinned at the left edge.
        ''' </summary>
        Private m_FrozenCount As Integer
        ''' <summary>
        ''' Number of trailing columns pinned at the right edge. They are drawn from
        ''' RightFrozenStartIndex onward.
        ''' </summary>
        Private m_RightFrozenCount As Integer
        Private m_Calulated As Boolean
        Private m_MaxLeftColumnIdx As Integer
        Private m_CurrentColumnIndex As Integer

        Private m_ExpandRightColumnWidth As Boolean
        ''' <summary>
        ''' Width that GetColumnDisplayWidth reports for the expanded last (or second-to-last)
        ''' column. It is assigned from outside this class.
        ''' </summary>
        Friend LastExpandColumnWidth As Integer
        Private m_DefaultEditor As beldeLio.lbnCommon.Editors.CellTextBox

        ''' <summary>
        ''' Packs boolean grid options into bits. Write stores it as a single byte.
        ''' </summary>
        Private m_StateArray As MyBitArray
        ''' <summary>
        ''' This and the two counters below are cached totals. F_RefreshColumnsCalcCount recomputes
        ''' them, and Clear zeroes them.
        ''' </summary>
        Private m_IdentifyColumnsCount As Integer
        Private m_PrimaryColumnsCount As Integer
        Private m_MustValueCount As Integer
#End Region

        ''' <summary>
        ''' The grid and the index map are supplied by the owner and shared with it. The current
        ''' column starts at -1, meaning no column is current, and unconfigured columns get a width
        ''' of 75.
        ''' </summary>
        Public Sub New(ByVal p_grid As NetGrid, ByVal oColumnIndexColl As ColumnIndexCollection)
            MyBase.New()
            m_Grid = p_grid
            m_ColumnIndexColl = oColumnIndexColl
            m_LeftColumnIndex = 0
            m_CurrentColumnIndex = -1
            m_DefaultColumnWidth = 75
        End Sub

#Region "member methods declare"
#Region " internal Subs "
        ''' <summary>
        ''' Invalidates the cached previous-right index so that GetPrevRightColumnIdx recomputes it
        ''' on its next call.
        ''' </summary>
        Friend Sub Reset()
            m_Calulated = False
            m_PrevRightColumnIdx = -1
        End Sub
#End Region

#Region " Public Property "

        ''' <summary>
        ''' Stored as one bit in m_StateArray, so it is persisted through the state byte in Write.
        ''' Assigning the value it already has is a no-op.
        ''' </summary>
        Public Property AllowUserToModifyPrimaryCols() As Boolean
            Get
                Return m_StateArray.GetValue(Enums.NetGridBooleanStates.AllowUserToModifyPrimaryCols)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray.GetValue(Enums.NetGridBooleanStates.AllowUserToModifyPrimaryCols) = Value Then
                    Return
                End If

                m_StateArray.SetValue(Enums.NetGridBooleanStates.AllowUserToModifyPrimaryCols, Value)
            End Set
        End Property
        ''' <summary>
        ''' Created on first use and then reused. GetEditor hands this same instance to every column
        ''' that has no stored ColumnInfo.
        ''' </summary>
        Public ReadOnly Property DefaultEditor As beldeLio.lbnCommon.Editors.CellTextBox
            Get
                If m_DefaultEditor Is Nothing Then
                    m_DefaultEditor = New beldeLio.lbnCommon.Editors.CellTextBox(m_Grid, "NormalTextBox")
                End If
                Return m_DefaultEditor
            End Get
        End Property
        ''' <summary>
        ''' Translates a display position into the column ID that keys the base collection.
        ''' </summary>
        Friend Function F_ColumnID(ByVal vColumnIndex As Integer) As Integer
            Return m_ColumnIndexColl(vColumnIndex)
        End Function
        ''' <summary>
        ''' Default indexer over the position-to-ID map. Assigning through it rebinds a display
        ''' position to another column ID.
        ''' </summary>
        Default Friend Property InnerColumnID(ByVal nColumnIndex As Integer) As Integer
            Get
                Return m_ColumnIndexColl(nColumnIndex)
            End Get
            Set(ByVal Value As Integer)
                m_ColumnIndexColl(nColumnIndex) = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter raises values below the frozen count to the frozen count. For example, with 2
        ''' frozen columns, setting 0 stores 2. There is no upper clamp here, and the grid is
        ''' repainted only when the stored value actually changes.
        ''' </summary>
        Public Property LeftColumnIndex() As Integer Implements IColumns.LeftColumnIndex
            Get
                Return m_LeftColumnIndex
            End Get
            Set(ByVal Value As Integer)
                If Value < MinLeftColumnIdx() Then Value = MinLeftColumnIdx()

                If Value = m_LeftColumnIndex Then
                    Return
                End If

                m_LeftColumnIndex = Value
                If m_Grid Is Nothing = False Then m_Grid.RefreshMe()

            End Set
        End Property
        ''' <summary>
        ''' Frozen columns are always drawn before the scrolling area, so the first scrolling column
        ''' can be no earlier than the frozen count.
        ''' </summary>
        Public Function MinLeftColumnIdx() As Integer
            Return m_FrozenCount
        End Function
        ''' <summary>
        ''' Returns the value last computed by CheckingValidation. It is not recalculated here.
        ''' </summary>
        Public Function MaxLeftColumnIdx() As Integer
            Return m_MaxLeftColumnIdx
        End Function

        ''' <summary>
        ''' Order of steps: before-leave (cancellable), before-enter (cancellable), after-leave,
        ''' store the value, after-enter, repaint. Events fire only for sides that hold a valid
        ''' index, so moving to or from -1 skips that side's events. A cancel leaves the current
        ''' column unchanged and skips the repaint.
        ''' </summary>
        Public Property CurrentColumnIndex() As Integer Implements IColumns.CurrentColumnIndex
            Get
                Return m_CurrentColumnIndex
            End Get
            Set(ByVal Value As Integer)
                If Value = m_CurrentColumnIndex Then
                    Return
                End If


                If ColumnIsValid(m_CurrentColumnIndex) Then
                    Dim arg As New ColumnBeforeLeaveArgs(m_CurrentColumnIndex, Value)
                    m_Grid.OnBeforeColumnLeave(arg)
                    If arg.Cancel Then
                        Return
                    End If

                End If

                If ColumnIsValid(Value) Then
                    Dim arg As New ColumnBeforeEnterArgs(Value, m_CurrentColumnIndex)
                    m_Grid.OnBeforeColumnEnter(arg)
                    If arg.Cancel Then
                        Return
                    End If
                End If

                If ColumnIsValid(m_CurrentColumnIndex) Then
                    Dim autoArgs As New ColumnAfterArgs(m_CurrentColumnIndex)
                    m_Grid.OnAfterColumnLeave(autoArgs)
                End If

                m_CurrentColumnIndex = Value
                If ColumnIsValid(Value) Then
                    Dim args1 As New ColumnAfterArgs(Value)
                    m_Grid.OnAfterColumnEnter(args1)
                End If

                m_Grid.RefreshMe()

            End Set
        End Property
        ''' <summary>
        ''' Puts a previous current column back directly, without raising column events or
        ''' repainting.
        ''' </summary>
        Friend Sub F_RestoreCurrentColumn(ByVal nOldCurrentColumnIndex As Integer)
            m_CurrentColumnIndex = nOldCurrentColumnIndex
        End Sub

        ''' <summary>
        ''' Changing the right column also refreshes the cached previous visible column.
        ''' GetColumnDisplayWidth uses that cache when the grid expands the second-to-last column.
        ''' </summary>
        Public Property RightColumnIndex() As Integer
            Get
                Return m_RightColumnIndex
            End Get
            Set(ByVal Value As Integer)
                If m_RightColumnIndex <> Value Then
                    m_RightColumnIndex = Value
                    m_PrevRightColumnIdx = PreviousVisibleColumnIndex(Value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Computes the cached value lazily. When no earlier visible column exists, the result
        ''' stays -1 and is looked up again on the next call.
        ''' </summary>
        Friend Function GetPrevRightColumnIdx() As Integer
            If m_PrevRightColumnIdx > -1 Then Return m_PrevRightColumnIdx

            If m_RightColumnIndex > -1 Then m_PrevRightColumnIdx = PreviousVisibleColumnIndex(m_RightColumnIndex)

            Return m_PrevRightColumnIdx
        End Function
        ''' <summary>
        ''' If the stored whole-visible index lies left of the left column (for example, the 0
        ''' written by CalcRightColumnIndex before it finds a match), the getter returns the right
        ''' column instead.
        ''' </summary>
        Public Property RightWholeVisibleColumnIdx() As Integer
            Get
                If m_RightWholeVisibleColumnIdx < m_LeftColumnIndex Then
                    Return m_RightColumnIndex
                Else
                    Return m_RightWholeVisibleColumnIdx
                End If
            End Get
            Set(ByVal Value As Integer)
                m_RightWholeVisibleColumnIdx = Value
            End Set
        End Property

        ''' <summary>
        ''' Convenience overload that measures from the current left column.
        ''' </summary>
        Friend Function CalcRightColumnIndex(ByVal Area As RectArea) As Integer
            Return CalcRightColumnIndex(LeftColumnIndex, Area)
        End Function

        ''' <summary>
        ''' Walks the visible columns from the left index, adding zoomed widths from the end of the
        ''' frozen area until x reaches the client right minus the right-frozen band. Example with
        ''' zoom 1, clip left 0, no frozen columns, widths 75/75/75 and client right 200: x = 75,
        ''' 150, 225; 225 ≥ 200, so the result is column 2. Because 225 ≠ 200, column 2 is cut off,
        ''' and the whole-visible column becomes the previous visible one, column 1.
        ''' </summary>
        Friend Function CalcRightColumnIndex(ByVal nLeftColumnIndex As Integer, ByVal Area As RectArea) As Integer
            ' This is the result if everything fits: the last visible column before the
            ' right-frozen band, or -1 when there is none.
            Dim iColIdx As Integer = GetLastVisibleColumnIdx()
            RightWholeVisibleColumnIdx = 0


            Dim iRowH As Integer = 0

            Dim zoom As Single = m_Grid.Zoom
            ' The start position is the zoomed clip left plus the zoomed width of the left frozen
            ' columns.
            Dim x As Integer = CInt(Area.ClipRect.Left * zoom + FrozenWidth(True))
            Dim cxClient As Integer = Area.ClipRect.Right - RightFrozenWidth(True)

            ' The loop stops before the right-frozen columns, because they occupy their own band.
            For iColumnIndex As Integer = nLeftColumnIndex To Count - m_RightFrozenCount - 1
                If GetVisible(iColumnIndex) Then
                    ' Hidden columns add nothing, and iRowH remembers the last visible column
                    ' passed.
                    x = CInt(x + GetColumnWidth(iColumnIndex) * zoom)
                    iRowH = iColumnIndex
                End If

                If x >= cxClient Then
                    iColIdx = iColumnIndex
                    If x = cxClient Then
                        RightWholeVisibleColumnIdx = iColIdx
                    Else
                        RightWholeVisibleColumnIdx = PreviousVisibleColumnIndex(iColIdx)
                    End If
                    Return iColIdx
                End If
            Next iColumnIndex
            ' When no visible column exists, iRowH is still 0 and becomes the whole-visible index.
            If iColIdx < 0 Then
                RightWholeVisibleColumnIdx = iRowH
            Else
                RightWholeVisibleColumnIdx = iColIdx
            End If
            Return iColIdx

        End Function
        ''' <summary>
        ''' Scans backward from the last non-right-frozen column and returns -1 when every such
        ''' column is hidden.
        ''' </summary>
        Private Function GetLastVisibleColumnIdx() As Integer
            For iColumnIndex As Integer = Count - m_RightFrozenCount - 1 To 0 Step -1
                If GetVisible(iColumnIndex) Then Return iColumnIndex
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Clamps the frozen count into 0..Count and the left index to at least the frozen count.
        ''' It then stores, as the maximum left index, the left column that lets the last column end
        ''' at the right edge.
        ''' </summary>
        Friend Sub CheckingValidation(ByVal Area As RectArea)

            If m_FrozenCount < 0 Then
                m_FrozenCount = 0
            End If
            If m_FrozenCount > Count Then
                m_FrozenCount = Count
            End If


            If m_LeftColumnIndex < MinLeftColumnIdx() Then
                m_LeftColumnIndex = MinLeftColumnIdx()
            End If

            ' Measuring back from the last column gives the furthest the view can scroll right.
            m_MaxLeftColumnIdx = CalcLeftColumnIndex(Count - 1, Area)

        End Sub
        ''' <summary>
        ''' Walks backward from the given right column, subtracting zoomed widths from the client
        ''' right until reaching the start of the scrolling area. An exact hit returns that column.
        ''' An overshoot returns the next column, because the one that crossed would be cut off.
        ''' Example: xStart 0, cxClient 200, columns 4, 3, 2 each 75 wide: x = 125, 50, -25, so the
        ''' result is 3. If everything fits, the frozen count is returned.
        ''' </summary>
        Friend Function CalcLeftColumnIndex(ByVal nRightColumnIndex As Integer, ByVal Area As RectArea) As Integer
            Dim iColumnIndex As Integer = Count - 1


            Dim zoom As Single = m_Grid.Zoom
            Dim cxClient As Integer = Area.ClipRect.Right - RightFrozenWidth(True)
            Dim x As Integer = cxClient

            Dim xStart As Integer = CInt(Area.ClipRect.Left * zoom + FrozenWidth(True))

            For iColumnIndex2 As Integer = nRightColumnIndex To m_FrozenCount Step -1
                ' Hidden columns have width 0 here, so they never end the walk.
                x = CInt(x - GetColumnWidth(iColumnIndex2) * zoom)
                If x = xStart Then
                    Return iColumnIndex2
                ElseIf x < xStart Then
                    Return iColumnIndex2 + 1
                End If
            Next
            Return MinLeftColumnIdx()
        End Function
        Friend Function GetDefaultWidth() As Integer
            Return m_DefaultColumnWidth
        End Function
        ''' <summary>
        ''' When the grid expands its last column, the right column reports LastExpandColumnWidth
        ''' instead of its own width. The same applies to the column before it when the
        ''' second-to-last expansion is on. All other columns report their stored width.
        ''' </summary>
        Public Function GetColumnDisplayWidth(ByVal nColumnIndex As Integer) As Integer
            If nColumnIndex = m_RightColumnIndex AndAlso m_Grid.ExpandLastColumnWidth Then

                Return LastExpandColumnWidth
            End If
            If m_Grid.ExpandLastSecondColumnWidth AndAlso nColumnIndex = GetPrevRightColumnIdx() Then
                Return LastExpandColumnWidth
            End If

            Return GetColumnWidth(nColumnIndex)
        End Function
        ''' <summary>
        ''' Hidden columns measure 0, which lets every layout loop sum widths without checking
        ''' visibility again. Unconfigured columns use the default width.
        ''' </summary>
        Public Function GetColumnWidth(ByVal nColumnIndex As Integer) As Integer
            If GetVisible(nColumnIndex) = False Then Return 0

            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then
                Return GetDefaultWidth()
            End If

            Return oColInfo.Width
        End Function
        ''' <summary>
        ''' Columns without a stored ColumnInfo count as visible.
        ''' </summary>
        Public Function GetVisible(ByVal nColumnIndex As Integer) As Boolean
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return True

            Return oColInfo.Visible
        End Function
        ''' <summary>
        ''' Unlike the Get* readers, the three trigger getters go through SetIn_Item. Calling them
        ''' therefore creates a ColumnInfo entry when none exists, so the returned trigger always
        ''' belongs to a stored column.
        ''' </summary>
        Public Function GetValidatedTrigger(ByVal nColumnIndex As Integer) As beldeLio.lbnCommon.Triggers.ColumnValidatedTrigger
            Dim oColInfo As ColumnInfo = SetIn_Item(nColumnIndex)

            Return oColInfo.ValidatedTrigger
        End Function
        Public Function GetValidatingTrigger(ByVal nColumnIndex As Integer) As beldeLio.lbnCommon.Triggers.ColumnValidatingTrigger
            Dim oColInfo As ColumnInfo = SetIn_Item(nColumnIndex)

            Return oColInfo.ValidatingTrigger
        End Function
        Public Function GetFindMoreTrigger(ByVal nColumnIndex As Integer) As beldeLio.lbnCommon.Triggers.FindMoreTrigger
            Dim oColInfo As ColumnInfo = SetIn_Item(nColumnIndex)

            Return oColInfo.FindMoreTrigger
        End Function

        ''' <summary>
        ''' The readers from here on share one pattern: they look up the stored ColumnInfo without
        ''' creating it, and return a fixed default when the column is unconfigured.
        ''' </summary>
        Public Function GetNumberScale(ByVal nColumnIndex As Integer) As Byte
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return 0

            Return oColInfo.NumberScale
        End Function

        Public Function GetButtonText(ByVal nColumnIndex As Integer) As String
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return CStr(True)

            Return oColInfo.ButtonText
        End Function
        Public Function GetButtonImage(ByVal nColumnIndex As Integer) As Object
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return Nothing

            Return oColInfo.ButtonImage
        End Function
        Public Function GetDefaultCellImage(ByVal nColumnIndex As Integer) As Object
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return Nothing

            Return oColInfo.DefaultCellImage
        End Function
        Public Function GetText(ByVal nColumnIndex As Integer) As String
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return ""

            Return oColInfo.Text
        End Function
        Public Function GetFooterText(ByVal nColumnIndex As Integer) As String
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return ""

            Return oColInfo.FooterText
        End Function
        ''' <summary>
        ''' An unconfigured column inherits the grid-wide ReadOnly setting rather than a fixed
        ''' value.
        ''' </summary>
        Public Function GetReadOnly(ByVal nColumnIndex As Integer) As Boolean
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return m_Grid.ReadOnly

            Return oColInfo.ReadOnly
        End Function

        Public Function GetValueIsImageIdx_Key(ByVal nColumnIndex As Integer) As Boolean
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return False

            Return oColInfo.ValueIsImageIdx_Key
        End Function
        Public Function GetIsPrimaryKey(ByVal nColumnIndex As Integer) As Boolean
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return False

            Return oColInfo.IsPrimaryKey
        End Function
        Public Function GetIsIdentifyColumn(ByVal nColumnIndex As Integer) As Boolean
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return False

            Return oColInfo.IsIdentifyColumn
        End Function
        Public Function GetIdentifyIncrement(ByVal nColumnIndex As Integer) As Integer
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return 0

            Return oColInfo.IdentifyIncrement
        End Function
        Public Function GetIdentifySeek(ByVal nColumnIndex As Integer) As Integer
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return 0

            Return oColInfo.IdentifySeek
        End Function
        ''' <summary>
        ''' Unconfigured columns accept null values.
        ''' </summary>
        Public Function GetAllowNull(ByVal nColumnIndex As Integer) As Boolean
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return True

            Return oColInfo.AllowNull
        End Function

        Public Function GetIsBinding(ByVal nColumnIndex As Integer) As Boolean
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return False

            Return oColInfo.IsBinding
        End Function
        Public Function GetTextFormat(ByVal nColumnIndex As Integer) As String
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return ""

            Return oColInfo.TextFormat
        End Function
        Public Function GetFieldName(ByVal nColumnIndex As Integer) As String
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return ""

            Return oColInfo.FieldName
        End Function
        Public Function GetColumnType(ByVal nColumnIndex As Integer) As beldeLio.Enums.NetGridColumnType
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return Enums.NetGridColumnType.Normal

            Return oColInfo.ColumnType
        End Function
        ''' <summary>
        ''' Unconfigured columns share the lazily created DefaultEditor.
        ''' </summary>
        Public Function GetEditor(ByVal nColumnIndex As Integer) As beldeLio.lbnCommon.Editors.EditControlBase
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return DefaultEditor

            Return oColInfo.Editor
        End Function

        Public Function GetHeaderImage(ByVal nColumnIndex As Integer) As Object
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return Nothing

            Return oColInfo.HeaderImage
        End Function

        ''' <summary>
        ''' The default DTString here matches the default GetType(String) in GetSysDataType.
        ''' </summary>
        Public Function GetDataType(ByVal nColumnIndex As Integer) As beldeLio.Enums.NetGridDataType
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)

            If oColInfo Is Nothing Then Return Enums.NetGridDataType.DTString
            Return oColInfo.DataType
        End Function

        Public Function GetSysDataType(ByVal nColumnIndex As Integer) As System.Type
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)
            If oColInfo Is Nothing Then Return GetType(String)

            Return oColInfo.SysDataType
        End Function

        Public Function GetMaxLength(ByVal nColumnIndex As Integer) As Integer
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)

            If oColInfo Is Nothing Then Return 0
            Return oColInfo.MaxLength
        End Function
        Public Function GetLimitedText(ByVal nColumnIndex As Integer) As String
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)

            If oColInfo Is Nothing Then Return ""
            Return oColInfo.LimitedText
        End Function

        Public Function GetCharState(ByVal nColumnIndex As Integer) As beldeLio.Enums.NetGridCharState
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)

            If oColInfo Is Nothing Then Return Enums.NetGridCharState.Normal
            Return oColInfo.CharState
        End Function

        Public Function GetMinValue(ByVal nColumnIndex As Integer) As Object
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)

            If oColInfo Is Nothing Then Return Nothing
            Return oColInfo.MinValue
        End Function

        Public Function GetMaxValue(ByVal nColumnIndex As Integer) As Object
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)

            If oColInfo Is Nothing Then Return Nothing
            Return oColInfo.MaxValue
        End Function

        Public Function GetMustValue(ByVal nColumnIndex As Integer) As Object
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)

            If oColInfo Is Nothing Then Return Nothing
            Return oColInfo.MustValue
        End Function

        Public Function GetValueIsImageCount(ByVal nColumnIndex As Integer) As Boolean
            Dim oColInfo As ColumnInfo = GetOut_Item(nColumnIndex)

            If oColInfo Is Nothing Then Return False
            Return oColInfo.ValueIsImageCount
        End Function

        Public ReadOnly Property Grid() As NetGrid

            Get
                Return m_Grid

            End Get
        End Property

        ''' <summary>
        ''' Does nothing for invalid positions or for a move onto itself. Only the position map
        ''' changes. The after-move event fires once a repaint has been requested.
        ''' </summary>
        Public Sub MoveTo(ByVal MoveColumnIndex As Integer, ByVal DestColumnIndex As Integer) Implements IColumns.MoveTo
            If ColumnIsValid(MoveColumnIndex) = False OrElse ColumnIsValid(DestColumnIndex) = False OrElse MoveColumnIndex = DestColumnIndex Then Return

            m_ColumnIndexColl.MoveTo(MoveColumnIndex, DestColumnIndex)
            RefreshMe()

            Dim autoArgs As New MoveColumnArgs(MoveColumnIndex, DestColumnIndex)
            Grid.OnAfterMoveColumn(autoArgs)

        End Sub

        ''' <summary>
        ''' Both arguments are resolved through F_GetIndex, and the swap is done in the position map
        ''' only. Unlike MoveTo, no event is raised.
        ''' </summary>
        Public Sub Swap(ByVal vColumnA As Object, ByVal vColumnB As Object) Implements IColumns.Swap
            Dim iColumnA As Integer = F_GetIndex(vColumnA)

            Dim iColumnB As Integer = F_GetIndex(vColumnB)

            If ColumnIsValid(iColumnA) = False OrElse ColumnIsValid(iColumnB) = False Then Return
            If iColumnA = iColumnB Then Return

            m_ColumnIndexColl.Swap(iColumnA, iColumnB)
            RefreshMe()
        End Sub
        Public ReadOnly Property Right() As Integer
            Get
                If Count <= 0 Then Return 0

            End Get

        End Property
        Public ReadOnly Property Left() As Integer
            Get
                If Count <= 0 Then Return 0

            End Get

        End Property
        ''' <summary>
        ''' The map's last used index can exceed the column count, so it is clamped to Count - 1.
        ''' </summary>
        Public Function LastUsedColumnIndex() As Integer Implements IColumns.LastUsedColumnIndex
            Dim r As Integer = m_ColumnIndexColl.LastUsedIndex
            If r > Count - 1 Then r = Count - 1

            Return r
        End Function
        ''' <summary>
        ''' Adds a column under the given name and then binds it to the data source column. It
        ''' returns Nothing when the add was cancelled in OnBeforeColumnAdd.
        ''' </summary>
        Friend Function AddBindedColumn(ByVal DataSourceColumnIndex As Integer, ByVal ColumnName As String) As ExportedColumn

            Dim oCol As ExportedColumn = Add(ColumnName)
            If oCol Is Nothing Then Return Nothing
            oCol.BindColumn(DataSourceColumnIndex)

            Return oCol

        End Function
        ''' <summary>
        ''' Every Add overload ends in the three-argument form, which appends at the end.
        ''' </summary>
        Public Overloads Function Add() As ExportedColumn Implements IColumns.Add
            Return Add("")

        End Function
        Public Overloads Function Add(ByVal ColumnName As String) As ExportedColumn Implements IColumns.Add

            ' Passes an empty text and a width of 0 to the full overload.
            Return Add(ColumnName, "", 0)
        End Function

        Public Overloads Function Add(ByVal ColumnName As String, ByVal Text As String, ByVal Width As Integer) As ExportedColumn Implements IColumns.Add
            ' An insert position of -1 tells F_Insert to append after the last column.
            Dim InOut_ColumnIdx As Integer = -1
            Dim oColumn As ExportedColumn = F_Insert(ColumnName, InOut_ColumnIdx)
            If oColumn Is Nothing Then Return Nothing
            oColumn.Text = Text
            oColumn.Width = Width
            Return oColumn
        End Function

        ''' <summary>
        ''' Non-empty duplicate names throw, while empty names may repeat. The target position is
        ''' checked by a cancellable before-add event. The map then allocates a column ID, a
        ''' ColumnInfo is stored under it, and later columns are shifted. The after-add event fires
        ''' and a repaint follows. The returned ExportedColumn wraps the grid and position.
        ''' </summary>
        Private Function F_Insert(ByVal ColumnName As String, Optional ByVal nInsertAt As Integer = -1) As ExportedColumn

            If Len(ColumnName) > 0 AndAlso ContainsName(ColumnName) Then Throw New NetGridException("Column:" & ColumnName & " already exist")

            ' For example, with 5 columns and nInsertAt -1, the new column goes to position 5.
            Dim nColumnIndex As Integer = CInt(IIf(nInsertAt > -1, nInsertAt, Count))
            Dim arg As New ColumnBeforeArgs(nColumnIndex)
            m_Grid.OnBeforeColumnAdd(arg)
            If arg.Cancel Then Return Nothing

            Dim nColumnID As Integer = m_ColumnIndexColl.Insert(nInsertAt)
            Dim o As New ColumnInfo(m_Grid, nColumnID, ColumnName, ColumnName)

            InnerAdd(nColumnID, ColumnName, o, nColumnIndex, nInsertAt)
            ' An append (nInsertAt -1) shifts neither the current column nor the merged ranges.
            CallAfterInsertColumn(nInsertAt)
            Dim autoArgs As New ColumnAfterArgs(nColumnIndex)
            m_Grid.OnAfterColumnAdd(autoArgs)

            RefreshMe()
            Return New ExportedColumn(m_Grid, nColumnIndex)
        End Function
        ''' <summary>
        ''' The count lives in the position map, not in the base collection. Setting it resizes the
        ''' map directly, with no column events, and negative values become 0.
        ''' </summary>
        Public Shadows Property Count() As Integer Implements IColumns.Count
            Get
                Return m_ColumnIndexColl.Count
            End Get
            Set(ByVal Value As Integer)
                If Value < 0 Then Value = 0
                If Value <> m_ColumnIndexColl.Count Then
                    m_ColumnIndexColl.Count = Value
                    RefreshMe()

                End If


            End Set
        End Property
        ''' <summary>
        ''' Returns -1 when there are no columns.
        ''' </summary>
        Public Function UBound() As Integer Implements IColumns.UBound
            Return Count - 1
        End Function
        Public Function LBound() As Integer Implements IColumns.LBound
            Return 0
        End Function

        ''' <summary>
        ''' Values outside 0..10 are ignored silently rather than clamped.
        ''' </summary>
        Public Property FrozenCount() As Integer Implements IColumns.FrozenCount
            Get
                Return m_FrozenCount
            End Get
            Set(ByVal Value As Integer)
                If Value < 0 OrElse Value > 10 Then Return
                If m_FrozenCount <> Value Then
                    m_FrozenCount = Value
                    RefreshMe()
                End If
            End Set
        End Property
        ''' <summary>
        ''' Values outside 0..Count are ignored. Setting the value it already has does not repaint.
        ''' </summary>
        Public Property RightFrozenCount() As Integer Implements IColumns.RightFrozenCount
            Get
                Return m_RightFrozenCount
            End Get
            Set(ByVal Value As Integer)
                If Value < 0 OrElse Value > Count Then Return
                If m_RightFrozenCount <> Value Then
                    m_RightFrozenCount = Value
                    RefreshMe()
                End If
            End Set
        End Property
        ''' <summary>
        ''' First index of the right-frozen band. For example, 10 columns with 2 right-frozen gives
        ''' 8. When the band covers every column, the result is 0.
        ''' </summary>
        Friend Function RightFrozenStartIndex() As Integer
            If Count > m_RightFrozenCount Then Return Count - m_RightFrozenCount


            Return 0
        End Function

        ''' <summary>
        ''' Builds a new wrapper on each call, holding the grid and the resolved position. The
        ''' position is not validated here.
        ''' </summary>
        Public Overloads ReadOnly Property Item(ByVal vColumnIndex As Object) As ExportedColumn Implements IColumns.Item
            Get
                Dim nColumnIndex As Integer = F_GetIndex(vColumnIndex)
                Dim o As New ExportedColumn(m_Grid, nColumnIndex)
                Return o

            End Get

        End Property

        ''' <summary>
        ''' Delegates straight to the map, with no validation and no events, then repaints.
        ''' </summary>
        Public Sub ExchangeTwoColumns(ByVal ColumnA As Integer, ByVal ColumnB As Integer) Implements IColumns.ExchangeTwoColumns

            m_ColumnIndexColl.ExchangeTwoColumns(ColumnA, ColumnB)
            RefreshMe()
        End Sub

        ''' <summary>
        ''' Read path: resolves the position to an ID and returns the stored entry. It returns
        ''' Nothing for IDs of 0 or less, or when no entry exists, which callers treat as "use
        ''' defaults". It never creates an entry.
        ''' </summary>
        Friend Function GetOut_Item(ByVal vColumnIndex As Object) As ColumnInfo

            Dim iColumnIndex As Integer = F_GetIndex(vColumnIndex)
            Dim iColumnID As Integer = m_ColumnIndexColl.Item(iColumnIndex)
            If iColumnID > 0 AndAlso ContainsKey(iColumnID) Then
                Return MyBase.Item(iColumnID)

            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Write path: returns the stored entry or creates and registers an empty one under the
        ''' column's ID, so setters always have an object to store into.
        ''' </summary>
        Public Function SetIn_Item(ByVal vColumnIndex As Integer) As ColumnInfo
            Dim iColumnID As Integer = m_ColumnIndexColl.GetColumnID(vColumnIndex)
            If ContainsKey(iColumnID) Then
                Return MyBase.Item(iColumnID)
            End If

            Dim oCol As New ColumnInfo(m_Grid, iColumnID, "", "")
            InnerAdd(iColumnID, oCol.Name, oCol, vColumnIndex, -1)
            Return oCol
        End Function
        ''' <summary>
        ''' Looks up an entry by column ID rather than by display position. IDs of 0 or less give
        ''' Nothing.
        ''' </summary>
        Friend Shadows ReadOnly Property F_InnerItem(ByVal nColumnID As Integer) As ColumnInfo
            Get
                If nColumnID > 0 AndAlso ContainsKey(nColumnID) Then
                    Return MyBase.Item(nColumnID)

                End If

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Finds the current position of the entry's ID and removes that position. Permission
        ''' checks and events are the same as for a position.
        ''' </summary>
        Public Shadows Function Remove(ByVal oColumn As ColumnInfo) As Boolean Implements IColumns.Remove

            Dim iColumnIndex As Integer = m_ColumnIndexColl.IndexOf(oColumn.ID)

            Return Remove(iColumnIndex)

        End Function
        ''' <summary>
        ''' Requires AllowUserToDeleteColumns. The steps are: cancellable before-remove, drop any
        ''' stored ColumnInfo, remove the position from the map, shift the current column and merged
        ''' ranges, raise after-remove, pull the left index back, repaint. It returns True only when
        ''' a column was removed.
        ''' </summary>
        Public Shadows Function Remove(ByVal vColumnIndex As Object) As Boolean Implements IColumns.Remove
            If m_Grid.AllowUserToDeleteColumns = False Then Return False

            Dim iColumnIndex As Integer = F_GetIndex(vColumnIndex)
            If ColumnIsValid(iColumnIndex) Then
                Dim arg As New ColumnBeforeArgs(iColumnIndex)
                m_Grid.OnBeforeColumnRemove(arg)
                If arg.Cancel Then Return False

                Dim iColumnID As Integer = m_ColumnIndexColl(iColumnIndex)

                ' Unconfigured columns have no entry to drop, but their position is still removed
                ' from the map below.
                If iColumnID > 0 AndAlso ContainsKey(iColumnID) Then
                    Dim oColInfo As ColumnInfo = MyBase.Item(iColumnID)
                    InnerRemove(oColInfo.ID, oColInfo.Name, iColumnIndex)

                End If

                m_ColumnIndexColl.Remove(iColumnIndex)

                CallAfterRemoveColumn(iColumnIndex)
                Dim autoArgs As New ColumnAfterArgs(iColumnIndex)
                m_Grid.OnAfterColumRemove(autoArgs)

                ' For example, removing column 5 while the left index is 5 sets it to 4. The
                ' LeftColumnIndex setter then clamps that to the frozen count and repaints.
                If LeftColumnIndex > iColumnIndex - 1 Then LeftColumnIndex = iColumnIndex - 1
                RefreshMe()
                Return True

            End If


            Return False
        End Function

        ''' <summary>
        ''' A current column to the right of the removed one moves down by one. If the current
        ''' column was the removed one, the index stays the same and now names the following column.
        ''' </summary>
        Private Sub CallAfterRemoveColumn(ByVal nColumnIndex As Integer)
            If nColumnIndex > -1 Then
                If m_CurrentColumnIndex > nColumnIndex Then m_CurrentColumnIndex -= 1

                m_Grid.MergedRanges.AfterRemoveColumn(nColumnIndex)

            End If
        End Sub
        ''' <summary>
        ''' An insert at or before the current column moves it right. For example, current 3 with an
        ''' insert at 3 becomes 4.
        ''' </summary>
        Private Sub CallAfterInsertColumn(ByVal nInsertAt As Integer)
            If nInsertAt > -1 Then
                If m_CurrentColumnIndex >= nInsertAt Then m_CurrentColumnIndex += 1
                m_Grid.MergedRanges.AfterInsertColumn(nInsertAt)
            End If
        End Sub
        ''' <summary>
        ''' Changing this resizes every unconfigured column at once, so the grid is repainted.
        ''' </summary>
        Public Property DefaultColumnWidth() As Integer Implements IColumns.DefaultColumnWidth
            Get
                Return m_DefaultColumnWidth
            End Get
            Set(ByVal Value As Integer)
                If Value = m_DefaultColumnWidth Then
                    Return
                End If
                m_DefaultColumnWidth = Value
                RefreshMe()
            End Set
        End Property
        Public Function IndexOf(ByVal vColumn As Object) As Integer Implements IColumns.IndexOf
            Return F_GetIndex(vColumn)
        End Function


        ''' <summary>
        ''' Built on first use from the grid's default cell style, then given centred alignment and
        ''' a sky-blue interior. The same instance is returned afterwards.
        ''' </summary>
        Public ReadOnly Property DefaultStyle() As beldeLio.elriRel.Style
            Get
                If m_DefaultStyle Is Nothing Then
                    m_DefaultStyle = New beldeLio.elriRel.Style(m_Grid.DefaultCellStyle)
                    With m_DefaultStyle
                        .Alignment.Horizontal = Enums.HorizontalAlignment.Center
                        .Alignment.Vertical = Enums.VerticalAlignment.Center
                        .Interior.Color = Color.SkyBlue
                    End With

                End If

                Return m_DefaultStyle
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing for unconfigured columns, so callers must check before use.
        ''' </summary>
        Friend ReadOnly Property InnerProperties(ByVal nColumnIndex As Integer) As GridPropertyCollection
            Get
                Dim iColumnID As Integer = F_ColumnID(nColumnIndex)
                If iColumnID > 0 AndAlso ContainsKey(iColumnID) Then
                    Return MyBase.Item(iColumnID).InnerProperties

                End If

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Clearing the columns also clears the grid's cell info, merged ranges, editing control
        ''' and header info, because those depend on column positions. Layout state and counters are
        ''' reset, but the frozen counts and the default width are kept.
        ''' </summary>
        Public Overloads Sub Clear() Implements IColumns.Clear

            MyBase.Clear()

            m_IdentifyColumnsCount = 0
            m_PrimaryColumnsCount = 0
            m_MustValueCount = 0

            m_ColumnIndexColl.Clear()

            m_Grid.CellsInfo.Clear()
            m_Grid.MergedRanges.Clear()
            m_Grid.F_ClearEditingControl()
            m_Grid.ColumnHeadersInfo.Clear()

            m_LeftColumnIndex = 0
            m_RightColumnIndex = 0
            m_PrevRightColumnIdx = -1
            m_RightWholeVisibleColumnIdx = 0
            m_Calulated = False
            m_MaxLeftColumnIdx = 0
            m_CurrentColumnIndex = -1

            m_Grid.RefreshMe()

        End Sub
        ''' <summary>
        ''' Public entry to F_InsertF_Insert; a position of -1 appends.
        ''' </summary>
        Public Function Insert(ByVal ColumnName As String, Optional ByVal nInsertAt As Integer = -1) As ExportedColumn Implements IColumns.Insert
            Return F_Insert(ColumnName, nInsertAt)
        End Function
        ''' <summary>
        ''' Iterates the stored ColumnInfo entries only, so unconfigured columns are skipped.
        ''' </summary>
        Public Sub ClearProperties() Implements IColumns.ClearProperties
            Dim i As Integer
            Dim oProp As GridPropertyCollection
            For i = 0 To InnerCount - 1
                oProp = m_ObjectList.Values(i).InnerProperties
                If oProp Is Nothing = False Then oProp.Clear()
            Next
        End Sub
        ''' <summary>
        ''' Each argument can be a string or a number. A string containing "-" that splits into
        ''' exactly two non-empty parts becomes a from-to range. A string with commas adds each
        ''' trimmed non-empty part. Any other string adds itself trimmed. Numbers are added as-is,
        ''' and other types are ignored. Example: Range("A-C", "E,F", 7) yields A..C, E, F and 7. A
        ''' Nothing array gives an empty set.
        ''' </summary>
        Public ReadOnly Property Range(ByVal ParamArray vFieldArray() As Object) As ExportedColumns Implements IColumns.Range
            Get
                Dim o As New ExportedColumns(Grid, -1, -1)
                If vFieldArray Is Nothing Then Return o

                Dim strBegin, strEnd As String

                Dim v As String = ""
                Dim tArr() As String
                Dim vItem As Object

                Dim iField As Integer
                For iField = 0 To vFieldArray.GetUpperBound(0)
                    vItem = vFieldArray(iField)
                    If TypeOf vItem Is String Then
                        v = CStr(vItem)
                        ' The dash is checked first. "A-B,C" therefore becomes a range from "A" to
                        ' "B,C", and a string with two dashes adds nothing.
                        If InStr(v, "-", CompareMethod.Text) > 0 Then
                            tArr = Split(v, "-")
                            If tArr.GetUpperBound(0) = 1 Then
                                strBegin = Trim(tArr(0))

                                strEnd = Trim(tArr(1))
                                If Len(strBegin) > 0 AndAlso Len(strEnd) > 0 Then
                                    o.AddRange(strBegin, strEnd)

                                End If
                            End If
                        Else
                            ' InStr returns the match position, and any non-zero position counts
                            ' as True.
                            If InStr(v, ",", CompareMethod.Text) Then

                                tArr = Split(v, ",")

                                Dim ii As Integer
                                For ii = 0 To tArr.GetUpperBound(0)
                                    tArr(ii) = Trim(tArr(ii))
                                    If Len(tArr(ii)) > 0 Then o.Add(tArr(ii))
                                Next
                            Else
                                v = Trim(v)
                                If Len(v) > 0 Then o.Add(v)
                            End If
                        End If
                    ElseIf IsNumeric(vItem) Then
                        o.Add(vItem)
                    End If
                Next

                Return o
            End Get
        End Property

        ''' <summary>
        ''' Spans 0..Count - 1, which is 0..-1 when there are no columns.
        ''' </summary>
        Public ReadOnly Property All() As ExportedColumns Implements IColumns.All
            Get
                Return New ExportedColumns(m_Grid, LBound(), UBound())
            End Get
        End Property
#End Region

#Region " Friend Functions "
        ''' <summary>
        ''' Clamps into 0..UBound. With no columns UBound is -1, so the index first becomes 0 and
        ''' then -1.
        ''' </summary>
        Friend Sub F_AdjustColumnIndex(ByRef rtColumnIndex As Integer)
            If rtColumnIndex < 0 Then rtColumnIndex = 0
            If rtColumnIndex > UBound() Then rtColumnIndex = UBound()
        End Sub
        ''' <summary>
        ''' There are three cases, in zoomed pixels. A column scrolled off to the left, between the
        ''' frozen area and the left index, gets a negative offset found by subtracting widths back
        ''' from the scrolling start. A column right of the right index is measured from the
        ''' right-frozen band if it is in it, otherwise from the whole-visible column. Anything else
        ''' goes to InnerCalcColumnLeftZoomed. Example: zoom 1, clip left 0, frozen width 50, left
        ''' index 5, column 3, widths 75: 50 - 75 - 75 = -100.
        ''' </summary>
        Friend Function CalcColumnLeftZoomed(ByVal nColumnIndex As Integer, ByVal Area As RectArea) As Integer
            Dim zoom As Single = m_Grid.Zoom
            Dim Left As Integer = CInt(Area.ClipRect.Left * zoom)
            Dim cxClient As Integer = CInt(Area.ClipRect.Right * zoom - RightFrozenWidth(True))

            If nColumnIndex >= m_FrozenCount AndAlso nColumnIndex < LeftColumnIndex Then
                Left += FrozenWidth(True)
                For 列 As Integer = LeftColumnIndex - 1 To nColumnIndex Step -1
                    Left = CInt(Left - GetColumnWidth(列) * zoom)
                Next
            ElseIf nColumnIndex > RightColumnIndex Then
                If m_RightFrozenCount > 0 AndAlso nColumnIndex >= RightFrozenStartIndex() Then
                    Left = cxClient
                    For 列 As Integer = RightFrozenStartIndex To nColumnIndex - 1
                        Left = CInt(Left + GetColumnWidth(列) * zoom)
                    Next
                Else
                    ' Extends from the last whole-visible column so that columns beyond the right
                    ' edge get increasing positions.
                    Dim iRowH As Integer = RightWholeVisibleColumnIdx
                    Left = InnerCalcColumnLeftZoomed(iRowH, Area)
                    For 列 As Integer = iRowH To nColumnIndex - 1
                        Left = CInt(Left + GetColumnWidth(列) * zoom)
                    Next
                End If
            Else
                Left = InnerCalcColumnLeftZoomed(nColumnIndex, Area)
            End If

            Return Left
        End Function
        ''' <summary>
        ''' Same case split as CalcColumnLeftZoomed, in unzoomed pixels.
        ''' </summary>
        Friend Function CalcColumnLeft(ByVal nColumnIndex As Integer, ByVal Area As RectArea) As Integer
            Dim Left As Integer = Area.ClipRect.Left
            Dim cxClient As Integer = Area.ClipRect.Right - RightFrozenWidth(False)

            If nColumnIndex >= m_FrozenCount AndAlso nColumnIndex < LeftColumnIndex Then
                Left += FrozenWidth(False)
                For 列 As Integer = LeftColumnIndex - 1 To nColumnIndex Step -1
                    Left -= GetColumnWidth(列)
                Next
            ElseIf nColumnIndex > RightColumnIndex Then
                If m_RightFrozenCount > 0 AndAlso nColumnIndex >= RightFrozenStartIndex() Then
                    Left = cxClient
                    For 列 As Integer = RightFrozenStartIndex To nColumnIndex - 1
                        Left += GetColumnWidth(列)
                    Next
                Else
                    Dim iRowH As Integer = RightWholeVisibleColumnIdx
                    Left = InnerCalcColumnLeft(iRowH, Area)
                    For 列 As Integer = iRowH To nColumnIndex - 1
                        Left += GetColumnWidth(列)
                    Next
                End If
            Else
                Left = InnerCalcColumnLeft(nColumnIndex, Area)
            End If

            Return Left
        End Function
        ''' <summary>
        ''' A frozen column is summed from the clip left. A right-frozen column is summed from the
        ''' band's start. A scrolling column is summed from the left index after the frozen width,
        ''' and summing stops once past the client right, since exact positions there are not
        ''' needed.
        ''' </summary>
        Private Function InnerCalcColumnLeftZoomed(ByVal nColIndex As Integer, ByVal Area As RectArea) As Integer
            Dim zoom As Single = m_Grid.Zoom
            Dim Left As Integer = CInt(Area.ClipRect.Left * zoom)


            Dim cxClient As Integer = CInt(Area.ClipRect.Right * zoom - RightFrozenWidth(True))

            Dim iColIDX As Integer = 0
            If nColIndex < m_FrozenCount Then
                For iColIDX = 0 To nColIndex - 1
                    Left = CInt(Left + GetColumnWidth(iColIDX) * zoom)
                Next
            ElseIf m_RightFrozenCount > 0 AndAlso nColIndex >= RightFrozenStartIndex() Then
                Left = cxClient
                For iColIDX = RightFrozenStartIndex To nColIndex - 1
                    Left = CInt(Left + GetColumnWidth(iColIDX) * zoom)
                Next
            Else
                Left += FrozenWidth(True)
                For iColIDX = LeftColumnIndex To nColIndex - 1
                    Left = CInt(Left + GetColumnWidth(iColIDX) * zoom)
                    If Left > cxClient Then Exit For
                Next
            End If

            Return Left
        End Function
        ''' <summary>
        ''' Unzoomed counterpart of InnerCalcColumnLeftZoomed. The scrolling case sums display
        ''' widths, so an expanded last column is included.
        ''' </summary>
        Private Function InnerCalcColumnLeft(ByVal nColIndex As Integer, ByVal Area As RectArea) As Integer
            Dim Left As Integer = Area.ClipRect.Left


            Dim cxClient As Integer = CInt(Area.ClipRect.Right / m_Grid.Zoom - RightFrozenWidth(False))

            Dim iColIDX As Integer = 0
            If nColIndex < m_FrozenCount Then
                For iColIDX = 0 To nColIndex - 1
                    Left += GetColumnWidth(iColIDX)
                Next
            ElseIf m_RightFrozenCount > 0 AndAlso nColIndex >= RightFrozenStartIndex() Then
                Left = cxClient
                For iColIDX = RightFrozenStartIndex To nColIndex - 1
                    Left += GetColumnWidth(iColIDX)
                Next
            Else
                Left += FrozenWidth(False)
                For iColIDX = LeftColumnIndex To nColIndex - 1
                    Left += GetColumnDisplayWidth(iColIDX)
                    If Left > cxClient Then Exit For
                Next
            End If

            Return Left
        End Function

        ''' <summary>
        ''' Sums the display widths of the left frozen columns. In zoomed mode the value is rounded
        ''' at each step. Example: zoom 1.5 with widths 75/75: CInt(112.5) = 112, then CInt(112 +
        ''' 112.5) = 224, because CInt rounds halves to even.
        ''' </summary>
        Friend Function FrozenWidth(Optional ByVal bZoom As Boolean = False) As Integer
            Dim Width As Integer = 0
            If bZoom Then
                Dim zoom As Single = m_Grid.Zoom

                For Col As Integer = 0 To m_FrozenCount - 1
                    Width = CInt(Width + GetColumnDisplayWidth(Col) * zoom)
                Next
            Else
                For Col As Integer = 0 To m_FrozenCount - 1
                    Width += GetColumnDisplayWidth(Col)
                Next
            End If

            Return Width
        End Function
        ''' <summary>
        ''' Sums the last m_RightFrozenCount columns and returns 0 when there are none. The start
        ''' index is clamped at 0 in case the band is larger than the column list.
        ''' </summary>
        Friend Function RightFrozenWidth(Optional ByVal bZoom As Boolean = False) As Integer
            If m_RightFrozenCount < 1 Then Return 0

            Dim Width As Integer = 0
            Dim nRight As Integer = Me.UBound
            Dim nLeft As Integer = nRight - m_RightFrozenCount + 1
            If nLeft < 0 Then nLeft = 0
            If bZoom Then
                Dim zoom As Single = m_Grid.Zoom
                For Col As Integer = nLeft To nRight
                    Width = CInt(Width + GetColumnDisplayWidth(Col) * zoom)
                Next
            Else

                For Col As Integer = nLeft To nRight
                    Width += GetColumnDisplayWidth(Col)
                Next
            End If

            Return Width
        End Function
        ''' <summary>
        ''' Hit test. It returns -1 when there are no columns or X is left of the area, and -2 when
        ''' X is right of it. Otherwise it checks the frozen columns, then left..right, then the
        ''' right-frozen band. Example: zoom 1, clip left 0, no frozen columns, left 0, widths 75: X
        ''' = 80 lands in column 1, since 75 ≤ 80 &lt; 150.
        ''' </summary>
        Friend Function CalcColumnIndex(ByVal X As Integer, ByVal Area As RectArea) As Integer
            If Count < 1 Then Return -1


            Dim zoom As Single = m_Grid.Zoom

            If X < Area.ClipRect.Left * zoom Then Return -1


            If X > Area.ClipRect.Right Then Return -2


            Dim iColWidth As Integer
            Dim Left As Integer = CInt(Area.ClipRect.Left * zoom)

            For Col As Integer = 0 To m_FrozenCount - 1
                iColWidth = CInt(GetColumnDisplayWidth(Col) * zoom)
                If (X >= Left) AndAlso (X < Left + iColWidth) Then Return Col

                Left += iColWidth
            Next
            For col As Integer = m_LeftColumnIndex To m_RightColumnIndex

                ' Guards against a right index of -1, which would otherwise make the loop start at
                ' -1 when the left index is negative.
                If col > -1 Then
                    iColWidth = CInt(GetColumnDisplayWidth(col) * zoom)
                    If (X >= Left) AndAlso (X < Left + iColWidth) Then Return col

                    Left += iColWidth
                End If

            Next

            If m_RightFrozenCount > 0 Then
                ' The right-frozen band is anchored to the zoomed right edge rather than
                ' continuing from the scrolling columns.
                Left = CInt(Area.ClipRect.Right * zoom - RightFrozenWidth(True))


                For col As Integer = RightFrozenStartIndex() To Me.UBound
                    If col > -1 Then
                        iColWidth = CInt(GetColumnDisplayWidth(col) * zoom)
                        If (X >= Left) AndAlso (X < Left + iColWidth) Then Return col

                        Left += iColWidth
                    End If

                Next
            End If

            ' Past the last tested edge is reported as -2, the same as beyond the area. A gap
            ' before it is -1.
            If X >= Left Then Return -2

            Return -1

        End Function

        ''' <summary>
        ''' Off-screen columns get an estimated position one pixel outside the area, assuming the
        ''' default width for each column. Example: left index 5, column 2, clip left 0, default 75
        ''' gives 0 - 1 - 3 * 75 = -226. With right index 8, column 10 and clip right 600, the
        ''' result is 600 + 1 + 75 = 676.
        ''' </summary>
        Friend Function ColumnToX(ByVal nColumnIndex As Integer, ByVal Area As RectArea) As Integer
            If nColumnIndex < m_LeftColumnIndex Then
                Return Area.ClipRect.Left - 1 - (m_LeftColumnIndex - nColumnIndex) * GetDefaultWidth()
            End If

            If nColumnIndex > m_RightColumnIndex Then
                Return Area.ClipRect.Right + 1 + (nColumnIndex - m_RightColumnIndex - 1) * GetDefaultWidth()
            Else
                Return CalcColumnLeft(nColumnIndex, Area)
            End If


        End Function

        Friend Function XToColumnIndex(ByVal X As Integer, ByVal Area As RectArea) As Integer
            Return CalcColumnIndex(X, Area)
        End Function

        ''' <summary>
        ''' Finds the column whose right border is under X. The grab zone runs from 3 pixels left of
        ''' the border to 1 pixel right of it, so an edge at 75 accepts X from 72 to 76. Only frozen
        ''' and scrolling columns are tested. It returns -1 when no border is hit.
        ''' </summary>
        Friend Function XToResizeColumnIndex(ByVal X As Integer, ByVal Area As RectArea) As Integer
            Dim Col As Integer
            Dim iColWidth As Integer
            Dim Left As Integer

            Dim zoom As Single = m_Grid.Zoom
            Left = CInt(Area.ClipRect.Left * zoom)
            For Col = 0 To m_FrozenCount - 1
                iColWidth = CInt(GetColumnDisplayWidth(Col) * zoom)
                Left += iColWidth
                If (X >= Left - 3) And (X <= Left + 1) Then
                    Return Col
                End If
            Next
            For Col = LeftColumnIndex To RightColumnIndex
                If Col > -1 Then
                    iColWidth = CInt(GetColumnDisplayWidth(Col) * zoom)
                    Left += iColWidth

                    If (X >= Left - 3) And (X <= Left + 1) Then
                        Return Col
                    End If
                End If
            Next
            Return -1
        End Function
        ''' <summary>
        ''' Fixed lower and upper widths offered to callers. Nothing in this class applies them
        ''' itself.
        ''' </summary>
        Public Function MinColumnWidth() As Integer
            Return 10
        End Function
        Public Function MaxColumnWidth() As Integer
            Return 500
        End Function

        ''' <summary>
        ''' Skips hidden columns and PopupMenu columns, and returns -1 when none is found before the
        ''' given one.
        ''' </summary>
        Public Function PreviousVisibleColumnIndex(ByVal ColumnIndex As Integer) As Integer
            For i As Integer = ColumnIndex - 1 To 0 Step -1

                If GetVisible(i) AndAlso GetColumnType(i) <> Enums.NetGridColumnType.PopupMenu Then Return i

            Next
            Return -1
        End Function
        ''' <summary>
        ''' Forward counterpart of PreviousVisibleColumnIndex, with the same skips and -1 result.
        ''' </summary>
        Public Function NextVisibleColumnIndex(ByVal ColumnIndex As Integer) As Integer
            For i As Integer = ColumnIndex + 1 To Count - 1

                If GetVisible(i) AndAlso GetColumnType(i) <> Enums.NetGridColumnType.PopupMenu Then Return i

            Next
            Return -1
        End Function

        ''' <summary>
        ''' Returns the next visible column after the given left column, or the given value if there
        ''' is none. PopupMenu columns are not skipped here. The result is capped at the grid's
        ''' horizontal scroll maximum.
        ''' </summary>
        Public Function NextLeftColumnIndex(ByVal nLeftColumnIndex As Integer) As Integer
            Dim iIdx As Integer = nLeftColumnIndex

            For iCol As Integer = nLeftColumnIndex + 1 To Count - 1
                If GetVisible(iCol) Then
                    iIdx = iCol
                    Exit For
                End If
            Next
            If iIdx > m_Grid.GetHSMaxValue() Then
                iIdx = m_Grid.GetHSMaxValue()
            End If

            Return iIdx

        End Function

        ''' <summary>
        ''' With a row, editability comes from the grid's per-cell read-only check. Without one, it
        ''' comes from the column's read-only setting. It returns -1 when no later visible editable
        ''' column exists.
        ''' </summary>
        Public Function NextEditableColumnIndex(ByVal ColumnIndex As Integer, Optional ByVal RowIndex As Integer = -1) As Integer
            If RowIndex >= 0 Then
                For i As Integer = ColumnIndex + 1 To Count - 1

                    If GetVisible(i) Then
                        If m_Grid.F_ReadOnly(RowIndex, i) = False Then
                            Return i
                        End If
                    End If
                Next
            Else
                For i As Integer = ColumnIndex + 1 To Count - 1

                    If GetVisible(i) AndAlso GetReadOnly(i) = False Then
                        Return i
                    End If
                Next
            End If
            Return -1
        End Function
        Public Function ColumnIsValid(ByVal ColumnIndex As Integer) As Boolean
            Return ColumnIndex >= 0 AndAlso ColumnIndex < Count
        End Function
        Public Sub RefreshMe()
            If m_Grid Is Nothing = False Then
                m_Grid.RefreshMe()
            End If
        End Sub
        ''' <summary>
        ''' Joins the header captions of visible primary-key columns with the separator, for example
        ''' "Code+Name". It returns an empty string when there are none. The captions come from
        ''' ColumnHeaders, not from the column Text.
        ''' </summary>
        Public Function PrimaryColsCaptionList(Optional ByVal SepChars As String = "+") As String
            Dim strCaptionList As String = ""

            Dim coHeader As ColumnHeaders = m_Grid.ColumnHeaders
            Dim ColIDX As Integer
            For ColIDX = 0 To m_Grid.ColumnsInfo.Count - 1
                If GetIsPrimaryKey(ColIDX) Then
                    If GetVisible(ColIDX) Then
                        If Len(strCaptionList) < 1 Then
                            strCaptionList = coHeader.Item(ColIDX).Text
                        Else
                            strCaptionList &= SepChars & coHeader.Item(ColIDX).Text
                        End If
                    End If

                End If
            Next

            Return strCaptionList
        End Function
        Friend Sub OnAfterSaving()
        End Sub
        ''' <summary>
        ''' Starts from the measured header width. Button-style columns widen to fit the button
        ''' text, and PopupMenu columns add 20 more pixels. Text-style columns widen to the widest
        ''' formatted cell value. Other column types return the header width. Every measurement uses
        ''' the font of cell (0, 0).
        ''' </summary>
        Public Function MeasureColumnWidth(ByVal ColumnIndex As Integer) As Integer
            If ColumnIsValid(ColumnIndex) = False Then Return 0

            Dim oFont As Font = m_Grid.F_GetFont(0, 0)
            Dim iWidth As Integer = m_Grid.ColumnHeadersInfo.MeasureWidth(ColumnIndex)
            Dim iRowHeight As Integer = m_Grid.Rows.DefaultRowHeight

            Dim oCell As ExportedCell = Nothing
            Dim sValue As String = ""
            Select Case GetColumnType(ColumnIndex)
                Case Enums.NetGridColumnType.Button, Enums.NetGridColumnType.ButtonAndText, Enums.NetGridColumnType.PopupMenu
                    Dim Size2 As Size = m_Grid.MeasureText.GetStringSize(GetButtonText(ColumnIndex), oFont)
                    If iWidth < Size2.Width Then iWidth = Size2.Width
                    If GetColumnType(ColumnIndex) = Enums.NetGridColumnType.PopupMenu Then iWidth += 20
                    Return iWidth

                Case Enums.NetGridColumnType.Normal, Enums.NetGridColumnType.ImageAndText, Enums.NetGridColumnType.TreeNode
                    Dim MaxRows As Integer = m_Grid.RowsInfo.LastUsedRowIndex()


                    ' Caps the scan at rows 0..1000, that is 1001 rows, however many rows are
                    ' used.
                    If MaxRows > 1000 Then MaxRows = 1000
                    For iRow As Integer = 0 To MaxRows
                        oCell = m_Grid.Cells(iRow, ColumnIndex)
                        With oCell
                            If .IsNullOrEmpty() = False Then
                                ' If a CellFormatting handler applies formatting, the formatted
                                ' value is what gets measured.
                                Dim arg As New NetGridCellFormattingArgs(oCell, oCell.Value)
                                m_Grid.OnCellFormatting(Me, arg)
                                If arg.FormattingApplied Then
                                    sValue = CStr(arg.Value)
                                Else
                                    sValue = .Text
                                End If

                                Dim Size2 As Size = m_Grid.MeasureText.GetStringSize(sValue, oFont)
                                If iWidth < Size2.Width Then iWidth = Size2.Width
                                ' Side effect: a cell taller than the default row height grows its
                                ' row to fit. Rows never shrink here.
                                If Size2.Height > iRowHeight Then
                                    If m_Grid.Rows(iRow).Height < Size2.Height Then m_Grid.Rows(iRow).Height = Size2.Height
                                End If
                            End If
                        End With
                    Next
                    Return iWidth

            End Select
            Return iWidth

        End Function

        ''' <summary>
        ''' Adds 6 pixels of padding to the measured width, so a measurement of 120 gives a width of
        ''' 126.
        ''' </summary>
        Public Sub AutoResizeColumn(ByVal vColumn As Object)
            Dim ColumnIndex As Integer = F_GetIndex(vColumn)
            m_Grid.Columns(ColumnIndex).Width = MeasureColumnWidth(ColumnIndex) + 6
        End Sub
        ''' <summary>
        ''' Hidden columns keep their width.
        ''' </summary>
        Public Sub AutoResizeColumns()
            For ColumnIndex As Integer = 0 To Me.UBound
                If GetVisible(ColumnIndex) Then AutoResizeColumn(ColumnIndex)


            Next
        End Sub
#Region " Identify Column Operations "
        ''' <summary>
        ''' Returns the cached value, which is only as current as the last F_RefreshColumnsCalcCount
        ''' call.
        ''' </summary>
        Public Function PrimaryColumnsCount() As Integer Implements IColumns.PrimaryColumnsCount
            Return m_PrimaryColumnsCount
        End Function

        Public Function IdenfityColumnsCount() As Integer Implements IColumns.IdenfityColumnsCount
            Return m_IdentifyColumnsCount
        End Function

        Public Function MustValueCount() As Integer Implements IColumns.MustValueCount
            Return m_MustValueCount
        End Function

#End Region
        ''' <summary>
        ''' Recounts over positions 0..LastUsedColumnIndex. Primary keys count only when visible.
        ''' Identify columns and columns with a MustValue count whether visible or not.
        ''' </summary>
        Friend Sub F_RefreshColumnsCalcCount()
            Dim iCount As Integer = 0

            m_PrimaryColumnsCount = 0
            m_IdentifyColumnsCount = 0
            m_MustValueCount = 0

            Dim oColumn As ExportedColumn
            For iColIdx As Integer = Me.LBound To Me.LastUsedColumnIndex()
                oColumn = m_Grid.Columns(iColIdx)

                If oColumn.Visible AndAlso oColumn.IsPrimaryKey Then m_PrimaryColumnsCount += 1

                If oColumn.IsIdentifyColumn Then m_IdentifyColumnsCount += 1
                If oColumn.MustValue Is Nothing = False Then m_MustValueCount += 1

            Next

        End Sub

#End Region

        ''' <summary>
        ''' Matches by column name only.
        ''' </summary>
        Public Function Contains(ByVal sColumnName As String) As Boolean Implements IColumns.Contains

            Return ContainsName(sColumnName)

        End Function

#End Region

#Region " Column Event Operations "


        ''' <summary>
        ''' Returns True only when the column is configured, has a trigger object, and that trigger
        ''' reports IsOK. Unlike GetValidatedTrigger, it never creates an entry.
        ''' </summary>
        Friend Function HasValidatedTrigger(ByVal nColumnIndex As Integer) As Boolean
            Dim oCol As ColumnInfo = GetOut_Item(nColumnIndex)
            If oCol Is Nothing Then
                Return False
            End If

            If oCol.F_ValidatedTrigger Is Nothing = False Then
                Return oCol.F_ValidatedTrigger.IsOK()
            End If

            Return False

        End Function

        ''' <summary>
        ''' Same rule as HasValidatedTrigger, applied to the validating trigger.
        ''' </summary>
        Friend Function HasValidatingTrigger(ByVal nColumnIndex As Integer) As Boolean
            Dim oCol As ColumnInfo = GetOut_Item(nColumnIndex)
            If oCol Is Nothing Then
                Return False
            End If

            If oCol.F_ValidatingTrigger Is Nothing = False Then
                Return oCol.F_ValidatingTrigger.IsOK()
            End If

            Return False

        End Function
        ''' <summary>
        ''' Same rule as HasValidatedTrigger, applied to the find-more trigger.
        ''' </summary>
        Friend Function HasFindMoreTrigger(ByVal nColumnIndex As Integer) As Boolean
            Dim oCol As ColumnInfo = GetOut_Item(nColumnIndex)
            If oCol Is Nothing Then
                Return False
            End If

            If oCol.F_FindMoreTrigger Is Nothing = False Then

                Return oCol.F_FindMoreTrigger.IsOK()
            End If
            Return False

        End Function
#End Region

#Region " IReadWrite interface "

        ''' <summary>
        ''' Clear runs first, which also empties the grid's cell and header info. Fields are then
        ''' read in exactly the order Write emits them, so the two methods must change together.
        ''' </summary>
        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements beldeLio.IReadWrite.Read
            Clear()
            m_DefaultColumnWidth = rd.ReadInt32
            m_LeftColumnIndex = rd.ReadInt32
            m_RightColumnIndex = rd.ReadInt32
            m_RightWholeVisibleColumnIdx = rd.ReadInt32

            m_FrozenCount = rd.ReadInt32
            m_Calulated = rd.ReadBoolean
            m_MaxLeftColumnIdx = rd.ReadInt32
            m_CurrentColumnIndex = rd.ReadInt32

            m_ExpandRightColumnWidth = rd.ReadBoolean
            LastExpandColumnWidth = rd.ReadInt32
            ' All boolean states travel as this one byte.
            m_StateArray.ByteValue = rd.ReadByte()
            m_IdentifyColumnsCount = rd.ReadInt32
            m_PrimaryColumnsCount = rd.ReadInt32
            m_MustValueCount = rd.ReadInt32

            ' The position map is restored before the entries, because entries are keyed by the
            ' IDs it holds.
            m_ColumnIndexColl.Read(rd)

            Dim nCnt As Integer = rd.ReadInt32
            ' Entry counts outside 1..999 load no ColumnInfo objects.
            If nCnt > 0 AndAlso nCnt < 1000 Then
                Dim oCol As ColumnInfo
                For i As Integer = 0 To nCnt - 1
                    oCol = New ColumnInfo(Grid)
                    oCol.Read(rd)
                    ' Positions are passed as -1 because the map just read already places each ID.
                    InnerAdd(oCol.ID, oCol.Name, oCol, -1, -1)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes the layout fields, the state byte, the counters, the position map, and then the
        ''' count and contents of the stored entries, in the order Read expects.
        ''' </summary>
        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements beldeLio.IReadWrite.Write
            wt.Write(m_DefaultColumnWidth)
            wt.Write(m_LeftColumnIndex)
            wt.Write(m_RightColumnIndex)
            wt.Write(m_RightWholeVisibleColumnIdx)
            wt.Write(m_FrozenCount)
            wt.Write(m_Calulated)
            wt.Write(m_MaxLeftColumnIdx)
            wt.Write(m_CurrentColumnIndex)

            wt.Write(m_ExpandRightColumnWidth)
            wt.Write(LastExpandColumnWidth)

            wt.Write(m_StateArray.ByteValue)
            wt.Write(m_IdentifyColumnsCount)
            wt.Write(m_PrimaryColumnsCount)
            wt.Write(m_MustValueCount)

            m_ColumnIndexColl.Write(wt)

            ' Only configured columns have entries, so this count can be smaller than Count.
            Dim nCnt As Integer = Me.InnerCount
            wt.Write(nCnt)
            For i As Integer = 0 To nCnt - 1
                MyBase.Values(i).Write(wt)
            Next

        End Sub

#End Region
    End Class


End Namespace
