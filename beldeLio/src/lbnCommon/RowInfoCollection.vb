' Keeps the per-row state of a grid: row heights, visibility, names, read-only and binding flags,
' frozen rows, scrolling positions and the current row. Display positions become row IDs through
' the shared RowIndexCollection. RowInfo entries, keyed by ID in the base collection, exist only
' for rows that have been given settings; every getter falls back to a default when a row has no
' entry. Insert, remove, move and swap change the index map, then renumber identity columns, fill
' must-value columns, update merged ranges and raise the grid's before/after events. The layout
' methods turn row indices into Y positions and back, using the frozen rows, TopRowIndex,
' BottomRowIndex and the grid zoom.
Namespace lbnCommon
''' <summary>
''' Rows are addressed in two ways: a display index (0 to Count - 1) and a row ID stored in
''' m_RowIndexColl. The base collection is keyed by ID, so a RowInfo keeps its settings when rows
''' are reordered and only the index map changes.
''' </summary>
Public Class RowInfoCollection
    Inherits MyCollectionBase(Of beldeLio.lbnCommon.RowInfo)
    Implements IRows, IReadWrite


    ''' <summary>
    ''' Owning grid; supplies zoom, default style, read-only default, the data source and all row
    ''' events.
    ''' </summary>
    Private m_Grid As NetGrid

    ''' <summary>
    ''' Maps each display index to a row ID and also defines Count; reordering, inserting and
    ''' removing rows all go through it.
    ''' </summary>
    Private WithEvents m_RowIndexColl As RowIndexCollection

    ''' <summary>
    ''' Built on first use from the grid's default cell style; see DefaultCellStyle.
    ''' </summary>
    Private m_DefaultCellStyle As beldeLio.elriRel.Style

    ''' <summary>
    ''' First scrolled (non-frozen) row drawn under the frozen block; kept at or above m_FrozenCount
    ''' by the setter and by CheckingValidation.
    ''' </summary>
    Private m_TopRowIndex As Int32 = 0
    Private m_BottomRowIndex As Int32 = 0
    ''' <summary>
    ''' Last row that fits completely in the clip area; may differ from m_BottomRowIndex when the
    ''' bottom row is only partly shown.
    ''' </summary>
    Private m_BottomWholeVisibleRowIdx As Int32 = 0

    ''' <summary>
    ''' Number of rows pinned at the top that never scroll; the setter accepts only 0 to 10.
    ''' </summary>
    Private m_FrozenCount As Int32 = 0

    ''' <summary>
    ''' Height used for rows without a RowInfo entry; stored unzoomed and multiplied by the grid
    ''' zoom when drawn.
    ''' </summary>
    Private m_DefaultRowHeight As Int32 = 100

    ''' <summary>
    ''' Cleared by Reset and saved and restored with the other layout fields.
    ''' </summary>
    Private m_Calulated As Boolean = False
    ''' <summary>
    ''' Largest top row index that still fills the area to the bottom; recomputed by
    ''' CheckingValidation.
    ''' </summary>
    Private m_MaxTopRowIdx As Int32 = 0

    ''' <summary>
    ''' Display index of the current row, -1 for none; changing it through CurrentRowIndex raises
    ''' leave/enter events.
    ''' </summary>
    Private m_CurrentRowIndex As Int32 = -1

    Friend IsBinding As Boolean = False

    ''' <summary>
    ''' True only while AddByDataSource or RemoveByDataSource runs; Remove then skips the delete
    ''' permission check and does not delete from the data source again.
    ''' </summary>
    Private m_CallingByDataSource As Boolean = False

    Private m_ValidatedTrigger As beldeLio.lbnCommon.Triggers.RowValidatedTrigger

    ''' <summary>
    ''' True only when the trigger has already been created and reports IsOK; unlike the property
    ''' below, this check never creates one.
    ''' </summary>
    Public Function HasValidatedTrigger() As Boolean Implements IRows.HasValidatedTrigger
        If Not m_ValidatedTrigger Is Nothing Then
            If m_ValidatedTrigger.IsOK Then Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Created on first read, so reading this property is enough to make HasValidatedTrigger depend
    ''' on the trigger's IsOK.
    ''' </summary>
    Public ReadOnly Property ValidatedTrigger() As beldeLio.lbnCommon.Triggers.RowValidatedTrigger Implements IRows.ValidatedTrigger
        Get
            If m_ValidatedTrigger Is Nothing Then m_ValidatedTrigger = New beldeLio.lbnCommon.Triggers.RowValidatedTrigger(m_Grid)
            Return m_ValidatedTrigger
        End Get
    End Property
    Friend ReadOnly Property RowIndexColl() As RowIndexCollection
        Get
            Return m_RowIndexColl
        End Get
    End Property
    Friend Sub Reset()
        m_Calulated = False
    End Sub
    Friend Function F_RowID(ByVal vRowIndex As Int32) As Int32
        Return m_RowIndexColl.Item(vRowIndex)
    End Function
    ''' <summary>
    ''' Gets or sets the raw row ID stored at a display index, with no check that a RowInfo exists
    ''' for it.
    ''' </summary>
    Default Friend Property InnerRowID(ByVal nRowIndex As Int32) As Int32
        Get
            Return m_RowIndexColl.Item(nRowIndex)
        End Get
        Set(ByVal Value As Int32)
            m_RowIndexColl.Item(nRowIndex) = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter clamps to MinTopRowIdx so frozen rows are never scrolled past, and only redraws
    ''' when the value really changes. There is no upper clamp here; MaxTopRowIdx is kept
    ''' separately.
    ''' </summary>
    Public Property TopRowIndex() As Int32 Implements IRows.TopRowIndex
        Get
            Return m_TopRowIndex
        End Get
        Set(ByVal Value As Int32)
            If Value < MinTopRowIdx() Then Value = MinTopRowIdx()
            If Value <> m_TopRowIndex Then
                m_TopRowIndex = Value
                If Not m_Grid Is Nothing Then m_Grid.RefreshMe()
            End If
        End Set
    End Property
    Public Property BottomRowIndex() As Int32
        Get
            Return m_BottomRowIndex
        End Get
        Set(ByVal Value As Int32)
            m_BottomRowIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Falls back to m_BottomRowIndex when the stored value lies above the top row, for example -1
    ''' after Clear, or a row index above TopRowIndex when only one partial row is shown.
    ''' </summary>
    Public Property BottomWholeVisibleRowIdx() As Int32
        Get
            If m_BottomWholeVisibleRowIdx < m_TopRowIndex Then Return m_BottomRowIndex
            Return m_BottomWholeVisibleRowIdx
        End Get
        Set(ByVal Value As Int32)
            m_BottomWholeVisibleRowIdx = Value
        End Set
    End Property
    Friend Function CalcBottomRowIndex(ByVal Area As RectArea) As Int32
        Return CalcBottomRowIndex(TopRowIndex, Area)
    End Function
    ''' <summary>
    ''' Walks down from nTopRowIndex, adding zoomed heights until the running Y reaches the clip
    ''' bottom. Example with zoom 1, clip top 0, no frozen rows, heights 100 and bottom 250: Y
    ''' becomes 100, 200 and then 300 at row 2, so the method returns 2. Because 300 is not exactly
    ''' 250, BottomWholeVisibleRowIdx becomes the previous visible row, 1. If the rows run out
    ''' first, the last row is the result.
    ''' </summary>
    Friend Function CalcBottomRowIndex(ByVal nTopRowIndex As Int32, ByVal Area As RectArea) As Int32
        Dim nResult As Int32 = Count - 1
        Dim zoom As Single
        Dim lY, lTop, lBottom As Int32
        Dim rta As RectArea = Area
        ' Reset first so a stale value never survives a recalculation.
        BottomWholeVisibleRowIdx = 0
        zoom = m_Grid.Zoom
        ' Rows start below the frozen block, so its zoomed height is added to the zoomed clip top.
        lY = CInt(Area.ClipRect.Top * zoom + FrozenHeight(True))
        lBottom = Area.ClipRect.Bottom
        For lTop = nTopRowIndex To Count - 1
            ' Hidden rows add nothing and never stop the loop by themselves; the Y test then
            ' repeats on the unchanged total.
            If GetVisible(lTop) Then lY = CInt(lY + GetRowHeight(lTop) * zoom)
            If lY >= lBottom Then
                nResult = lTop
                ' An exact fit means the bottom row is itself completely visible.
                If lY = lBottom Then
                    BottomWholeVisibleRowIdx = nResult
                Else
                    BottomWholeVisibleRowIdx = PreviousVisibleRowIndex(nResult)
                End If
                Return nResult
            End If
        Next
        BottomWholeVisibleRowIdx = nResult
        rta = Nothing
        Return nResult
    End Function
    ''' <summary>
    ''' Counts the rows from top to bottom inclusive, including hidden ones; it relies on
    ''' BottomRowIndex being set by the layout code.
    ''' </summary>
    Friend Function RowsCountOnPage() As Int32
        Return BottomRowIndex - TopRowIndex + 1
    End Function
    ''' <summary>
    ''' Brings the layout back into range before drawing: it clamps the frozen count to 0..Count,
    ''' raises the top row to the frozen count and recomputes the largest allowed top row.
    ''' </summary>
    Friend Sub CheckingValidation(ByVal Area As RectArea)
        If m_FrozenCount < 0 Then
            m_FrozenCount = 0
        End If
        If m_FrozenCount > Count Then
            m_FrozenCount = Count
        End If
        If m_TopRowIndex < MinTopRowIdx() Then m_TopRowIndex = MinTopRowIdx()
        ' With no rows, CalcTopRowIndex gets -1 and its loop does not run, so the maximum top
        ' becomes MinTopRowIdx.
        m_MaxTopRowIdx = CalcTopRowIndex(Count - 1, Area)
    End Sub
    Public Function MinTopRowIdx() As Int32
        Return m_FrozenCount
    End Function
    Public Function MaxTopRowIdx() As Int32
        Return m_MaxTopRowIdx
    End Function
    ''' <summary>
    ''' Works upward from nBottomRowIndex, subtracting zoomed heights from the clip bottom until the
    ''' frozen block's lower edge is reached. Example with zoom 1, clip 0..250, no frozen rows and
    ''' heights 100, starting at row 9: Y becomes 150, 50 and then -50 at row 7, so the method
    ''' returns 8; rows 8 and 9 both fit whole.
    ''' </summary>
    Friend Function CalcTopRowIndex(ByVal nBottomRowIndex As Int32, ByVal Area As RectArea) As Int32
        Dim zoom As Single
        Dim lY, lTop, lBottom As Int32
        Dim i As Int32
        Dim rta As RectArea = Area
        zoom = m_Grid.Zoom
        lBottom = Area.ClipRect.Bottom
        lY = lBottom
        lTop = CInt(Area.ClipRect.Top * zoom + FrozenHeight(True))
        ' The loop never goes below the frozen count, so frozen rows are never returned as a top
        ' row.
        For i = nBottomRowIndex To m_FrozenCount Step -1
            lY = CInt(lY - GetRowHeight(i) * zoom)
            ' An exact hit means row i starts right at the frozen edge, so it can be the top.
            ' Overshooting means row i is cut off, so the next row is used.
            If lY = lTop Then
                Return i
            ElseIf lY < lTop Then
                Return i + 1
            End If
        Next
        rta = Nothing
        ' All rows down to the frozen block fit, so no scrolling is needed.
        Return MinTopRowIdx()
    End Function
    ''' <summary>
    ''' Hidden rows measure 0, so every layout loop can add heights without checking visibility
    ''' again. Rows without a RowInfo use the default height.
    ''' </summary>
    Public Function GetRowHeight(ByVal nRowIndex As Int32) As Int32
        Dim oRowInfo As beldeLio.lbnCommon.RowInfo
        If GetVisible(nRowIndex) Then
            oRowInfo = GetOut_Item(nRowIndex)
            If oRowInfo Is Nothing Then
                Return GetDefaultHeight()
            Else
                Return oRowInfo.Height
            End If
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Rows without a RowInfo entry count as visible.
    ''' </summary>
    Public Function GetVisible(ByVal nRowIndex As Int32) As Boolean
        Dim oRowInfo As RowInfo = GetOut_Item(nRowIndex)
        If oRowInfo Is Nothing Then Return True
        Return oRowInfo.Visible
    End Function
    Public Function GetReadOnly(ByVal nRowIndex As Int32) As Boolean
        Dim oRowInfo As RowInfo = GetOut_Item(nRowIndex)
        ' Rows without their own entry inherit the grid-wide read-only setting.
        If oRowInfo Is Nothing Then Return m_Grid.ReadOnly
        Return oRowInfo.ReadOnly
    End Function
    Public Function GetIsBinding(ByVal nRowIndex As Int32) As Boolean
        Dim oRowInfo As RowInfo = GetOut_Item(nRowIndex)
        If oRowInfo Is Nothing Then Return False
        Return oRowInfo.IsBinding
    End Function
    Public Function GetName(ByVal nRowIndex As Int32) As String
        Dim oRowInfo As RowInfo = GetOut_Item(nRowIndex)
        If oRowInfo Is Nothing Then Return ""
        Return oRowInfo.Name
    End Function
    Public Function GetText(ByVal nRowIndex As Int32) As String
        Dim oRowInfo As RowInfo = GetOut_Item(nRowIndex)
        If oRowInfo Is Nothing Then Return ""
        Return oRowInfo.Text
    End Function
    Public Function GetIsOrigin(ByVal nRowIndex As Int32) As Boolean
        Dim oRowInfo As RowInfo = GetOut_Item(nRowIndex)
        If oRowInfo Is Nothing Then Return False
        Return oRowInfo.IsOrigin
    End Function
    Public Function GetChanged(ByVal nRowIndex As Int32) As Boolean
        Dim oRowInfo As RowInfo = GetOut_Item(nRowIndex)
        If oRowInfo Is Nothing Then Return False
        Return oRowInfo.Changed
    End Function
    Friend Function GetDefaultHeight() As Int32
        Return m_DefaultRowHeight
    End Function
    ''' <summary>
    ''' The index collection is passed in rather than created, so it can be shared with other grid
    ''' objects that hold the same mapping.
    ''' </summary>
    Public Sub New(ByVal p_grid As NetGrid, ByVal oRowIndexColl As RowIndexCollection)
        MyBase.New()
        m_Grid = p_grid

        m_RowIndexColl = oRowIndexColl

    End Sub


#Region "   - Define Item By Column index   -"
    Public ReadOnly Property Grid() As NetGrid
        Get
            Return m_Grid
        End Get
    End Property
    Public ReadOnly Property Bottom() As Int32
        Get
            If Count <= 0 Then Return 0
        End Get
    End Property
    Public ReadOnly Property Top() As Int32
        Get
            If Count <= 0 Then Return 0
        End Get
    End Property
    ''' <summary>
    ''' Created only once; later reads return the same Style object.
    ''' </summary>
    Public ReadOnly Property DefaultCellStyle() As beldeLio.elriRel.Style
        Get
            If m_DefaultCellStyle Is Nothing Then
                m_DefaultCellStyle = New beldeLio.elriRel.Style(m_Grid.DefaultCellStyle)
            End If
            Return m_DefaultCellStyle
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing for rows that have no RowInfo, or whose ID is 0 or less, so callers must
    ''' test the result before using it.
    ''' </summary>
    Friend ReadOnly Property InnerProperties(ByVal nRowIndex As Int32) As GridPropertyCollection
        Get
            Dim nRowID As Int32 = F_RowID(nRowIndex)
            If nRowID > 0 AndAlso ContainsKey(nRowID) Then
                Return MyBase.Item(nRowID).InnerProperties
            End If
            Return Nothing
        End Get
    End Property

    'For None Binded
    Public Function LastUsedRowIndex() As Int32 Implements IRows.LastUsedRowIndex
        ' The index collection's last used position is capped to the current row range.
        Dim nResult As Int32 = m_RowIndexColl.LastUsedIndex
        If nResult > Count - 1 Then nResult = Count - 1
        Return nResult
    End Function

    ''' <summary>
    ''' Swaps the two positions in the index map and redraws. Unlike Swap, it does not check the
    ''' indices or renumber identity columns.
    ''' </summary>
    Public Sub ExchangeTwoRows(ByVal RowA As Int32, ByVal RowB As Int32) Implements IRows.ExchangeTwoRows
        m_RowIndexColl.ExchangeTwoRows(RowA, RowB)
        RefreshMe()
    End Sub

    ''' <summary>
    ''' The row count is the size of the index map. Setting it resizes that map directly, clamping
    ''' negative values to 0, and raises no add or remove events.
    ''' </summary>
    Public Property Count() As Int32 Implements IRows.Count
        Get
            Return m_RowIndexColl.Count
        End Get
        Set(ByVal Value As Int32)
            If Value < 0 Then Value = 0
            If Value = m_RowIndexColl.Count Then Exit Property
            m_RowIndexColl.Count = Value
            RefreshMe()
        End Set
    End Property
    Public Function UBound() As Int32 Implements IRows.UBound
        Return Count - 1
    End Function
    Public Function LBound() As Int32 Implements IRows.LBound
        Return 0
    End Function
    ''' <summary>
    ''' F_GetIndex turns the argument into a display index. A new ExportedRow wrapper is returned on
    ''' every call, so two reads give two different objects for the same row.
    ''' </summary>
    Public ReadOnly Property Item(ByVal vRowIndex As Object) As ExportedRow Implements IRows.Item
        Get
            Dim nRowIndex As Int32 = F_GetIndex(vRowIndex)
            Return New ExportedRow(m_Grid, nRowIndex)
        End Get
    End Property
    ''' <summary>
    ''' Read-only lookup: it returns Nothing instead of creating an entry, which is why the Get...
    ''' accessors can fall back to defaults without adding data.
    ''' </summary>
    Friend Function GetOut_Item(ByVal vRowIndex As Object) As RowInfo
        Dim nRowIndex As Int32 = F_GetIndex(vRowIndex)
        Dim nRowID As Int32 = m_RowIndexColl.Item(nRowIndex)
        ' IDs of 0 or less are treated as "no entry" before the dictionary is searched.
        If nRowID > 0 AndAlso ContainsKey(nRowID) Then
            Return MyBase.Item(nRowID)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Get-or-create lookup: when the row's ID has no RowInfo yet, an unnamed one is added at that
    ''' index, so later settings on the row are kept.
    ''' </summary>
    Friend Function SetIn_Item(ByVal vRowIndex As Int32) As RowInfo
        Dim nRowID As Int32 = m_RowIndexColl.GetRowID(vRowIndex)
        If ContainsKey(nRowID) Then
            Return MyBase.Item(nRowID)
        Else
            Dim oResult As New RowInfo(m_Grid, nRowID)
            oResult.Name = ""
            InnerAdd(nRowID, oResult.Name, oResult, vRowIndex, -1)
            Return oResult
        End If
    End Function
    Friend ReadOnly Property F_InnerItem(ByVal nRowID As Int32) As RowInfo
        Get
            If nRowID > 0 AndAlso ContainsKey(nRowID) Then
                Return MyBase.Item(nRowID)
            End If
            Return Nothing
        End Get
    End Property
#End Region

#Region "        Binding Function"
    ''' <summary>
    ''' Appends a row through the normal insert path, so before/after add events, identity and
    ''' must-value updates all run. The row is bound only if no handler cancelled the add, in which
    ''' case Nothing is returned.
    ''' </summary>
    Friend Function AddBindedRow(ByVal DataSourceRow As Object) As RowInfo
        Dim oResult As RowInfo
        Dim rtRowIndex As Int32 = 0
        oResult = F_Insert("", -1, rtRowIndex)
        If Not oResult Is Nothing Then oResult.BindRow(DataSourceRow)
        Return oResult
    End Function

    ''' <summary>
    ''' Pushes one unbound, non-empty row into the data source. It returns False for an invalid
    ''' index, an already bound row, an empty row, or when AddNew gives Nothing. The row is bound
    ''' only when copying its values succeeds, and that copy result is returned.
    ''' </summary>
    Friend Function BindNotEmptyRow(ByVal RowIndex As Int32) As Boolean
        Dim oRowInfo As RowInfo
        Dim oExportedRow As ExportedRow
        Dim oRes As Object
        Dim bOK As Boolean
        If Not RowIsValid(RowIndex) Then Return False
        ' SetIn_Item is used so that the row has a RowInfo to hold the binding.
        oRowInfo = SetIn_Item(RowIndex)
        If Not oRowInfo.IsBinding Then
            oExportedRow = m_Grid.Rows.[Item](RowIndex)
            If Not oExportedRow.IsNullOrEmpty(True) Then
                oRes = m_Grid.CellsInfo.IDataSource.AddNew()
                If Not oRes Is Nothing Then
                    bOK = oExportedRow.UpdateValuesToDataSource(oRes)
                    If bOK Then
                        oRowInfo.BindRow(oRes)
                    End If
                    Return bOK
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Binds every non-empty row, top to bottom. A row is marked with the data source's error
    ''' message only when binding failed, it is still unbound and it holds data; rows that were
    ''' skipped because they were empty or already bound get no error.
    ''' </summary>
    Public Sub BindNoEmptyRows()
        Dim oIDataSource As beldeLio.lbnCommon.IDataSource
        Dim nRowIndex, RowUBound, RowLBound As Int32
        oIDataSource = m_Grid.Cells.IDataSource
        RowLBound = LBound()
        RowUBound = UBound()
        For nRowIndex = RowLBound To RowUBound
            If Not BindNotEmptyRow(nRowIndex) AndAlso Not GetIsBinding(nRowIndex) AndAlso Not m_Grid.Rows.Item(nRowIndex).IsNullOrEmpty(True) Then
                m_Grid.Rows.Item(nRowIndex).SetError(oIDataSource.ErrorMessage)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The opposite of BindNotEmptyRow: for a bound row that has become empty, it deletes the
    ''' data-source row and then drops the binding. The grid row itself stays in place.
    ''' </summary>
    Friend Function UndoEmptyBindedRow(ByVal RowIndex As Int32) As Boolean
        Dim oExportedRow As ExportedRow
        If Not RowIsValid(RowIndex) Then Return False
        oExportedRow = m_Grid.Rows.[Item](RowIndex)
        If oExportedRow.IsNullOrEmpty(True) Then
            If oExportedRow.IsBinding Then
                If m_Grid.Cells.IDataSource.RemoveRow(oExportedRow.DataSourceRow) Then
                    oExportedRow.RowInfo.UndoBind()
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Walks from the last row to the first, and flags a row with the data source error only when
    ''' it is still bound and empty after the attempt.
    ''' </summary>
    Public Sub UndoEmptyBindedRows()
        Dim oIDataSource As beldeLio.lbnCommon.IDataSource
        Dim nRowIndex, RowUBound, RowLBound As Int32
        oIDataSource = m_Grid.Cells.IDataSource
        RowUBound = UBound()
        RowLBound = LBound()
        For nRowIndex = RowUBound To RowLBound Step -1
            If Not UndoEmptyBindedRow(nRowIndex) AndAlso GetIsBinding(nRowIndex) AndAlso m_Grid.Rows.Item(nRowIndex).IsNullOrEmpty(True) Then
                m_Grid.Rows.Item(nRowIndex).SetError(oIDataSource.ErrorMessage)
            End If
        Next
    End Sub

    Private Function IsBinded(ByVal nDataSourceRowIndex As Int32) As Boolean
        Return nDataSourceRowIndex > -1
    End Function

#End Region

#Region "Add/Remove/Find/Insert/Count/Clear"
    Friend Function F_Add(ByVal Rowname As String) As RowInfo
        Dim oResult As RowInfo
        Dim rtRowIndex As Int32 = 0
        oResult = F_Insert(Rowname, -1, rtRowIndex)
        Return oResult
    End Function
    Public Function Add() As ExportedRow Implements IRows.Add
        Return Add("")
    End Function
    ''' <summary>
    ''' Appends at the end (nInsertAt -1). nRowIndex receives the new row's position from F_Insert.
    ''' </summary>
    Public Function Add(ByVal RowName As String) As ExportedRow Implements IRows.Add
        Dim nRowIndex As Int32 = 0
        F_Insert(RowName, -1, nRowIndex)
        Return New ExportedRow(m_Grid, nRowIndex)
    End Function

    ''' <summary>
    ''' Shared insert path. Duplicate non-empty names throw, and an empty name skips the check. The
    ''' target position is nInsertAt, or Count when appending, and is handed back through rtRowIndex
    ''' before the before-add event, so it is set even when a handler cancels.
    ''' </summary>
    Private Function F_Insert(ByVal RowName As String, ByVal nInsertAt As Int32, ByRef rtRowIndex As Int32) As RowInfo
        If Len(RowName) > 0 AndAlso ContainsName(RowName) Then
            Throw New beldeLio.NetGridException("Row:" + RowName + " already exist")
        End If

        'BEFORE ROW ADD
        Dim intRowIndex As Int32 = IIf(nInsertAt > -1, nInsertAt, Me.Count)
        rtRowIndex = intRowIndex
        Dim argsBeforeRowAdd As New RowBeforeArgs(intRowIndex)
        m_Grid.OnBeforeRowAdd(argsBeforeRowAdd)
        ' A cancelled add returns Nothing and leaves the index map and RowInfo entries untouched.
        If argsBeforeRowAdd.Cancel Then Return Nothing

        ' The index map creates the slot and hands back the new row's ID, which keys the RowInfo
        ' below.
        Dim nID As Int32 = m_RowIndexColl.Insert(nInsertAt)
        Dim oResult As New RowInfo(m_Grid, nID)
        oResult.Name = RowName
        InnerAdd(nID, oResult.Name, oResult, intRowIndex, nInsertAt)

        'AFTER ROW ADD
        Dim argsAfterRowAdd As New RowAfterArgs(intRowIndex)
        m_Grid.OnAfterRowAdd(argsAfterRowAdd)

        ' Merged ranges, identity and must-value columns are updated after the after-add event has
        ' fired.
        CallAfterInsertRow(nInsertAt)
        RefreshMe()

        Return oResult
    End Function

    ''' <summary>
    ''' Compares data-source row objects by reference, from the first row to the last used one; -1
    ''' when no row is bound to that object.
    ''' </summary>
    Public Function Find(ByVal DataSourceRow As Object) As Int32
        Dim nRowIndex As Int32
        For nRowIndex = LBound() To LastUsedRowIndex()
            If m_Grid.Rows.[Item](nRowIndex).DataSourceRow Is DataSourceRow Then
                Return nRowIndex
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' The flag lets Remove bypass the user delete permission. It also stops Remove from deleting
    ''' the data-source row, which the data source already handles.
    ''' </summary>
    Friend Sub AddByDataSource()
        m_CallingByDataSource = True
        Add()
        m_CallingByDataSource = False
    End Sub
    Friend Sub RemoveByDataSource(ByVal vRowIndex As Object)
        m_CallingByDataSource = True
        Remove(vRowIndex)
        m_CallingByDataSource = False
    End Sub

    Public Function Remove(ByVal vRowIndex As Object) As Boolean Implements IRows.Remove
        Dim nRowIndex As Int32
        Dim oRowInfo As RowInfo
        Dim nID As Int32
        Dim id As String
        Dim oIDataSource As beldeLio.lbnCommon.IDataSource

        ' This gate applies to every removal except those requested through RemoveByDataSource.
        If Not m_CallingByDataSource AndAlso Not m_Grid.AllowUserToDeleteRows Then Return False

        nRowIndex = F_GetIndex(vRowIndex)
        If RowIsValid(nRowIndex) Then
            'BEFORE ROW REMOVE
            Dim args As New RowBeforeArgs(nRowIndex)
            m_Grid.OnBeforeRowRemove(args)
            If args.Cancel Then Return False

            ' Rows without a RowInfo have no name and no binding, so only the index map entry has
            ' to be removed for them.
            oRowInfo = GetOut_Item(nRowIndex)
            Dim Tmp As Object = Nothing
            If Not oRowInfo Is Nothing Then
                If Not m_CallingByDataSource AndAlso oRowInfo.IsBinding Then
                    Tmp = oRowInfo(nRowIndex)

                    oIDataSource = m_Grid.CellsInfo.IDataSource
                    ' For a user removal of a bound row, the data source is asked first. If it
                    ' refuses, the row gets the error message and stays in the grid.
                    If Not oIDataSource.RemoveRow(Tmp) Then
                        m_Grid.Rows.[Item](nRowIndex).SetError(oIDataSource.ErrorMessage)
                        Return False
                    End If
                End If

                nID = m_RowIndexColl.Item(nRowIndex)
                id = oRowInfo.Name
                InnerRemove(nID, id, nRowIndex)
            End If
            ' Removing the map entry shifts every later row up by one index.
            m_RowIndexColl.Remove(nRowIndex)

            ' Runs after the shift, so the row now at nRowIndex is the one that followed the
            ' removed row.
            CallAfterRemoveRow(nRowIndex)

            'AFTER ROW REMOVE
            Dim argsAfterRowRemove As New RowAfterArgs(nRowIndex)
            m_Grid.OnAfterRowRemove(argsAfterRowRemove)


            ' Example: removing row 5 while the top row is 7 moves the top to 6. The setter then
            ' raises it to the frozen count if needed.
            If TopRowIndex >= nRowIndex Then
                TopRowIndex = TopRowIndex - 1
            End If
            RefreshMe()
            ' The current row is cleared and then set again through the property, so enter events
            ' fire for the row that now occupies the old position. It is capped to the last row.
            Dim nOldCurrentIdx As Int32 = CurrentRowIndex
            m_CurrentRowIndex = -1
            If UBound() < nOldCurrentIdx Then
                nOldCurrentIdx = UBound()
            End If
            CurrentRowIndex = nOldCurrentIdx

            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Follow-up after a removal. It runs only when a row still occupies the removed index, so
    ''' removing the last row skips it. It moves the current row index up if it lay below the
    ''' removed row, tells merged ranges, renumbers identity columns and resets the editor.
    ''' </summary>
    Private Sub CallAfterRemoveRow(ByVal nRowIndex As Int32)
        If RowIsValid(nRowIndex) Then
            If m_CurrentRowIndex > nRowIndex Then
                m_CurrentRowIndex -= 1
            End If

            m_Grid.MergedRanges.AfterRemoveRow(nRowIndex)

            If m_Grid.ColumnsInfo.IdenfityColumnsCount > 0 Then
                Dim nIdentity As Int32 = 0
                Dim nRowIndex2 As Int32 = 0
                Dim oCInfo As ExportedColumn
                Dim nColumnIndex As Int32
                Dim oCell As ExportedCell
                ' Drawing is paused so that the many cell writes redraw only once at
                ' ResumeDrawing.
                m_Grid.PauseDrawing()
                For nColumnIndex = 0 To Me.m_Grid.Columns.LastUsedColumnIndex
                    oCInfo = m_Grid.Columns.[Item](nColumnIndex)
                    If oCInfo.IsIdentifyColumn Then
                        For nRowIndex2 = nRowIndex To UBound()
                            ' Identity values depend only on position: Seek + Increment * index.
                            ' With seek 1 and increment 1, row 4 gets 5, so every row from the
                            ' removed index down is renumbered.
                            nIdentity = oCInfo.IdentifySeek + oCInfo.IdentifyIncrement * nRowIndex2
                            oCell = m_Grid.Cells.[Item](nRowIndex2, nColumnIndex)
                            If NZN(oCell.Value) <> nIdentity Then
                                oCell.Value = nIdentity
                            End If
                        Next
                    End If
                Next
                m_Grid.ResumeDrawing()
            End If

            m_Grid.EditorManager.Reset()
            m_Grid.CurrentCell.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Writes Seek + Increment * rowIndex into every identity column for the given rows, filling
    ''' empty cells and correcting wrong ones. SortAB receives both bounds before the loop runs.
    ''' </summary>
    Public Sub UpdateIdenfityValues(ByVal StartRowIndex As Int32, ByVal EndRowIndex As Int32)
        If m_Grid.ColumnsInfo.IdenfityColumnsCount > 0 Then
            SortAB(StartRowIndex, EndRowIndex)
            Dim nIdentity As Int32 = 0
            Dim nRowIndex2 As Int32 = 0
            Dim oCInfo As ExportedColumn
            Dim nColumnIndex As Int32
            Dim oCell As ExportedCell
            m_Grid.PauseDrawing()
            For nColumnIndex = 0 To m_Grid.Columns.LastUsedColumnIndex
                oCInfo = m_Grid.Columns.[Item](nColumnIndex)
                If oCInfo.IsIdentifyColumn Then
                    For nRowIndex2 = StartRowIndex To EndRowIndex
                        nIdentity = oCInfo.IdentifySeek + oCInfo.IdentifyIncrement * nRowIndex2
                        oCell = m_Grid.Cells.[Item](nRowIndex2, nColumnIndex)
                        If oCell.IsNullOrEmpty Then
                            oCell.Value = nIdentity
                        ElseIf NZN(oCell.Value) <> nIdentity Then
                            oCell.Value = nIdentity
                        End If
                    Next
                End If
            Next
            m_Grid.ResumeDrawing()
        End If
    End Sub
    ''' <summary>
    ''' After an insert it picks the range to renumber. When appending (nInsertAt &lt; 0) it starts
    ''' at the row before the last one. With 6 rows, UBound is 5, so the start is 4; if row 5 is
    ''' empty, the end becomes 4 and only row 4 is numbered.
    ''' </summary>
    Friend Sub UpdateIdenfityValues(ByVal nInsertAt As Int32)
        Dim StartRowIndex As Int32 = nInsertAt
        If nInsertAt < 0 Then
            StartRowIndex = UBound() - 1
        End If
        ' Keeps the start at 0 when only one row exists.
        If StartRowIndex < 0 Then StartRowIndex = 0

        Dim RowIndex As Int32 = UBound()

        If RowIndex >= 0 AndAlso Grid.Rows.Item(RowIndex).IsNullOrEmpty(True) Then
            RowIndex -= 1
        End If
        UpdateIdenfityValues(StartRowIndex, RowIndex)
    End Sub

    ''' <summary>
    ''' Forces each column's MustValue into the given rows for every column that defines one,
    ''' whether the cell is empty or holds a different value.
    ''' </summary>
    Public Sub UpdateMustValues(ByVal StartRowIndex As Int32, ByVal EndRowIndex As Int32)
        If m_Grid.ColumnsInfo.MustValueCount > 0 Then
            Dim StartColumnIndex As Int32 = 0
            Dim C As ExportedColumn
            Dim nColumnIndex As Int32
            Dim oCell As ExportedCell
            Dim nRowIndex As Int32
            For nColumnIndex = 0 To m_Grid.Columns.LastUsedColumnIndex
                C = m_Grid.Columns.[Item](nColumnIndex)
                If Not C.MustValue Is Nothing Then
                    For nRowIndex = StartRowIndex To EndRowIndex
                        oCell = m_Grid.Cells.[Item](nRowIndex, nColumnIndex)
                        If oCell.IsNullOrEmpty Then
                            oCell.Value = C.MustValue
                        ElseIf m_Grid.Cells.[Item](nRowIndex, nColumnIndex).Value <> C.MustValue Then
                            oCell.Value = C.MustValue
                        End If
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same as the all-column version, but limited to one column index.
    ''' </summary>
    Public Sub UpdateMustValues(ByVal StartRowIndex As Int32, ByVal EndRowIndex As Int32, ByVal nColumnIndex As Int32)
        If m_Grid.ColumnsInfo.MustValueCount > 0 Then
            Dim StartColumnIndex As Int32 = 0
            Dim C As ExportedColumn
            Dim oCell As ExportedCell
            Dim nRowIndex As Int32
            StartColumnIndex = nColumnIndex
            C = m_Grid.Columns.[Item](StartColumnIndex)
            If Not C.MustValue Is Nothing Then
                For nRowIndex = StartRowIndex To EndRowIndex
                    oCell = m_Grid.Cells.[Item](nRowIndex, StartColumnIndex)
                    If oCell.IsNullOrEmpty Then
                        oCell.Value = C.MustValue
                    ElseIf m_Grid.Cells.[Item](nRowIndex, StartColumnIndex).Value <> C.MustValue Then
                        oCell.Value = C.MustValue
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only one row is updated: the last row after an append, or the inserted row after an insert.
    ''' </summary>
    Friend Sub F_UpdateMustValues(ByVal nInsertAt As Int32)
        Dim nRowIndex As Int32
        nRowIndex = IIf(nInsertAt < 0, UBound(), nInsertAt)
        UpdateMustValues(nRowIndex, nRowIndex) 'all Columns
    End Sub
    ''' <summary>
    ''' Runs after every insert. Merged ranges shift only for a true insert, since an append adds
    ''' nothing before existing rows. Identity and must values follow, and an active editor is reset
    ''' after an insert.
    ''' </summary>
    Private Sub CallAfterInsertRow(ByVal nInsertAt As Int32)
        If nInsertAt > -1 Then m_Grid.MergedRanges.AfterInsertRow(nInsertAt)
        UpdateIdenfityValues(nInsertAt)
        F_UpdateMustValues(nInsertAt)
        If nInsertAt > -1 AndAlso m_Grid.EditorManager.IsStartEditing Then 'Error ->Insert row & enter
            m_Grid.EditorManager.Reset()
        End If
        m_Grid.CurrentCell.Refresh()
    End Sub

    Public Function IndexOf(ByVal vRow As Object) As Int32 Implements beldeLio.lbnCommon.IRows.IndexOf
        Return F_GetIndex(vRow)
    End Function
    ''' <summary>
    ''' Valid display indices are 0 to Count - 1; -1 (no current row) is invalid.
    ''' </summary>
    Public Function RowIsValid(ByVal RowIndex As Int32) As Boolean
        Return RowIndex >= 0 AndAlso RowIndex < Count
    End Function
    ''' <summary>
    ''' The setter does nothing when the value is unchanged. Otherwise events fire in this order:
    ''' validating and validated (only if the old row changed), before leave, before enter, after
    ''' leave, then the field changes, then after enter. A cancel at validating, before leave or
    ''' before enter leaves the current row unchanged. Setting -1 raises only the leave events.
    ''' </summary>
    Public Property CurrentRowIndex() As Int32 Implements IRows.CurrentRowIndex
        Get
            Return m_CurrentRowIndex
        End Get
        Set(ByVal Value As Int32)
            If m_CurrentRowIndex = Value Then Exit Property
            Dim argsBeforeRowLeave As RowBeforeLeaveArgs
            Dim argsAfterRowValidated As RowAfterArgs
            Dim rowValidatingArg As RowBeforeArgs
            Dim argsBeforeRowEnter As RowBeforeEnterArgs
            Dim argsAfterRowLeave As RowAfterArgs
            Dim argsAfterRowEnter As RowAfterArgs
            If RowIsValid(m_CurrentRowIndex) Then
                If m_Grid.Rows.[Item](m_CurrentRowIndex).Changed Then
                    'ROW VALIDATE!!!!!!!!!!!!!!
                    rowValidatingArg = New RowBeforeArgs(m_CurrentRowIndex)
                    Me.m_Grid.OnRowValidating(rowValidatingArg)
                    If rowValidatingArg.Cancel Then
                        Exit Property
                    End If
                    argsAfterRowValidated = New RowAfterArgs(m_CurrentRowIndex)
                    Me.m_Grid.OnRowValidated(argsAfterRowValidated)
                End If

                'BEFORE ROW LEAVE
                argsBeforeRowLeave = New RowBeforeLeaveArgs(m_CurrentRowIndex, Value)
                Me.m_Grid.OnBeforeRowLeave(argsBeforeRowLeave)
                If argsBeforeRowLeave.Cancel Then
                    Exit Property
                End If
            End If
            If RowIsValid(Value) Then
                'BEFORE ROW ENTER
                argsBeforeRowEnter = New RowBeforeEnterArgs(Value, m_CurrentRowIndex)
                Me.m_Grid.OnBeforeRowEnter(argsBeforeRowEnter)
                If argsBeforeRowEnter.Cancel Then
                    Exit Property
                End If
            End If

            If RowIsValid(m_CurrentRowIndex) Then
                'AFTER ROW LEAVE
                argsAfterRowLeave = New RowAfterArgs(m_CurrentRowIndex)
                Me.m_Grid.OnAfterRowLeave(argsAfterRowLeave)
            End If

            m_CurrentRowIndex = Value
            If RowIsValid(Value) Then
                'AFTER ROW ENTER
                argsAfterRowEnter = New RowAfterArgs(Value)
                Me.m_Grid.OnAfterRowEnter(argsAfterRowEnter)
            End If
            m_Grid.RefreshMe()
        End Set
    End Property
    ''' <summary>
    ''' Sets the field directly, without events or redraw, for callers that must undo a move
    ''' silently.
    ''' </summary>
    Friend Sub F_RestoreCurrentRow(ByVal nOldCurrentRowIndex As Int32)
        m_CurrentRowIndex = nOldCurrentRowIndex
    End Sub
    ''' <summary>
    ''' Empties the row entries, the index map, cell data, merges, errors, row headers and the
    ''' editor. Top and bottom are set to -1 rather than 0, so layout must be rebuilt, for example
    ''' by CheckingValidation, before they are used.
    ''' </summary>
    Public Overloads Sub Clear() Implements IRows.Clear
        MyBase.Clear()
        m_RowIndexColl.Clear()
        m_Grid.CellsInfo.Clear()
        m_Grid.MergedRanges.Clear()

        m_Grid.F_ClearEditingControl()

        m_Grid.CellErrors.Clear()
        m_Grid.RowHeadersInfo.Clear()

        m_TopRowIndex = -1
        m_BottomRowIndex = -1
        m_BottomWholeVisibleRowIdx = -1

        m_CurrentRowIndex = -1
        m_Grid.ClearErrors()
        m_Grid.RefreshMe()
    End Sub

    ''' <summary>
    ''' With the default -1 this appends; otherwise later rows shift down by one.
    ''' </summary>
    Public Function Insert(Optional ByVal nInsertAt As Int32 = -1) As ExportedRow Implements IRows.Insert
        Dim nRowIndex As Int32
        F_Insert("", nInsertAt, nRowIndex)
        Return New ExportedRow(m_Grid, nRowIndex)
    End Function
#End Region

    ''' <summary>
    ''' Does nothing for invalid indices or moving a row onto itself. Identity values are renumbered
    ''' over the span between the two positions, since every row in it changes index.
    ''' </summary>
    Public Sub MoveTo(ByVal MoveRowIndex As Int32, ByVal DestRowIndex As Int32) Implements IRows.MoveTo
        If Not RowIsValid(MoveRowIndex) OrElse Not RowIsValid(DestRowIndex) OrElse MoveRowIndex = DestRowIndex Then Exit Sub

        m_RowIndexColl.MoveTo(MoveRowIndex, DestRowIndex)
        UpdateIdenfityValues(MoveRowIndex, DestRowIndex)
        RefreshMe()

        Dim argsMoveRowAfter As New MoveRowArgs(MoveRowIndex, DestRowIndex)
        Grid.OnAfterMoveRow(argsMoveRowAfter)
    End Sub
    ''' <summary>
    ''' Accepts anything F_GetIndex can resolve. Only the two swapped rows change position, so only
    ''' those two are renumbered.
    ''' </summary>
    Public Sub Swap(ByVal vRowA As Object, ByVal vRowB As Object) Implements IRows.Swap
        Dim RowIndexA As Int32
        Dim RowIndexB As Int32
        RowIndexA = F_GetIndex(vRowA)
        RowIndexB = F_GetIndex(vRowB)
        If Not RowIsValid(RowIndexA) OrElse Not RowIsValid(RowIndexB) OrElse RowIndexA = RowIndexB Then Exit Sub

        m_RowIndexColl.Swap(RowIndexA, RowIndexB)
        UpdateIdenfityValues(RowIndexA, RowIndexA)
        UpdateIdenfityValues(RowIndexB, RowIndexB)
        RefreshMe()
    End Sub
    ''' <summary>
    ''' Empties each entry's property collection but keeps the RowInfo entries themselves.
    ''' </summary>
    Public Sub ClearProperties() Implements IRows.ClearProperties
        Dim i As Integer
        Dim oProperties As GridPropertyCollection
        For i = 0 To InnerCount() - 1
            oProperties = m_ObjectList.Values(i).InnerProperties
            If Not oProperties Is Nothing Then
                oProperties.Clear()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds a row set from mixed arguments. "a-b" adds a range, "a,b,c" adds each trimmed
    ''' non-blank item, any other non-blank string is added alone, and numbers are added as they
    ''' are. For example "2-5" calls AddRange("2","5") and " 1, 3 " adds "1" and "3". A string with
    ''' two dashes, such as "1-2-3", splits into three parts and adds nothing. Other types are
    ''' ignored.
    ''' </summary>
    Public ReadOnly Property Range(ByVal ParamArray vFieldArray() As Object) As ExportedRows Implements IRows.Range
        Get
            Dim aFieldSplit() As String
            Dim nTmp As Int32
            Dim oResult As New ExportedRows(Grid, -1, -1)

            Dim col1, col2 As String
            Dim fd As String
            Dim aRowSplit() As String
            Dim ifd As Object
            Dim nRow As Int32

            If vFieldArray Is Nothing Then Return oResult

            fd = ""
            For nRow = 0 To vFieldArray.GetUpperBound(0)
                ifd = vFieldArray(nRow)
                If TypeOf ifd Is String Then
                    fd = CType(ifd, String)
                    ' The dash test comes first, so a string containing both '-' and ',' is
                    ' handled as a range.
                    If InStr(fd, "-", CompareMethod.Text) > 0 Then
                        aFieldSplit = Split(fd, "-")
                        If aFieldSplit.GetUpperBound(0) = 1 Then
                            col1 = Trim(aFieldSplit(0))
                            col2 = Trim(aFieldSplit(1))
                            If Len(col1) > 0 AndAlso Len(col2) > 0 Then
                                oResult.AddRange(col1, col2)
                            End If
                        End If
                    ElseIf InStr(fd, ",", CompareMethod.Text) Then
                        aRowSplit = Split(fd, ",")
                        For nTmp = 0 To aRowSplit.GetUpperBound(0)
                            aRowSplit(nTmp) = Trim(aRowSplit(nTmp))
                            If Len(aRowSplit(nTmp)) > 0 Then
                                oResult.Add(aRowSplit(nTmp))
                            End If
                        Next
                    Else
                        fd = Trim(fd)
                        If Len(fd) > 0 Then
                            oResult.Add(fd)
                        End If
                    End If
                ElseIf IsNumeric(ifd) Then
                    oResult.Add(ifd)
                End If
            Next
            Return oResult
        End Get
    End Property
    ''' <summary>
    ''' Covers 0 to Count - 1; with no rows this is 0 to -1.
    ''' </summary>
    Public ReadOnly Property All() As ExportedRows Implements IRows.All
        Get
            Return New ExportedRows(m_Grid, LBound(), UBound())
        End Get
    End Property

    'Default row height

    Public Property DefaultRowHeight() As Int32 Implements IRows.DefaultRowHeight
        Get
            Return m_DefaultRowHeight
        End Get
        Set(ByVal Value As Int32)
            ' Only rows without their own RowInfo use this value, since GetRowHeight prefers the
            ' entry's Height. The change event reports row 0 with the old and new heights.
            If Value = m_DefaultRowHeight Then Exit Property
            Dim args As CRowHeightChangeArgs
            Dim nOld As Int32 = m_DefaultRowHeight
            m_DefaultRowHeight = Value
            args = New CRowHeightChangeArgs(0, nOld, Value)
            Grid.OnDefaultRowHeightChanged(args)
            RefreshMe()
        End Set
    End Property

#Region "row location/index"
    ''' <summary>
    ''' Zoomed Y of a row's top edge, in three cases. For a non-frozen row scrolled above the top,
    ''' heights are subtracted upward from the frozen block's edge. For a row below BottomRowIndex,
    ''' heights are added from the last whole visible row. For any other row, the inner method adds
    ''' heights down from the top. Off-screen rows therefore get Y values outside the clip area.
    ''' </summary>
    Friend Function CalcRowTopZoomed(ByVal nRowIndex As Integer, ByVal Area As RectArea) As Int32
        Dim zoom As Single
        Dim nTop As Int32
        Dim nBottom As Int32
        Dim nTmp As Int32
        Dim idx As Int32
        zoom = m_Grid.Zoom
        nTop = CInt(Area.ClipRect.Top * zoom)
        nBottom = CInt(Area.ClipRect.Bottom * zoom)
        If nRowIndex >= m_FrozenCount AndAlso nRowIndex < TopRowIndex Then
            nTop = CInt(nTop + FrozenHeight(False) * zoom)
            For idx = TopRowIndex - 1 To nRowIndex Step -1
                nTop = CInt(nTop - GetRowHeight(idx) * zoom)
            Next
        Else
            If nRowIndex > BottomRowIndex Then
                nTmp = BottomWholeVisibleRowIdx()
                nTop = InnerCalcRowTopZoomed(nTmp, Area)
                For idx = nTmp To nRowIndex - 1
                    nTop = CInt(nTop + GetRowHeight(idx) * zoom)
                Next
            Else
                nTop = InnerCalcRowTopZoomed(nRowIndex, Area)
            End If
        End If
        Return nTop
    End Function
    ''' <summary>
    ''' Unzoomed version of CalcRowTopZoomed with the same three cases. Example: top row 10, row 8,
    ''' no frozen rows, heights 100 and clip top 0 give 0 - 100 - 100 = -200.
    ''' </summary>
    Friend Function CalcRowTop(ByVal nRowIndex As Integer, ByVal Area As RectArea) As Int32
        Dim Top As Int32
        Dim Bottom As Int32
        Dim nTmp As Int32
        Dim idx As Int32
        Top = Area.ClipRect.Top
        Bottom = Area.ClipRect.Bottom
        If nRowIndex >= m_FrozenCount AndAlso nRowIndex < TopRowIndex Then
            Top += FrozenHeight(False)
            For idx = TopRowIndex - 1 To nRowIndex Step -1
                Top -= GetRowHeight(idx)
            Next
        Else
            If nRowIndex > BottomRowIndex Then
                nTmp = BottomWholeVisibleRowIdx()
                Top = InnerCalcRowTop(nTmp, Area)
                For idx = nTmp To nRowIndex - 1
                    Top += GetRowHeight(idx)
                Next
            Else
                Top = InnerCalcRowTop(nRowIndex, Area)
            End If
        End If


        Return Top
    End Function

    ''' <summary>
    ''' For frozen rows, heights are added from row 0. Otherwise it starts below the frozen block
    ''' and adds heights from TopRowIndex. The loop stops once past the clip bottom, so rows far
    ''' below all get a Y just past the bottom.
    ''' </summary>
    Private Function InnerCalcRowTopZoomed(ByVal nRowIndex As Integer, ByVal Area As RectArea) As Int32
        Dim zoom As Single
        Dim Top As Int32
        Dim Bottom As Int32
        Dim idx As Int32
        zoom = m_Grid.Zoom
        Top = CInt(Area.ClipRect.Top * zoom)
        Bottom = CInt(Area.ClipRect.Bottom * zoom)
        If nRowIndex < m_FrozenCount Then
            For idx = 0 To nRowIndex - 1
                Top = CInt(Top + GetRowHeight(idx) * zoom)
            Next
        Else
            Top += FrozenHeight(True)
            For idx = TopRowIndex To nRowIndex - 1
                Top = CInt(Top + GetRowHeight(idx) * zoom)
                If Top > Bottom Then
                    Exit For
                End If
            Next
        End If
        Return Top
    End Function

    ''' <summary>
    ''' Same walk unzoomed. The bottom limit is the clip bottom divided by the zoom, and as in the
    ''' zoomed version the loop stops early once past it.
    ''' </summary>
    Private Function InnerCalcRowTop(ByVal nRowIndex As Integer, ByVal Area As RectArea) As Int32
        Dim Top As Int32
        Dim Bottom As Int32
        Dim idx As Int32
        Top = Area.ClipRect.Top
        Bottom = Area.ClipRect.Bottom / m_Grid.Zoom
        If nRowIndex < m_FrozenCount Then
            For idx = 0 To nRowIndex - 1
                Top += GetRowHeight(idx)
            Next
        Else
            Top += FrozenHeight(False)
            For idx = TopRowIndex To nRowIndex - 1
                Top += GetRowHeight(idx)
                If Top > Bottom Then
                    Exit For
                End If
            Next
        End If
        Return Top
    End Function
    ''' <summary>
    ''' Hit-tests a zoomed Y: frozen rows first, then TopRowIndex to BottomRowIndex. It returns -1
    ''' when there are no rows or Y is above the area, and -2 when Y is below the area or past the
    ''' last drawn row. Example with zoom 1, clip top 0, frozen row 0 of height 100, top row 5 and
    ''' heights 100: Y 150 misses row 0 (0..100) and hits row 5 (100..200).
    ''' </summary>
    Friend Function CalcRowIndex(ByVal Y As Int32, ByVal Area As RectArea) As Int32
        Dim idx As Int32
        Dim zoom As Single
        Dim Top As Int32
        Dim Height As Int32
        Dim C2 As Int32

        If Count < 1 Then Return -1 'Error

        zoom = m_Grid.Zoom
        If Y < Area.ClipRect.Top * zoom Then Return -1 'Error

        If Y > Area.ClipRect.Bottom Then Return -2 'Error

        Top = CInt(Area.ClipRect.Top * zoom)

        For idx = 0 To m_FrozenCount - 1
            Height = CInt(GetRowHeight(idx) * zoom)
            C2 = Top + Height
            If Y >= Top AndAlso Y < C2 Then
                Return idx
            End If
            Top += Height
        Next

        ' TopRowIndex can be -1 after Clear, so negative indices are skipped inside the loop.
        For idx = m_TopRowIndex To m_BottomRowIndex
            If idx > -1 Then
                Height = CInt(GetRowHeight(idx) * zoom)
                C2 = Top + Height
                If Y >= Top AndAlso Y < C2 Then
                    Return idx
                End If
                Top += Height
            End If
        Next
        If Y >= Top Then Return -2
        Return -1 'Error
    End Function
    ''' <summary>
    ''' Rows outside the visible range are estimated with the default height instead of their real
    ''' heights. With top row 10, row 7 and default 100, the result is clip top - 300. With bottom
    ''' row 20 and row 22, it is clip bottom + 100.
    ''' </summary>
    Friend Function RowToY(ByVal nRowIndex As Int32, ByVal Area As RectArea) As Int32
        If nRowIndex < m_TopRowIndex AndAlso nRowIndex >= m_FrozenCount Then
            Return Area.ClipRect.Top - (m_TopRowIndex - nRowIndex) * GetDefaultHeight()
        ElseIf nRowIndex > m_BottomRowIndex Then
            Return Area.ClipRect.Bottom + (nRowIndex - m_BottomRowIndex - 1) * GetDefaultHeight()

        End If
        Return CalcRowTop(nRowIndex, Area)
    End Function
    Friend Function YToRowIndex(ByVal Y As Int32, ByVal Area As RectArea) As Int32

        Return CalcRowIndex(Y, Area)

    End Function

    ''' <summary>
    ''' Finds the row whose lower border is near Y, for row resizing. The hit zone runs from 3
    ''' pixels above the zoomed edge to 1 pixel below it, so for an edge at 100, Y 97 to 101 returns
    ''' that row; otherwise -1.
    ''' </summary>
    Friend Function YToResizeRowIndex(ByVal Y As Int32, ByVal Area As RectArea) As Int32
        Dim idx As Int32
        Dim zoom As Single
        Dim Top As Int32
        Dim Height As Int32
        Dim C2 As Int32

        zoom = m_Grid.Zoom
        Top = CInt(Area.ClipRect.Top * zoom)

        For idx = 0 To m_FrozenCount - 1
            Height = CInt(GetRowHeight(idx) * zoom)
            C2 = Top + Height
            If Y >= C2 - 3 And Y <= C2 + 1 Then Return idx
            Top += Height
        Next

        For idx = TopRowIndex To BottomRowIndex
            Height = CInt(GetRowHeight(idx) * zoom)
            C2 = Top + Height
            If Y >= C2 - 3 And Y <= C2 + 1 Then Return idx
            Top += Height
        Next
        Return -1
    End Function
#End Region
    ''' <summary>
    ''' Fixed limits for row height in this collection.
    ''' </summary>
    Public Function MinRowHeight() As Int32
        Return 10
    End Function
    Public Function MaxRowHeight() As Int32
        Return 100
    End Function

    ''' <summary>
    ''' Skips hidden rows; -1 when no visible row exists above.
    ''' </summary>
    Public Function PreviousVisibleRowIndex(ByVal RowIndex As Int32) As Int32
        Dim i As Int32
        For i = RowIndex - 1 To 0 Step -1
            If GetVisible(i) Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Skips hidden rows; -1 when no visible row exists below.
    ''' </summary>
    Public Function NextVisibleRowIndex(ByVal RowIndex As Int32) As Int32
        Dim i As Int32
        For i = RowIndex + 1 To Count - 1
            If GetVisible(i) Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Scrolls one visible row down. If there is none, the top stays where it is, and the result is
    ''' capped at the grid's vertical scrollbar maximum.
    ''' </summary>
    Public Function NextTopRowIndex(ByVal nTopRowIndex As Int32) As Int32
        Dim nResult As Int32 = nTopRowIndex
        Dim i As Int32
        For i = nTopRowIndex + 1 To Count - 1
            If GetVisible(i) Then
                nResult = i
                Exit For
            End If
        Next
        If nResult > m_Grid.GetVSMaxValue Then nResult = m_Grid.GetVSMaxValue
        Return nResult
    End Function

    ''' <summary>
    ''' Next row that is both visible and not read-only, using the same defaults as GetVisible and
    ''' GetReadOnly; -1 if none.
    ''' </summary>
    Public Function NextEditableRowIndex(ByVal RowIndex As Int32) As Int32
        Dim i As Int32
        For i = RowIndex + 1 To Count - 1
            If GetVisible(i) AndAlso Not GetReadOnly(i) Then
                Return i
            End If
        Next
        Return -1
    End Function
    Public Sub RefreshMe()
        If Not m_Grid Is Nothing Then m_Grid.RefreshMe()
    End Sub
    ''' <summary>
    ''' Values outside 0 to 10 are ignored without error. TopRowIndex is not adjusted here;
    ''' CheckingValidation raises it to the new minimum later.
    ''' </summary>
    Public Property FrozenCount() As Int32 Implements IRows.FrozenCount
        Get
            Return m_FrozenCount
        End Get
        Set(ByVal Value As Int32)
            If Value >= 0 AndAlso Value <= 10 Then
            Else
                Exit Property
            End If
            If m_FrozenCount = Value Then Exit Property
            m_FrozenCount = Value
            RefreshMe()
        End Set
    End Property

    ''' <summary>
    ''' With bZoom, rounding happens after each row, so the total can differ from the unzoomed sum
    ''' times the zoom. Heights 25 and 25 at zoom 1.5 give CInt(37.5) = 38 and then CInt(75.5) = 76,
    ''' while 50 * 1.5 = 75.
    ''' </summary>
    Friend Function FrozenHeight(Optional ByVal bZoom As Boolean = False) As Int32
        Dim nResult As Int32 = 0
        Dim zoom As Single
        Dim i As Int32
        If bZoom Then
            zoom = m_Grid.Zoom
            For i = 0 To m_FrozenCount - 1
                nResult = CInt(nResult + GetRowHeight(i) * zoom)
            Next
        Else
            For i = 0 To m_FrozenCount - 1
                nResult += GetRowHeight(i)
            Next
        End If
        Return nResult
    End Function

    ''' <summary>
    ''' Clamps an index to the existing rows. With no rows, UBound is -1, so the result is -1.
    ''' </summary>
    Friend Sub F_AdjustRowIndex(ByRef rtRowIndex As Int32)
        If rtRowIndex < 0 Then
            rtRowIndex = 0
        End If
        If rtRowIndex > UBound() Then
            rtRowIndex = UBound()
        End If
    End Sub
    Friend Sub OnBeforeSaving()
        If m_Grid.Cells.IsBindingToDataSource() Then
        End If
    End Sub
    ''' <summary>
    ''' After a save with a data source, every bound row is marked as original data, so later edits
    ''' can be told apart from saved values.
    ''' </summary>
    Friend Sub OnAfterSaving()
        If m_Grid.Cells.IsBindingToDataSource() Then
            For nRowIndex As Int32 = LBound() To LastUsedRowIndex()
                If GetIsBinding(nRowIndex) Then
                    If Not GetIsOrigin(nRowIndex) Then
                        m_Grid.Rows.[Item](nRowIndex).IsOrigin = True
                    End If
                End If
            Next
        End If
    End Sub

#Region "ValidatingTRigger - Editing - Saves file"
    ''' <summary>
    ''' Searches names in the RowInfo entries, so only rows that have an entry can match.
    ''' </summary>
    Public Function Contains(ByVal sRowName As String) As Boolean Implements IRows.Contains
        Return ContainsName(sRowName)
    End Function
    ''' <summary>
    ''' Uses SetIn_Item, so asking for a row's trigger creates a RowInfo for that row if it had
    ''' none.
    ''' </summary>
    Public Function GetValidatedTrigger(ByVal nRowIndex As Int32) As beldeLio.lbnCommon.Triggers.RowValidatedTrigger
        Return SetIn_Item(nRowIndex).ValidatedTrigger
    End Function
    Public Function GetValidatingTrigger(ByVal nRowIndex As Int32) As beldeLio.lbnCommon.Triggers.RowValidatingTrigger
        Return SetIn_Item(nRowIndex).ValidatingTrigger
    End Function
    ''' <summary>
    ''' Read-only check: it never creates an entry or a trigger, and is true only for an existing
    ''' trigger that reports IsOK.
    ''' </summary>
    Friend Function HasValidatedTrigger(ByVal nRowIndex As Int32) As Boolean
        Dim oRowInfo As RowInfo = GetOut_Item(nRowIndex)
        If oRowInfo Is Nothing Then Return False
        If Not oRowInfo.F_ValidatedTrigger Is Nothing Then
            Return oRowInfo.F_ValidatedTrigger.IsOK
        End If
        Return False
    End Function
    Friend Function HasValidatingTrigger(ByVal nRowIndex As Int32) As Boolean
        Dim oRowInfo As RowInfo = GetOut_Item(nRowIndex)
        If oRowInfo Is Nothing Then Return False
        If Not oRowInfo.F_ValidatingTrigger Is Nothing Then
            Return oRowInfo.F_ValidatingTrigger.IsOK
        End If
        Return False
    End Function
#End Region

    ''' <summary>
    ''' Read back in exactly the order Write stores fields: eight layout values, the index map, then
    ''' a count and that many RowInfo records. Changing one method without the other corrupts saved
    ''' grids.
    ''' </summary>
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements beldeLio.IReadWrite.Read
        Dim nCount As Int32
        Dim oRowInfo As RowInfo
        Dim i As Int32
        ' Clear empties the grid first, and the fields it reset are then overwritten from the
        ' stream.
        Clear()
        m_TopRowIndex = rd.ReadInt32
        m_BottomRowIndex = rd.ReadInt32
        m_BottomWholeVisibleRowIdx = rd.ReadInt32
        m_FrozenCount = rd.ReadInt32
        m_DefaultRowHeight = rd.ReadInt32
        m_Calulated = rd.ReadBoolean
        m_MaxTopRowIdx = rd.ReadInt32
        m_CurrentRowIndex = rd.ReadInt32
        m_RowIndexColl.Read(rd)

        nCount = rd.ReadInt32
        ' A count of 0 or less loads no row entries.
        If nCount > 0 Then
            For i = 0 To nCount - 1
                oRowInfo = New RowInfo(Grid)
                oRowInfo.Read(rd)
                ' Entries are keyed by the ID stored in each record, so they link back to the
                ' index map that was just read.
                InnerAdd(oRowInfo.ID, oRowInfo.Name, oRowInfo, -1, -1)
            Next
        End If
    End Sub
    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements beldeLio.IReadWrite.Write
        Dim nCount As Int32
        Dim i As Int32
        wt.Write(m_TopRowIndex)
        wt.Write(m_BottomRowIndex)
        wt.Write(m_BottomWholeVisibleRowIdx)
        wt.Write(m_FrozenCount)
        wt.Write(m_DefaultRowHeight)
        wt.Write(m_Calulated)
        wt.Write(m_MaxTopRowIdx)
        wt.Write(m_CurrentRowIndex)
        m_RowIndexColl.Write(wt)
        ' Only rows that have a RowInfo entry are written, so the count can be smaller than the
        ' number of rows.
        nCount = InnerCount()
        wt.Write(nCount)
        For i = 0 To nCount - 1
            Me.Values(i).Write(wt)
        Next
    End Sub

    ''' <summary>
    ''' Linear search over display positions through the grid's row interface; it returns the first
    ''' row whose name matches exactly, or -1.
    ''' </summary>
    Public Function FindByName(ByVal sRowName As String) As Integer Implements IRows.FindByName
        Dim nRowIndex As Int32
        Dim oRows As beldeLio.lbnCommon.IRows = Grid.Rows
        For nRowIndex = 0 To Count - 1
            If oRows(nRowIndex).Name = sRowName Then
                Return nRowIndex
            End If
        Next
        Return -1
    End Function

End Class
End Namespace
