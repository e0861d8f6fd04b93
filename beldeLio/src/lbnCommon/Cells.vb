' Keeps the grid's per-cell state and paints its cell area. Cell objects live in a dictionary
' keyed by memory position (row ID and column ID rather than display index); getCell creates and
' stores them on first access, and GetOut_Item only looks them up. The SetIn_ and GetOut_ helpers
' translate between display indexes and those IDs through the row and column index collections
' passed to the constructor. Binding a DataTable, DataSet or IDataSource rebuilds columns and rows
' from it, and cells on bound rows and columns become BindCell instances that read and write
' through the source. Draw splits the visible area into frozen and scrolling regions, paints each
' cell with properties merged from grid, row, column, cell and merged range, then draws the focus
' outline; Read and Write persist only the stored cells' text.
Imports beldeLio.Enums
Imports beldeLio.elriRel

Namespace lbnCommon

    'class Cells
    Public Class Cells
        Implements ICells
        Implements beldeLio.elriRel.IDraw
        Implements IReadWrite

        ''' <summary>
        ''' Sparse store: only positions that have been accessed through getCell or Read hold a
        ''' cell. Keys are memory positions (row ID, column ID), as produced by
        ''' SetIn_MemoryPosition, not display indexes.
        ''' </summary>
        Private m_Cells As Dictionary(Of Position, lbnCommon.CellBase)

        'DataSource
        Private m_DataSource As Object
        ''' <summary>
        ''' Setting a non-null value wraps it with CreateIDataSource and rebuilds columns and rows;
        ''' setting Nothing clears the grid. The raw object is stored even when its type is
        ''' unsupported, in which case the wrapper is Nothing and BindDataSource returns without
        ''' touching the grid.
        ''' </summary>
        Public Property DataSource() As Object Implements ICells.DataSource
            Get
                Return m_DataSource
            End Get
            Set(ByVal value As Object)

                m_DataSource = value
                If value Is Nothing = False Then
                    m_IDataSource = CreateIDataSource(m_DataSource)
                    BindDataSource(m_IDataSource)
                Else
                    Grid.Clear()
                End If

            End Set
        End Property
        ''' <summary>
        ''' Refreshes only the rows from a new source and leaves the columns built by an earlier
        ''' bind in place. The current cell is put back where it was whenever that position is still
        ''' valid afterwards.
        ''' </summary>
        Public Sub UpdateDataSource(ByVal oDatasource As Object)

            Dim nColIndex As Integer
            Dim nRowIndex As Integer
            ' Captured before the rows are cleared so the current cell can be restored at the end;
            ' e.g. a current cell at (4, 2) is restored only if Grid.RowIsValid still accepts row
            ' 4 and Grid.ColumnIsValid still accepts column 2 after the rebuild.
            nRowIndex = Grid.CurrentRowIndex
            nColIndex = Grid.CurrentColumnIndex

            Dim oSource As IDataSource = CreateIDataSource(oDatasource)
            ' An object that CreateIDataSource cannot wrap leaves the stored object, the wrapper
            ' and the grid unchanged.
            If oDatasource IsNot Nothing AndAlso oSource Is Nothing Then
                Exit Sub
            End If
            m_DataSource = oDatasource
            ' Passing Nothing drops the stored object, which makes IsBindingToDataSource return
            ' False, and empties the rows; the columns stay as they were.
            If oDatasource Is Nothing Then
                m_Grid.Rows.Clear()
                Exit Sub
            End If
            m_IDataSource = oSource

            Dim oRowInfo As RowInfo

            Dim i As Integer
            Dim oDataRow As DataRow
            Dim nRowsCount As Integer

            Dim tSource As IDataSource
            ' OnBindingDatasource and BeginUpdate open a bracket around the whole rebuild that
            ' EndUpdate and OnBindedDatasource close at the end of the method.
            m_Grid.OnBindingDatasource()
            m_Grid.BeginUpdate()
            tSource = m_IDataSource
            m_Grid.Rows.Clear()
            ' IsBinding stays True only while bound rows are added. AddBindedRow may return
            ' Nothing, and such source rows are skipped without a name or origin flag.
            m_RowsInfo.IsBinding = True
            ' RowsCount - 1 is the last index, so an empty source gives -1 and the loop body never
            ' runs.
            nRowsCount = tSource.RowsCount - 1
            For i = 0 To nRowsCount
                oDataRow = TryCast(tSource.GetRow(i), DataRow)
                oRowInfo = m_RowsInfo.AddBindedRow(tSource.GetRow(i))
                If oRowInfo Is Nothing Then Continue For
                oRowInfo.Name = tSource.RowName(i)
                oRowInfo.IsOrigin = True
            Next i
            AutoAddLastEmptyRow()
            m_Grid.CurrentCell.Refresh()
            m_RowsInfo.IsBinding = False
            tSource = Nothing

            ' Row and column are restored independently, so a still-valid column is kept even when
            ' the old row no longer exists.
            If Grid.RowIsValid(nRowIndex) Then
                Grid.CurrentRowIndex = nRowIndex
            End If
            If Grid.ColumnIsValid(nColIndex) Then
                Grid.CurrentColumnIndex = nColIndex
            End If
            ' EndUpdate(False) and OnBindedDatasource close the bracket opened before the rows
            ' were cleared.
            m_Grid.EndUpdate(False)
            m_Grid.OnBindedDatasource()

        End Sub
        ''' <summary>
        ''' Keeps a blank row after the data for entering new rows. A row is appended when the grid
        ''' has no used row (LastUsedRowIndex below 0) or when the last used row is not empty by
        ''' IsNullOrEmpty(True); nothing happens if the grid is read-only or disallows user-added
        ''' rows.
        ''' </summary>
        Friend Sub AutoAddLastEmptyRow()

            Dim nNewRowID As Integer
            If m_Grid.AllowUserToAddRows AndAlso m_Grid.ReadOnly = False Then
                nNewRowID = m_Grid.Rows.LastUsedRowIndex
                If nNewRowID < 0 Then
                    m_Grid.Rows.Add("")
                Else
                    If m_Grid.Rows(nNewRowID).IsNullOrEmpty(True) = False Then
                        m_Grid.Rows.Add("")
                    End If
                End If
            End If

        End Sub
        ''' <summary>
        ''' True only when both the raw object and its IDataSource wrapper exist. An unsupported
        ''' object assigned to DataSource leaves the wrapper Nothing and so reads as unbound.
        ''' </summary>
        Public Function IsBindingToDataSource() As Boolean Implements ICells.IsBindingToDataSource
            If m_DataSource Is Nothing OrElse m_IDataSource Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Full bind. It clears the rows and configures the grid for bound data. It then creates
        ''' one column per source column, with a data type, input filter, length limit and alignment
        ''' derived from that column's type, and finally adds one row per source row.
        ''' UpdateDataSource repeats only the row half of this.
        ''' </summary>
        Private Sub BindDataSource(ByVal oDatasource As IDataSource)

            If oDatasource Is Nothing Then
                Exit Sub
            End If
            m_Grid.OnBindingDatasource()
            m_Grid.BeginUpdate()
            m_Grid.Rows.Clear()
            Dim tNetGrid As NetGrid
            tNetGrid = m_Grid

            ' Bound grids use plain captions, fixed row heights, no user sorting and visible row
            ' errors; ClearErrors removes errors left from earlier data.
            tNetGrid.ColumnHeadersInfo.CaptionType = ColumnCaptionType.NormalCaption
            tNetGrid.AllowUserToResizeRows = False
            tNetGrid.AllowUserToSortRows = False
            tNetGrid.AutoShowRowErrors = True
            tNetGrid.ClearErrors()

            tNetGrid = Nothing

            'Columns
            Dim bSetDecimal As Boolean
            ' bSetDecimal and bSetMinus are declared outside the loop, so their values carry over
            ' between columns. Every numeric branch of the Select below sets both before they are
            ' read, so a carried-over value never reaches a numeric column's filter.
            bSetDecimal = False

            Dim bSetMinus As Boolean
            Dim nMaxLengh As Integer
            Dim sLimitedText As String
            Dim oColIndex As Integer
            Dim tDataBindColumn As ColumnInfo
            sLimitedText = ""
            nMaxLengh = 0
            Dim oRowsInfo As RowInfo

            Dim tSource As IDataSource
            tSource = oDatasource


            Dim nIndex As Integer
            For nIndex = 0 To tSource.ColumnsCount - 1
                ' AddBindedColumn may decline a source column by returning Nothing; that column is
                ' then skipped and receives no settings.
                Dim oBindedColumn As ExportedColumn = m_ColumnsInfo.AddBindedColumn(nIndex, tSource.ColumnName(nIndex))
                If oBindedColumn Is Nothing Then Continue For
                tDataBindColumn = oBindedColumn.ColumnInfo
                ' This relies on the new column being the last one in m_ColumnsInfo, because the
                ' same index later selects the grid column whose alignment is set.
                oColIndex = m_ColumnsInfo.Count - 1
                tDataBindColumn.Text = tSource.ColumnText(nIndex)
                ' Every bound column is given width 0 here; this loop assigns no other width.
                tDataBindColumn.Width = 0
                tDataBindColumn.SysDataType = tSource.ColumnDataType(nIndex)

                ' Read for every type, not just strings, and clamped below, so numeric and date
                ' columns can also receive a length limit.
                nMaxLengh = tSource.ColumnMaxLength(nIndex)
                ' The type is matched by its string form; e.g. a source column whose type reads
                ' "System.Int32" takes the integer branch, while any name not listed, such as
                ' "System.Guid", falls to Case Else and is treated as text.
                Select Case tSource.ColumnDataType(nIndex).ToString()
                    Case "System.String"
                        tDataBindColumn.DataType = NetGridDataType.DTString
                        nMaxLengh = tSource.ColumnMaxLength(nIndex)
                    Case "System.Decimal", "System.Single", "System.Double"
                        tDataBindColumn.DataType = NetGridDataType.DTNumeric
                        bSetDecimal = True
                        bSetMinus = True
                    Case "System.Int16", "System.Int32", "System.Int64"
                        tDataBindColumn.DataType = NetGridDataType.DTNumeric
                        bSetDecimal = False
                        bSetMinus = True
                    Case "System.Byte", "System.UInt16", "System.UInt32", "System.UInt64"
                        tDataBindColumn.DataType = NetGridDataType.DTNumeric
                        bSetDecimal = False
                        bSetMinus = False
                    ' Booleans become numeric columns that accept digits and a minus sign.
                    Case "System.Boolean"
                        tDataBindColumn.DataType = NetGridDataType.DTNumeric
                        bSetDecimal = False
                        bSetMinus = True
                    Case "System.DateTime"
                        tDataBindColumn.DataType = NetGridDataType.DTDateTime
                        tDataBindColumn.TextFormat = m_Grid.DefaultDateFormat
                    Case Else
                        tDataBindColumn.DataType = NetGridDataType.DTString
                End Select
                ' Negative limits and limits above 10000 both become 0; e.g. -1 and 20000 each
                ' give 0, while 255 is kept unchanged.
                If nMaxLengh < 0 Then
                    nMaxLengh = 0
                End If
                If nMaxLengh > 10000 Then
                    nMaxLengh = 0
                End If

                tDataBindColumn.MaxLength = nMaxLengh
                ' FieldName is the source column name, the same name that was given to
                ' AddBindedColumn.
                tDataBindColumn.FieldName = tSource.ColumnName(nIndex)

                Dim tColumn As ExportedColumn
                tColumn = m_Grid.Columns(oColIndex)
                ' The input filter and alignment follow the grid data type just chosen: numeric
                ' and date columns are right-aligned, all others left-aligned.
                Select Case tDataBindColumn.DataType
                    Case NetGridDataType.DTDateTime
                        ' Date columns accept digits, '-' and '/'.
                        tDataBindColumn.LimitedText = "-0123456789/"
                        tColumn.HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Right

                    Case NetGridDataType.DTNumeric
                        ' Rebuilt for each numeric column from the two flags. A Double column gets
                        ' "0123456789.-", an Int32 column gets "0123456789-", and a UInt16 or Byte
                        ' column gets only the digits.
                        sLimitedText = "0123456789"
                        If bSetDecimal = True Then
                            sLimitedText = sLimitedText & "."
                        End If
                        If bSetMinus = True Then
                            sLimitedText = sLimitedText & "-"
                        End If
                        tDataBindColumn.LimitedText = sLimitedText
                        tColumn.HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Right
                    Case Else
                        tColumn.HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Left
                End Select
            Next nIndex

            'Rows
            Dim nRowsCount As Integer

            ' Same row pass as in UpdateDataSource, with IsBinding set only while the bound rows
            ' are added.
            m_RowsInfo.IsBinding = True
            nRowsCount = tSource.RowsCount - 1
            For nIndex = 0 To nRowsCount
                oRowsInfo = m_RowsInfo.AddBindedRow(tSource.GetRow(nIndex))
                If oRowsInfo Is Nothing Then Continue For
                oRowsInfo.Name = tSource.RowName(nIndex)
                oRowsInfo.IsOrigin = True
            Next nIndex
            AutoAddLastEmptyRow()
            ' After a bind that produced rows, the current cell is moved to row 0, column 0.
            If m_RowsInfo.Count > 0 Then
                m_Grid.CurrentCell = m_Grid.Cells(0, 0)
            End If
            m_RowsInfo.IsBinding = False

            tSource = Nothing
            ' EndUpdate and OnBindedDatasource close the bracket opened at the top of the method.
            m_Grid.EndUpdate(False)
            m_Grid.OnBindedDatasource()

        End Sub
        ''' <summary>
        ''' Copies a source into the grid as cell text, starting at the given row and column and
        ''' growing the column and row collections as needed. Values are written through each cell's
        ''' Text rather than through AddBindedColumn or AddBindedRow. Negative start indexes are
        ''' treated as 0.
        ''' </summary>
        Public Sub InsertDataSource(ByVal oDatasource As IDataSource, ByVal nInsertAtRow As Integer, ByVal nInsertAtColumn As Integer) Implements ICells.InsertDataSource

            Dim nIndex As Integer
            Dim nColIndex As Integer
            Dim oColumn As ExportedColumn
            Dim oRowsInfo As RowInfo
            Dim nMaxIndex As Integer

            Dim tSource As IDataSource
            If nInsertAtRow < 0 Then
                nInsertAtRow = 0
            End If
            If nInsertAtColumn < 0 Then
                nInsertAtColumn = 0
            End If
            m_Grid.BeginUpdate()
            tSource = oDatasource
            ' When the start column lies past the end, the column count is first raised to the
            ' start index, so the inserted block begins exactly at that index.
            If nInsertAtColumn > Me.m_ColumnsInfo.Count - 1 Then
                Me.m_ColumnsInfo.Count = nInsertAtColumn
            End If

            nMaxIndex = m_ColumnsInfo.Count - 1
            For nIndex = 0 To tSource.ColumnsCount - 1
                ' Appends only the columns that fall beyond the current last index. For example,
                ' with 3 columns, inserting 4 source columns at column 2 keeps column 2, adds 3
                ' more and ends with 6 columns covering indexes 2 to 5.
                If nIndex + nInsertAtColumn > nMaxIndex Then
                    oColumn = m_ColumnsInfo.Add(tSource.ColumnName(nIndex), tSource.ColumnText(nIndex), 0)
                End If
            Next nIndex

            ' Rows grow the same way; each added row takes its name from the source row it will
            ' hold.
            If nInsertAtRow > Me.m_RowsInfo.Count - 1 Then
                Me.m_RowsInfo.Count = nInsertAtRow
            End If

            nMaxIndex = m_RowsInfo.Count - 1
            For nIndex = 0 To tSource.RowsCount - 1
                If nIndex + nInsertAtRow > nMaxIndex Then
                    oRowsInfo = m_RowsInfo.F_Add(tSource.RowName(nIndex))
                End If

            Next nIndex
            For nIndex = 0 To tSource.RowsCount - 1
                For nColIndex = 0 To tSource.ColumnsCount - 1
                    ' Each value goes through CType to String and is set as the cell's Text, so
                    ' the target cells receive text whatever the source column type.
                    Me(nInsertAtRow + nIndex, nInsertAtColumn + nColIndex).Text = (CType(tSource.GetBindValue(nIndex, nColIndex), String))
                Next nColIndex
                ' Inserted rows are flagged as origin rows, as bound rows are.
                m_RowsInfo.SetIn_Item(nInsertAtRow + nIndex).IsOrigin = True
            Next nIndex

            tSource = Nothing
            m_Grid.EndUpdate(False)

        End Sub
        ''' <summary>
        ''' Accepts any object that CreateIDataSource can wrap; for objects it cannot wrap,
        ''' including Nothing, the method returns without changing anything.
        ''' </summary>
        Public Sub InsertDataSource(ByVal oDatasource As Object, ByVal nInsertAtRow As Integer, ByVal nInsertAtColumn As Integer) Implements ICells.InsertDataSource

            Dim tSource As IDataSource
            tSource = CreateIDataSource(oDatasource)
            If tSource Is Nothing Then
                Exit Sub
            End If
            Me.InsertDataSource(tSource, nInsertAtRow, nInsertAtColumn)

        End Sub
        ''' <summary>
        ''' Wraps supported inputs: a DataTable directly, a DataSet through its first table, and an
        ''' existing IDataSource as it is. Arrays, Nothing and all other objects give Nothing, which
        ''' callers treat as not bindable.
        ''' </summary>
        Friend Function CreateIDataSource(ByVal oDatasource As Object) As IDataSource
            If TypeOf oDatasource Is System.Data.DataTable Then
                Return New DataTableDataSource(Me.Grid, CType(oDatasource, System.Data.DataTable))
            ElseIf TypeOf oDatasource Is System.Data.DataSet Then
                ' A DataSet binds only its first table; any other tables are ignored.
                Return New DataTableDataSource(Me.Grid, CType(oDatasource, System.Data.DataSet).Tables(0))
            ElseIf TypeOf oDatasource Is System.Array Then
                Return Nothing
            ElseIf TypeOf oDatasource Is IDataSource Then
                Return CType(oDatasource, IDataSource)
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Returns the stored cell for a memory position and creates one on first access. A
        ''' BindCell is made only when both the row info and the column info exist and report
        ''' binding and a data source is present; otherwise a plain Cell is made. The kind is
        ''' therefore fixed at first access and stays until Clear empties the store.
        ''' </summary>
        Friend Function getCell(ByVal tMemPosition As Position) As lbnCommon.CellBase

            Dim tCell As CellBase
            Dim tColumnInfo As ColumnInfo
            Dim tRowInfo As RowInfo

            If m_Cells.ContainsKey(tMemPosition) = True Then
                Return m_Cells(tMemPosition)
            End If

            tRowInfo = m_RowsInfo.F_InnerItem(tMemPosition.Row)
            tColumnInfo = m_ColumnsInfo.F_InnerItem(tMemPosition.Column)
            If tRowInfo Is Nothing = False AndAlso tColumnInfo Is Nothing = False AndAlso tRowInfo.IsBinding = True AndAlso tColumnInfo.IsBinding = True Then
                If m_IDataSource Is Nothing = False Then
                    tCell = New lbnCommon.BindCell(Me.m_Grid)
                Else
                    tCell = New lbnCommon.Cell(Me.m_Grid)
                End If
            Else
                tCell = New lbnCommon.Cell(Me.m_Grid)
            End If
            ' Stored so that every later call for this position returns this same instance.
            m_Cells.Add(tMemPosition, tCell)
            Return tCell

        End Function
        ''' <summary>
        ''' Same as the overload above, but the caller supplies the row and column infos, which
        ''' skips the two F_InnerItem lookups.
        ''' </summary>
        Friend Function getCell(ByVal tMemPosition As Position, ByVal oRowInfo As RowInfo, ByVal oColumnInfo As ColumnInfo) As lbnCommon.CellBase

            Dim tCell As CellBase
            Dim tColumnInfo As ColumnInfo
            Dim tRowInfo As RowInfo

            If m_Cells.ContainsKey(tMemPosition) = True Then
                Return m_Cells(tMemPosition)
            End If

            tRowInfo = oRowInfo
            tColumnInfo = oColumnInfo
            If tRowInfo Is Nothing = False AndAlso tColumnInfo Is Nothing = False AndAlso tRowInfo.IsBinding = True AndAlso tColumnInfo.IsBinding = True Then
                If m_IDataSource Is Nothing = False Then
                    tCell = New lbnCommon.BindCell(Me.m_Grid)
                Else
                    tCell = New lbnCommon.Cell(Me.m_Grid)
                End If
            Else
                tCell = New lbnCommon.Cell(Me.m_Grid)
            End If
            m_Cells.Add(tMemPosition, tCell)
            Return tCell

        End Function
        Public Function ContainsKey(ByVal tMemPosition As Position) As Boolean

            Return m_Cells.ContainsKey(tMemPosition)

        End Function
        ''' <summary>
        ''' The row, column and index collections are passed in and stored; only the cell dictionary
        ''' and the cell control manager are created here.
        ''' </summary>
        Public Sub New(ByVal p_Grid As NetGrid, ByVal oRowsInfo As RowInfoCollection, ByVal oColumnsInfo As ColumnInfoCollection, ByVal oRowIndexColl As RowIndexCollection, ByVal oColumnIndexColl As ColumnIndexCollection)

            m_Cells = New Dictionary(Of Position, CellBase)
            m_Grid = p_Grid
            m_RowsInfo = oRowsInfo
            m_ColumnsInfo = oColumnsInfo
            m_RowIndexColl = oRowIndexColl
            m_ColumnIndexColl = oColumnIndexColl
            ' The manager supplies the per-column controllers that DrawOne uses to paint cell
            ' contents.
            m_CellControlMgr = New Controllers.CellControlManager(m_Grid)

        End Sub

        Private m_Grid As NetGrid
        Public ReadOnly Property Grid() As NetGrid
            Get
                Return m_Grid
            End Get
        End Property
        Private m_CellControlMgr As Controllers.CellControlManager
        Friend ReadOnly Property CellControlMgr() As Controllers.CellControlManager
            Get
                Return m_CellControlMgr
            End Get
        End Property
#Region "TwoIndex"
        Private m_RowIndexColl As RowIndexCollection
        Private m_ColumnIndexColl As ColumnIndexCollection

#Region "Position and Memory Position"
        ''' <summary>
        ''' Maps a display row and column index to the memory IDs used as dictionary keys, through
        ''' GetRowID and GetColumnID.
        ''' </summary>
        Friend Function SetIn_MemoryPosition(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Position
            Dim oPos As Position
            oPos = New Position(m_RowIndexColl.GetRowID(nRowIndex), m_ColumnIndexColl.GetColumnID(nColumnIndex))
            Return oPos
        End Function


        Friend Function SetIn_MemoryPosition(ByVal tCellPosition As Position) As Position
            Return Me.SetIn_MemoryPosition(tCellPosition.Row, tCellPosition.Column)
        End Function

        ''' <summary>
        ''' Builds a position from the indexer values of the two index collections at the given
        ''' indexes, rather than through GetRowID and GetColumnID as SetIn_MemoryPosition does.
        ''' </summary>
        Friend Function GetOut_MemoryPosition(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Position
            Dim oPos As Position
            oPos = New Position(m_RowIndexColl(nRowIndex), m_ColumnIndexColl(nColumnIndex))
            Return oPos
        End Function

        Friend Function GetOut_MemoryPosition(ByVal tCellPosition As Position) As Position
            Return Me.GetOut_MemoryPosition(tCellPosition.Row, tCellPosition.Column)
        End Function

        ''' <summary>
        ''' Tolerant form of GetOut_MemoryPosition: negative indexes pass through unmapped and only
        ''' non-negative ones are looked up. For example, (-1, 3) becomes (-1, indexer value at
        ''' column 3), and (-1, -1) is returned unchanged.
        ''' </summary>
        Friend Function GetOut_MemoryPositionErr(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Position
            Dim oPos As Position

            If nRowIndex > -1 AndAlso nColumnIndex > -1 Then
                Return Me.GetOut_MemoryPosition(nRowIndex, nColumnIndex)
            ElseIf nRowIndex < 0 AndAlso nColumnIndex > -1 Then
                oPos = New Position(nRowIndex, m_ColumnIndexColl(nColumnIndex))
                Return oPos
            ElseIf nRowIndex > -1 AndAlso nColumnIndex < 0 Then
                oPos = New Position(m_RowIndexColl(nRowIndex), nColumnIndex)
                Return oPos
            Else
                oPos = New Position(nRowIndex, nColumnIndex)
                Return oPos
            End If
        End Function
        ''' <summary>
        ''' Same pass-through rule for negative indexes as GetOut_MemoryPositionErr, applied to the
        ''' SetIn mapping.
        ''' </summary>
        Friend Function SetIn_MemoryPositionErr(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Position
            Dim oPos As Position

            If nRowIndex > -1 AndAlso nColumnIndex > -1 Then
                Return Me.SetIn_MemoryPosition(nRowIndex, nColumnIndex)
            ElseIf nRowIndex < 0 AndAlso nColumnIndex > -1 Then
                oPos = New Position(nRowIndex, m_ColumnIndexColl.GetColumnID(nColumnIndex))
                Return oPos
            ElseIf nRowIndex > -1 AndAlso nColumnIndex < 0 Then
                oPos = New Position(m_RowIndexColl.GetRowID(nRowIndex), nColumnIndex)
                Return oPos
            Else
                oPos = New Position(nRowIndex, nColumnIndex)
                Return oPos
            End If

        End Function
#End Region
#Region "Get & Set Cell"
        ''' <summary>
        ''' Looks up the stored cell for a display position. On a miss nothing is stored: a new
        ''' BindCell is returned when both the row and the column are binding, and Nothing
        ''' otherwise. Unlike getCell, it does not check whether a data source is present.
        ''' </summary>
        Friend Function SetIn_Item(ByVal nRowIndex As Integer, ByVal nColIndex As Integer) As CellBase

            Dim tMemPosition As Position
            tMemPosition = SetIn_MemoryPosition(nRowIndex, nColIndex)

            Dim tCell As CellBase
            Dim tColumnInfo As ColumnInfo
            Dim tRowInfo As RowInfo

            If m_Cells.ContainsKey(tMemPosition) = True Then
                Return m_Cells(tMemPosition)
            End If

            tRowInfo = m_RowsInfo.F_InnerItem(tMemPosition.Row)
            tColumnInfo = m_ColumnsInfo.F_InnerItem(tMemPosition.Column)
            If tRowInfo Is Nothing = False AndAlso tColumnInfo Is Nothing = False AndAlso tRowInfo.IsBinding = True AndAlso tColumnInfo.IsBinding = True Then
                tCell = New lbnCommon.BindCell(Me.m_Grid)
                Return tCell
            Else
                Return Nothing
            End If

        End Function
        ''' <summary>
        ''' The stored cell at (row, column), created when missing.
        ''' </summary>
        Friend Function F_NewCell(ByVal nRowIndex As Integer, ByVal nColIndex As Integer, ByVal nCount As Integer) As CellBase
            Return SetIn_Item(nRowIndex, nColIndex)
        End Function

        Friend Function SetIn_Item(ByVal oCellPosition As Position) As CellBase

            Return SetIn_Item(oCellPosition.Row, oCellPosition.Column)

        End Function
        ''' <summary>
        ''' Takes memory IDs, not display indexes, and wraps them in a Position for the lookup.
        ''' </summary>
        Friend Function GetOut_Item(ByVal nRowID As Integer, ByVal nColumnID As Integer) As CellBase

            Return GetOut_Item(New Position(nRowID, nColumnID))

        End Function
        ''' <summary>
        ''' Lookup only: unlike getCell it never creates a cell, so an untouched position gives
        ''' Nothing.
        ''' </summary>
        Friend Function GetOut_Item(ByVal oMemPos As Position) As CellBase
            If m_Cells.ContainsKey(oMemPos) = True Then
                Return m_Cells(oMemPos)
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Row and column may be given in any form that F_GetIndex accepts. Each access builds a
        ''' new ExportedCell wrapper around the resolved indexes.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal vRow As Object, ByVal vColumn As Object) As ExportedCell Implements ICells.Item
            Get
                Dim nColumnIndex As Integer
                Dim nRowIndex As Integer
                nRowIndex = m_RowsInfo.F_GetIndex(vRow)
                nColumnIndex = m_ColumnsInfo.F_GetIndex(vColumn)
                Return New ExportedCell(m_Grid, Me, nRowIndex, nColumnIndex)
            End Get
        End Property
#End Region
#End Region

#Region "DataSource Access"

        Private m_IDataSource As IDataSource
        Public ReadOnly Property IDataSource() As IDataSource Implements ICells.IDataSource
            Get
                Return m_IDataSource
            End Get
        End Property
        ''' <summary>
        ''' Requires a bound source, because m_IDataSource is used without a Nothing check.
        ''' </summary>
        Friend Function GetBindValue(ByVal DataSourceRow As Object, ByVal DataSourceColumnIndex As Integer) As Object

            Return Me.m_IDataSource.GetBindValue(DataSourceRow, DataSourceColumnIndex)

        End Function
        ''' <summary>
        ''' Returns False when nothing is bound; otherwise it returns whatever the source's
        ''' FormatBindStyle returns for this row and column.
        ''' </summary>
        Friend Function FormatBindStyle(ByVal DataSourceRow As Object, ByVal DataSourceColumnIndex As Integer, ByVal oDrawingStyle As Style) As Boolean

            If m_IDataSource Is Nothing Then
                Return False
            Else
                Return m_IDataSource.FormatBindStyle(DataSourceRow, DataSourceColumnIndex, oDrawingStyle)
            End If

        End Function
        ''' <summary>
        ''' Writes a value back to the source. For numeric and date columns, a value that
        ''' GlobalIsNullOrEmpty judges empty is stored as DBNull, so a cleared numeric or date cell
        ''' becomes a database null. Other column types receive the value unchanged.
        ''' </summary>
        Friend Sub SetBindValue(ByVal DataSourceRow As Object, ByVal DataSourceColumnIndex As Integer, ByVal value As Object)

            ' One index serves both as the grid column whose DataType is checked and as the source
            ' column written, so the two orders have to agree for the conversion to match the
            ' target.
            Select Case m_Grid.Columns(DataSourceColumnIndex).DataType
                Case NetGridDataType.DTNumeric
                    If GlobalIsNullOrEmpty(value) Then
                        Me.m_IDataSource.SetBindValue(DataSourceRow, DataSourceColumnIndex, System.Convert.DBNull)
                    Else
                        Me.m_IDataSource.SetBindValue(DataSourceRow, DataSourceColumnIndex, value)
                    End If

                Case NetGridDataType.DTDateTime
                    If GlobalIsNullOrEmpty(value) Then
                        Me.m_IDataSource.SetBindValue(DataSourceRow, DataSourceColumnIndex, System.Convert.DBNull)
                    Else
                        Me.m_IDataSource.SetBindValue(DataSourceRow, DataSourceColumnIndex, value)
                    End If
                Case Else
                    Me.m_IDataSource.SetBindValue(DataSourceRow, DataSourceColumnIndex, value)
            End Select

        End Sub
#End Region


#Region "Drawing"
        Private m_RowsInfo As RowInfoCollection
        Private m_ColumnsInfo As ColumnInfoCollection

        ''' <summary>
        ''' Collects the properties that apply to a cell. It starts from a collection built from the
        ''' grid-level properties and unions in, in this order, the row's, the column's, the cell's
        ''' own, and then those the merged ranges contribute for this position.
        ''' </summary>
        Friend Function GetOut_DrawingProperties(ByVal oCell As ExportedCell) As GridPropertyCollection

            Dim oProperties As New GridPropertyCollection(m_Grid.Properties)
            Dim tCell As ExportedCell = oCell
            Dim tMergedRange As MergedRange = oCell.MergedRange
            ' For a cell inside a merged range, the cell-level properties come from the range's
            ' start cell, so every cell of the range shares them.
            If Not tMergedRange Is Nothing AndAlso oCell.Equals(tMergedRange.StartRowIndex, tMergedRange.StartColumnIndex) = False Then
                tCell = New ExportedCell(m_Grid, Me, tMergedRange.StartRowIndex, tMergedRange.StartColumnIndex)
            End If
            oProperties.Union(m_RowsInfo.InnerProperties(oCell.RowIndex))
            oProperties.Union(m_ColumnsInfo.InnerProperties(oCell.ColumnIndex))
            If Not tCell Is Nothing Then
                oProperties.Union(tCell.InnerProperties)
            End If
            Dim oMergedRanges As MergedRangeCollection
            oMergedRanges = m_Grid.MergedRanges
            oMergedRanges.F_UnionProperties(oCell.RowIndex, oCell.ColumnIndex, oProperties)

            Return oProperties

        End Function
        ''' <summary>
        ''' Resolved style for one cell, without selection colors or data-source formatting.
        ''' </summary>
        Friend Function F_GetCellStyle(ByVal oCell As ExportedCell) As Style

            Dim oProperties As GridPropertyCollection
            oProperties = GetOut_DrawingProperties(oCell)
            Return SetIn_DrawingStyle(oProperties)

        End Function
        ''' <summary>
        ''' Bundles everything needed to paint one cell: the clip rect (widened to the merged range
        ''' if there is one), the cell whose content is painted (the range's start cell), the merged
        ''' properties and the resulting style.
        ''' </summary>
        Friend Function F_GetCellDrawingArgs(ByVal oCell As ExportedCell) As CellDrawingFactorArgs

            Dim DrawingProperties As New GridPropertyCollection(m_Grid.Properties)
            Dim DrawingClipRect As Rectangle = m_Grid.F_CellClipRect(oCell)

            Dim DrawingCell As ExportedCell = oCell
            Dim oMergedRange As MergedRange = oCell.MergedRange

            UpdateCellCalcFactors(oCell, oMergedRange, DrawingCell, DrawingProperties, DrawingClipRect)

            Dim DrawingStyle As Style = SetIn_DrawingStyle(DrawingProperties)
            Return New CellDrawingFactorArgs(oCell, DrawingCell, DrawingClipRect, DrawingProperties, DrawingStyle)

        End Function
        ''' <summary>
        ''' Shared step of the drawing paths. For a merged cell it replaces rtClipRect with the
        ''' whole range's rect and, when the cell is not the range's top-left, replaces
        ''' rtDrawingCell with that top-left cell. It then unions row, column, drawing-cell and
        ''' merged-range properties into rtProperties.
        ''' </summary>
        Friend Sub UpdateCellCalcFactors(ByVal oCell As ExportedCell, ByVal oMergedRange As MergedRange, ByRef rtDrawingCell As ExportedCell, ByRef rtProperties As GridPropertyCollection, ByRef rtClipRect As Rectangle)

            If Not oMergedRange Is Nothing Then
                rtClipRect = F_RangeClipRect(oMergedRange)
                If oCell.Equals(oMergedRange.StartRowIndex, oMergedRange.StartColumnIndex) = False Then
                    rtDrawingCell = New ExportedCell(m_Grid, Me, oMergedRange.StartRowIndex, oMergedRange.StartColumnIndex)
                End If
            End If

            ' Row and column properties come from oCell's own position, while the cell-level
            ' properties come from rtDrawingCell.
            rtProperties.Union(m_RowsInfo.InnerProperties(oCell.RowIndex))
            rtProperties.Union(m_ColumnsInfo.InnerProperties(oCell.ColumnIndex))
            If Not rtDrawingCell Is Nothing Then
                rtProperties.Union(rtDrawingCell.InnerProperties)
            End If
            Dim oMergedRanges As MergedRangeCollection
            oMergedRanges = m_Grid.MergedRanges
            oMergedRanges.F_UnionProperties(oCell.RowIndex, oCell.ColumnIndex, rtProperties)

        End Sub

        ''' <summary>
        ''' With no properties it returns m_Grid.DefaultCellStyle directly instead of building a new
        ''' Style; otherwise it builds a Style from the default and applies the properties to it.
        ''' </summary>
        Friend Function GetOut_DrawingStyle(ByVal oProperties As GridPropertyCollection) As Style

            If oProperties Is Nothing OrElse oProperties.Count <= 0 Then
                Return m_Grid.DefaultCellStyle
            Else
                Dim DrawingStyle As New Style(m_Grid.DefaultCellStyle)
                oProperties.UpdateStyle(DrawingStyle)
                Return DrawingStyle
            End If

        End Function
        ''' <summary>
        ''' Like GetOut_DrawingStyle, except that a new Style is constructed even when there are no
        ''' properties.
        ''' </summary>
        Friend Function SetIn_DrawingStyle(ByVal oProperties As GridPropertyCollection) As Style

            Dim DrawingStyle As New Style(m_Grid.DefaultCellStyle)
            If oProperties Is Nothing OrElse oProperties.Count <= 0 Then
                Return DrawingStyle
            Else
                oProperties.UpdateStyle(DrawingStyle)
                Return DrawingStyle
            End If

        End Function
        ''' <summary>
        ''' Paints one cell from e. A merged range is painted once per pass: the first of its cells
        ''' to arrive draws the whole range and marks it DrawingMergedCell, and later cells of that
        ''' range return at the top. Draw resets these marks when it finishes.
        ''' </summary>
        Friend Sub DrawOne(ByVal e As beldeLio.elriRel.DrawArgs)

            Dim oMergedRange As MergedRange = e.DrawingCell.MergedRange

            If Not oMergedRange Is Nothing AndAlso oMergedRange.DrawingState = MergedRangeDrawingState.DrawingMergedCell Then
                Exit Sub
            End If

            Dim DrawingProperties As GridPropertyCollection = e.DrawingProperties
            Dim DrawingCell As ExportedCell = e.DrawingCell
            Dim DrawingClipRect As Rectangle = e.ClipRect

            ' e.DrawingCell is the wrapper that DrawCellsRange repositions for each cell.
            ' DrawingCell may be replaced by the range's start cell, and DrawingProperties starts
            ' from e.DrawingProperties, which DrawCellsRange restores from the grid properties
            ' whenever its Changed flag is set.
            UpdateCellCalcFactors(e.DrawingCell, oMergedRange, DrawingCell, DrawingProperties, DrawingClipRect)
            ' Only a merged cell changes the clip rect stored back in e, widening it to the full
            ' range.
            If Not oMergedRange Is Nothing Then
                e.ClipRect = DrawingClipRect
            End If
            ' Selection colors are applied last, after the row, column, cell and range properties.
            F_UpdateSelectedProperties(DrawingCell, DrawingProperties)
            Dim DrawingStyle As Style = GetOut_DrawingStyle(DrawingProperties)
            ' Bound formatting uses the row index from e and the column's BindingID as the source
            ' column index, and works on the already resolved style.
            If Not e.ColumnInfo Is Nothing Then
                Dim DrawingBindColumnIndex As Integer
                DrawingBindColumnIndex = e.ColumnInfo.BindingID
                Me.FormatBindStyle(e.RowIndex, DrawingBindColumnIndex, DrawingStyle)
            End If
            Dim g As ExtendedGraphics = e.ExGraphics
            With g
                ' The background and borders are drawn first, and the column's controller paints
                ' the content on top of them.
                .DrawCellInterior(DrawingStyle.Interior, e.ClipRect)
                .DrawBorder(DrawingStyle, e.ClipRect)
            End With

            Dim tColumn As ExportedColumn
            tColumn = m_Grid.Columns(e.ColumnIndex)
            Dim tControlController As Controllers.CellControllerBase

            ' The controller is chosen per column by the cell control manager from the grid column
            ' at e.ColumnIndex.
            tControlController = m_CellControlMgr.GetCellController(tColumn)
            tControlController.Draw(e, DrawingStyle)

            g = Nothing

            ' Marks the range as drawn so its remaining cells skip it in this pass.
            If Not oMergedRange Is Nothing Then
                oMergedRange.DrawingState = MergedRangeDrawingState.DrawingMergedCell
            End If

        End Sub
        Private Function F_IsSelected(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Boolean
            Return m_Grid.F_IsSelected(RowIndex, ColumnIndex)
        End Function
        ''' <summary>
        ''' Style-based variant. In FullRowSelect mode a selected cell gets the selection interior
        ''' and fore color; in every other mode nothing changes.
        ''' </summary>
        Private Sub F_UpdateSelectedProperties(ByVal oDrawingCell As ExportedCell, ByRef oDrawingStyle As Style)

            Dim oSelectionManager As SelectionManager
            If F_IsSelected(oDrawingCell.RowIndex, oDrawingCell.ColumnIndex) = True Then
                oSelectionManager = m_Grid.SelectionManager
                If oSelectionManager.SelectionMode = NetGridSelectionMode.FullRowSelect Then
                    oDrawingStyle.Interior.CopyFrom(oSelectionManager.SelectionInterior)
                    oDrawingStyle.ForeColor = oSelectionManager.SelectionForeColor
                End If
            End If

        End Sub
        ''' <summary>
        ''' Property-based variant, used by DrawOne. In FullRowSelect every selected cell gets the
        ''' selection fore color, fill color and fill pattern. In the other modes the current cell
        ''' is left out, so it keeps its normal colors while the rest of the selection is
        ''' highlighted.
        ''' </summary>
        Private Sub F_UpdateSelectedProperties(ByVal oDrawingCell As ExportedCell, ByRef oProperties As GridPropertyCollection)

            Dim oSelectionManager As SelectionManager
            If F_IsSelected(oDrawingCell.RowIndex, oDrawingCell.ColumnIndex) = True Then
                oSelectionManager = m_Grid.SelectionManager
                If oSelectionManager.SelectionMode = NetGridSelectionMode.FullRowSelect Then
                    oProperties.AddOrModify(GridPropertyID.ForeColor, oSelectionManager.SelectionForeColor)
                    oProperties.AddOrModify(GridPropertyID.FillColor, oSelectionManager.SelectionBackColor)
                    oProperties.AddOrModify(GridPropertyID.FillPattern, oSelectionManager.SelectionInterior.Pattern)
                Else
                    If Not m_Grid.CurrentCell.Equals(oDrawingCell) Then
                        oProperties.AddOrModify(GridPropertyID.ForeColor, oSelectionManager.SelectionForeColor)
                        oProperties.AddOrModify(GridPropertyID.FillColor, oSelectionManager.SelectionBackColor)
                        oProperties.AddOrModify(GridPropertyID.FillPattern, oSelectionManager.SelectionInterior.Pattern)
                    End If
                End If
            End If

        End Sub

#End Region

#Region "Cell Checking Valid"
        ''' <summary>
        ''' Checks display indexes against the row and column counts; e.g. with 5 rows, rows 0 to 4
        ''' pass, while row 5 and row -1 fail.
        ''' </summary>
        Public Function CellIsValid(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean Implements ICells.CellIsValid
            If nRowIndex > -1 AndAlso nColumnIndex > -1 Then
                If nRowIndex < m_RowsInfo.Count AndAlso nColumnIndex < m_ColumnsInfo.Count Then
                    Return True
                End If
            End If
            Return False
        End Function

        Public Function CellIsValid(ByVal oCellPosition As Position) As Boolean
            Return CellIsValid(oCellPosition.Row, oCellPosition.Column)

        End Function
#End Region

#Region "Cell Clip Rect"

        ''' <summary>
        ''' Clip rect of a cell, or of its whole merged range. rtDrawingCell is set to the range's
        ''' start cell only when oCell is inside a range but is not its start; otherwise it is left
        ''' as passed.
        ''' </summary>
        Friend Function F_GetCellCliprect(ByVal oCell As ExportedCell, ByRef rtDrawingCell As ExportedCell) As Rectangle
            Dim oMergedRange As MergedRange = oCell.MergedRange
            If Not oMergedRange Is Nothing Then
                If oCell.Equals(oMergedRange.StartRowIndex, oMergedRange.StartColumnIndex) = False Then
                    rtDrawingCell = New ExportedCell(m_Grid, Me, oMergedRange.StartRowIndex, oMergedRange.StartColumnIndex)
                End If
                Return F_RangeClipRect(oMergedRange)
            Else
                Return F_CellClipRect(oCell.RowIndex, oCell.ColumnIndex)
            End If

        End Function
        ''' <summary>
        ''' Same as the overload above, but without reporting the start cell.
        ''' </summary>
        Friend Function F_GetCellCliprect(ByVal oCell As ExportedCell) As Rectangle

            Dim oMergedRange As MergedRange = oCell.MergedRange
            If Not oMergedRange Is Nothing Then
                Return F_RangeClipRect(oMergedRange)
            Else
                Return F_CellClipRect(oCell.RowIndex, oCell.ColumnIndex)
            End If

        End Function

        ''' <summary>
        ''' Returns oCell itself when it is not merged or is the range's start cell; otherwise it
        ''' returns a new wrapper for the start cell.
        ''' </summary>
        Friend Function F_GetMergedStartCell(ByVal oCell As ExportedCell) As ExportedCell
            Dim oMergedRange As MergedRange = oCell.MergedRange
            If Not oMergedRange Is Nothing Then
                If oCell.Equals(oMergedRange.StartRowIndex, oMergedRange.StartColumnIndex) = False Then
                    Return New ExportedCell(m_Grid, Me, oMergedRange.StartRowIndex, oMergedRange.StartColumnIndex)
                End If
            End If
            Return oCell
        End Function

        Friend Function F_CellClipRect(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Rectangle

            Return m_Grid.F_CellClipRect(nRowIndex, nColumnIndex)

        End Function

        Friend Function F_RangeClipRect(ByVal RowIndex1 As Integer, ByVal ColumnIndex1 As Integer, ByVal RowIndex2 As Integer, ByVal ColumnIndex2 As Integer) As Rectangle

            Return m_Grid.F_RangeClipRect(RowIndex1, ColumnIndex1, RowIndex2, ColumnIndex2)

        End Function
        Friend Function F_RangeClipRect(ByVal oRectRange As MergedRange) As Rectangle

            Return m_Grid.F_RangeClipRect(oRectRange)

        End Function

#End Region

#Region "Find Merge"

        ''' <summary>
        ''' Forwarded to the grid, with inTempRanges passed through unchanged.
        ''' </summary>
        Friend Function F_FindMerge(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer, ByVal inTempRanges As Boolean) As MergedRange
            Return m_Grid.F_FindMerge(nRowIndex, nColumnIndex, inTempRanges)
        End Function
        Friend Function F_FindMerge(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As MergedRange

            Return m_Grid.F_FindMerge(nRowIndex, nColumnIndex)
        End Function

#End Region


#Region "CellApear Check"
        ''' <summary>
        ''' Delegates to the grid; DrawFocus uses it to skip the outline for a current cell outside
        ''' the visible area.
        ''' </summary>
        Public Function CellInVisibleArea(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean Implements ICells.CellInVisibleArea
            Return m_Grid.F_CellInVisibleArea(nRowIndex, nColumnIndex)
        End Function

#End Region

#Region "Focus"
        ''' <summary>
        ''' Draws the focus outline around the current cell, row or column, according to the
        ''' selection mode. Nothing is drawn when the current position is out of range, when its row
        ''' or column is hidden, or when it lies outside the visible area.
        ''' </summary>
        Friend Sub DrawFocus(ByVal e As beldeLio.elriRel.DrawArgs)

            Dim oFocusCellIndex As Integer
            Dim oFocusRowIndex As Integer
            oFocusRowIndex = m_RowsInfo.CurrentRowIndex
            oFocusCellIndex = m_ColumnsInfo.CurrentColumnIndex
            If CellIsValid(oFocusRowIndex, oFocusCellIndex) = False OrElse m_RowsInfo.GetVisible(oFocusRowIndex) = False OrElse m_ColumnsInfo.GetVisible(oFocusCellIndex) = False Then
                Exit Sub
            End If

            If CellInVisibleArea(oFocusRowIndex, oFocusCellIndex) = True Then

                Dim oFocusClipRect As Rectangle
                Dim m_nFocusBoderWidth As Integer

                Dim oSelectionManager As SelectionManager
                oSelectionManager = m_Grid.SelectionManager
                ' The outline is inflated by Weight - 1 on each side. For example, a Weight that
                ' evaluates to 3 inflates by 2, making the rectangle 4 units wider and 4 taller,
                ' while a Weight of 1 leaves it at the cell's size.
                m_nFocusBoderWidth = oSelectionManager.Focus.Weight - 1

                Select Case oSelectionManager.SelectionMode
                    Case NetGridSelectionMode.CellSelect
                        oFocusClipRect = m_Grid.F_CellClipRect(oFocusRowIndex, oFocusCellIndex)
                        Dim oTempRange As MergedRange
                        oTempRange = m_Grid.F_FindMerge(oFocusRowIndex, oFocusCellIndex)
                        ' A merged current cell gets the outline around the whole range rather
                        ' than around the single cell.
                        If oTempRange Is Nothing = False Then
                            oFocusClipRect = m_Grid.F_RangeClipRect(oTempRange)
                        End If

                        oFocusClipRect.Inflate(m_nFocusBoderWidth, m_nFocusBoderWidth)
                        e.ExGraphics.DrawRectBorders(oSelectionManager.Focus.ForcusBorder, oFocusClipRect)

                    Case NetGridSelectionMode.FullRowSelect
                        ' In full-row mode no outline is drawn when the focus line style or weight
                        ' is None; the full-column branch below makes no such check.
                        If oSelectionManager.Focus.LineStyle = Border.LineStyle.None Then
                        ElseIf oSelectionManager.Focus.Weight = Border.LineWeight.None Then
                        Else
                            oFocusClipRect = m_Grid.F_RowClipRect(oFocusRowIndex)
                            oFocusClipRect.Inflate(m_nFocusBoderWidth, m_nFocusBoderWidth)
                            e.ExGraphics.DrawRectBorders(oSelectionManager.Focus.ForcusBorder, oFocusClipRect)
                        End If

                    Case NetGridSelectionMode.FullColumnSelect
                        oFocusClipRect = m_Grid.F_ColumnClipRect(oFocusCellIndex)
                        oFocusClipRect.Inflate(m_nFocusBoderWidth, m_nFocusBoderWidth)
                        e.ExGraphics.DrawRectBorders(oSelectionManager.Focus.ForcusBorder, oFocusClipRect)

                    ' No focus outline is drawn when selection is off.
                    Case NetGridSelectionMode.None

                End Select
            End If

        End Sub
        ''' <summary>
        ''' IDraw entry point that forwards to DrawFocus.
        ''' </summary>
        Private Sub IDraw_DrawFocus(ByVal e As beldeLio.elriRel.DrawArgs) Implements beldeLio.elriRel.IDraw.DrawFocus
            Me.DrawFocus(e)
        End Sub
#End Region

#Region "Draw"

        ''' <summary>
        ''' Paints the cells of one region. The region's clip is cut from e.Area.ClipRect using the
        ''' frozen width and height: with an area of (0, 0, 500, 300), FrozenWidth 100 and
        ''' FrozenHeight 40, the top-left block is (0, 0, 100, 40), the frozen top rows (100, 0,
        ''' 400, 40), the frozen left columns (0, 40, 100, 260) and the body (100, 40, 400, 260).
        ''' Exceptions are swallowed, and the clip is restored in Finally.
        ''' </summary>
        Friend Sub DrawCellsRange(ByVal e As beldeLio.elriRel.DrawArgs, ByVal CellsRange As MergedRange, ByVal extendE As ExtendDrawingArgs)

            ' A range whose IsValid is False is skipped before any clip is set.
            If CellsRange.IsValid = False Then
                Exit Sub
            End If

            Dim nCellsLBound As Integer
            Dim clip As Rectangle
            Dim newClip As Rectangle

            Dim nWidth As Integer
            Dim nHeight As Integer

            Try

                nWidth = extendE.FrozenWidth
                nHeight = extendE.FrozenHeight
                clip = e.Area.ClipRect
                Select Case extendE.CellType 'Region
                    Case ExtendDrawingArgs.lbeCellType.LeftTopFrozen
                        newClip = New Rectangle(clip.X, clip.Y, nWidth, nHeight)
                    Case ExtendDrawingArgs.lbeCellType.LeftColumnFrozen
                        newClip = New Rectangle(clip.X, clip.Y + nHeight, nWidth, clip.Height - nHeight)
                    Case ExtendDrawingArgs.lbeCellType.TopRowFrozen
                        newClip = New Rectangle(clip.X + nWidth, clip.Y, clip.Width - nWidth, nHeight)
                    Case ExtendDrawingArgs.lbeCellType.RightColumnFrozen
                        ' Right frozen columns are cut from the right edge using the width given
                        ' for that region; with the example area and a width of 61, this is (439,
                        ' 40, 61, 260).
                        newClip = New Rectangle(clip.Right - nWidth, clip.Y + nHeight, nWidth, clip.Height - nHeight)
                    Case Else
                        newClip = New Rectangle(clip.X + nWidth, clip.Y + nHeight, clip.Width - nWidth, clip.Height - nHeight)
                End Select

                e.ExGraphics.SetClip(newClip)

                ' Paint all cells in display area
                Dim CellRowLastIndex, nCellRowIndex As Integer
                Dim CellColumnLastIndex, nCellColumnIndex As Integer
                Dim nCellColumnStartIndex As Integer
                Dim CellY As Integer
                Dim CellX As Integer
                Dim CellHeight As Integer
                Dim CellWidth As Integer
                Dim tCell As ExportedCell
                Dim tProperties As GridPropertyCollection

                nCellsLBound = CellsRange.StartRowIndex
                CellRowLastIndex = CellsRange.EndRowIndex
                nCellColumnStartIndex = CellsRange.StartColumnIndex
                CellColumnLastIndex = CellsRange.EndColumnIndex
                CellY = newClip.Top
                CellX = 0
                ' One ExportedCell is reused for every cell and repositioned with
                ' F_SetCellPosition, so no wrapper is allocated per cell.
                tCell = New ExportedCell(m_Grid, Me, 0, 0)
                tProperties = m_Grid.Properties
                ' Set once per region from the grid properties, then restored before a cell only
                ' when an earlier cell changed it.
                e.DrawingProperties = New GridPropertyCollection(tProperties)
                ' Cells are laid out edge to edge from the region's top-left corner. X restarts at
                ' the left edge for each row and grows by each drawn column's width; Y grows by
                ' each visible row's height. Hidden rows and columns take no space.
                For nCellRowIndex = nCellsLBound To CellRowLastIndex

                    CellX = newClip.Left

                    If m_RowsInfo.GetVisible(nCellRowIndex) = True Then
                        CellHeight = m_RowsInfo.GetRowHeight(nCellRowIndex)
                        e.RowIndex = nCellRowIndex
                        e.RowInfo = m_RowsInfo.GetOut_Item(nCellRowIndex)

                        ' A zero-height row draws no cells, and the Y step below adds 0 for it.
                        If CellHeight > 0 Then

                            For nCellColumnIndex = nCellColumnStartIndex To CellColumnLastIndex
                                If m_ColumnsInfo.GetVisible(nCellColumnIndex) = True Then
                                    CellWidth = m_ColumnsInfo.GetColumnDisplayWidth(nCellColumnIndex)
                                    e.ColumnIndex = nCellColumnIndex
                                    e.ColumnInfo = m_ColumnsInfo.GetOut_Item(nCellColumnIndex)
                                    tCell.F_SetCellPosition(nCellRowIndex, nCellColumnIndex, e.RowInfo, e.ColumnInfo)
                                    e.DrawingCell = tCell
                                    ' Zero-width columns are not drawn and do not advance X.
                                    If CellWidth > 0 Then
                                        With e
                                            .ClipRect.X = CellX
                                            .ClipRect.Y = CellY
                                            .ClipRect.Width = CellWidth
                                            .ClipRect.Height = CellHeight
                                        End With
                                        If e.DrawingProperties.Changed = True Then
                                            e.DrawingProperties.CopyFrom(tProperties)
                                        End If
                                        ' DrawOne may widen e.ClipRect to a merged range, but X
                                        ' still advances only by this cell's own width.
                                        DrawOne(e)
                                        CellX += CellWidth
                                    End If
                                End If
                            Next nCellColumnIndex
                        End If

                        CellY += CellHeight
                    End If
                Next nCellRowIndex
            Catch ex As Exception
            Finally
                ' Paired with the SetClip above; it runs whether or not drawing failed.
                e.ExGraphics.RestoreClip()
            End Try
        End Sub

        ''' <summary>
        ''' Paints the whole cell area in a fixed order: frozen top-left block, frozen top rows,
        ''' frozen left columns, scrolling body, right frozen columns, and finally the focus
        ''' outline. The body clip reaches the area's right edge, so the right frozen columns, drawn
        ''' afterwards, cover the body cells beneath them. The Finally block resets the merged-range
        ''' marks so the next pass draws each range again.
        ''' </summary>
        Friend Sub Draw(ByVal e As beldeLio.elriRel.DrawArgs)

            Try
                Dim nTopRowIndex, nBottomRowIndex As Integer
                Dim oCellsRange As MergedRange
                Dim nLeftColumnIndex, nRightColumnIndex As Integer
                Dim nFrozenWidth, nFrozenHeight As Integer
                Dim nFrozenRowCount, nFrozenColumnCount As Integer
                Dim tExtendArgs As ExtendDrawingArgs

                nTopRowIndex = m_RowsInfo.TopRowIndex
                nBottomRowIndex = m_RowsInfo.BottomRowIndex
                nLeftColumnIndex = m_ColumnsInfo.LeftColumnIndex
                nRightColumnIndex = m_ColumnsInfo.RightColumnIndex
                ' Prepares the merged ranges in the visible rows and columns before any region is
                ' drawn.
                Me.m_Grid.MergedRanges.F_GetRangesInVisibleArea(nTopRowIndex, nLeftColumnIndex, nBottomRowIndex, nRightColumnIndex)

                nFrozenWidth = m_ColumnsInfo.FrozenWidth
                nFrozenHeight = m_RowsInfo.FrozenHeight
                nFrozenRowCount = m_RowsInfo.FrozenCount
                nFrozenColumnCount = m_ColumnsInfo.FrozenCount

                Dim nRightFrozenWidth As Integer
                Dim nRightFrozenCount As Integer
                nRightFrozenWidth = m_ColumnsInfo.RightFrozenWidth
                nRightFrozenCount = m_ColumnsInfo.RightFrozenCount

                'drawing LeftTopFrozen
                tExtendArgs = New ExtendDrawingArgs(m_Grid, ExtendDrawingArgs.lbeCellType.LeftTopFrozen, nFrozenWidth, nFrozenHeight)
                ' The frozen ranges start at index 0; with no frozen rows or columns, their end
                ' index is -1.
                oCellsRange = New MergedRange(m_Grid, 0, 0, nFrozenRowCount - 1, nFrozenColumnCount - 1)

                DrawCellsRange(e, oCellsRange, tExtendArgs)
                'drawing TopRowFrozen
                tExtendArgs = New ExtendDrawingArgs(m_Grid, ExtendDrawingArgs.lbeCellType.TopRowFrozen, nFrozenWidth, nFrozenHeight)
                oCellsRange = New MergedRange(m_Grid, 0, nLeftColumnIndex, nFrozenRowCount - 1, nRightColumnIndex)
                DrawCellsRange(e, oCellsRange, tExtendArgs)

                'draw LeftColumnFrozen
                tExtendArgs = New ExtendDrawingArgs(m_Grid, ExtendDrawingArgs.lbeCellType.LeftColumnFrozen, nFrozenWidth, nFrozenHeight)
                oCellsRange = New MergedRange(m_Grid, nTopRowIndex, 0, nBottomRowIndex, nFrozenColumnCount - 1)
                DrawCellsRange(e, oCellsRange, tExtendArgs)

                'draw GridBodyCells
                tExtendArgs = New ExtendDrawingArgs(m_Grid, ExtendDrawingArgs.lbeCellType.GridBodyCells, nFrozenWidth, nFrozenHeight)
                oCellsRange = New MergedRange(m_Grid, nTopRowIndex, nLeftColumnIndex, nBottomRowIndex, nRightColumnIndex)
                DrawCellsRange(e, oCellsRange, tExtendArgs)

                If nRightFrozenCount > 0 Then
                    ' The right frozen region gets one extra unit of width and spans from
                    ' RightFrozenStartIndex to the last column.
                    tExtendArgs = New ExtendDrawingArgs(m_Grid, ExtendDrawingArgs.lbeCellType.RightColumnFrozen, nRightFrozenWidth + 1, nFrozenHeight)
                    oCellsRange = New MergedRange(m_Grid, nTopRowIndex, m_ColumnsInfo.RightFrozenStartIndex, nBottomRowIndex, m_ColumnsInfo.UBound)
                    DrawCellsRange(e, oCellsRange, tExtendArgs)
                End If

                'drawing Current Cell
                e.ExGraphics.SetClip(e.Area.ClipRect)
                DrawFocus(e)
                e.ExGraphics.RestoreClip()

            Catch ex As Exception

            Finally
                ' Runs even after an exception, so no range stays marked as drawn.
                m_Grid.MergedRanges.F_ResetDrawingStates()
            End Try

        End Sub
        Private Sub IDraw_Draw(ByVal e As beldeLio.elriRel.DrawArgs) Implements beldeLio.elriRel.IDraw.Draw
            Me.Draw(e)
        End Sub

#End Region

        ''' <summary>
        ''' Drops every stored cell; getCell later re-creates cells with the binding state current
        ''' at that time.
        ''' </summary>
        Public Sub Clear() Implements ICells.Clear

            m_Cells.Clear()

        End Sub
        ''' <summary>
        ''' Keeps the stored cells and their positions, and clears only each cell's value.
        ''' </summary>
        Public Sub ClearValue() Implements ICells.ClearValue

            Dim oPairCell As KeyValuePair(Of Position, CellBase)
            For Each oPairCell In m_Cells
                oPairCell.Value.ClearValue()
            Next

        End Sub

        ''' <summary>
        ''' Counts stored cells, not grid positions; untouched cells are not included.
        ''' </summary>
        Public Function Count() As Long Implements ICells.Count
            Return m_Cells.Count
        End Function

        ''' <summary>
        ''' True when the grid finds a merged range that covers the cell.
        ''' </summary>
        Public Function CellIsMerged(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean Implements ICells.CellIsMerged

            Return F_FindMerge(nRowIndex, nColumnIndex) Is Nothing = False

        End Function

        Public Sub Merge(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer, ByVal MergeRowsCount As Integer, ByVal MergeColumnsCount As Integer) Implements ICells.Merge

            m_Grid.Merge(RowIndex, ColumnIndex, MergeRowsCount, MergeColumnsCount)

        End Sub

        ''' <summary>
        ''' Moves right to the next visible column in the same row. When there is none, it wraps to
        ''' the next visible row and the column that NextVisibleColumnIndex returns for -1.
        ''' </summary>
        Public Function NextVisibleCell(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As ExportedCell Implements ICells.NextVisibleCell
            Dim i As Integer
            i = Me.m_ColumnsInfo.NextVisibleColumnIndex(ColumnIndex)
            If i > -1 Then
                Return New ExportedCell(m_Grid, Me, RowIndex, i)
            Else
                Dim i2 As Integer
                i2 = Me.m_RowsInfo.NextVisibleRowIndex(RowIndex)
                i = Me.m_ColumnsInfo.NextVisibleColumnIndex(-1)
                Return New ExportedCell(m_Grid, Me, i2, i)
            End If
        End Function
        ''' <summary>
        ''' Same wrap rule as NextVisibleCell, but for editable columns and rows. The column search
        ''' takes the row into account, and after wrapping it uses the new row.
        ''' </summary>
        Public Function NextEditableCell(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As ExportedCell Implements ICells.NextEditableCell
            Dim i As Integer
            i = Me.m_ColumnsInfo.NextEditableColumnIndex(ColumnIndex, RowIndex)
            If i > -1 Then
                Return New ExportedCell(m_Grid, Me, RowIndex, i)
            Else
                Dim i2 As Integer
                i2 = Me.m_RowsInfo.NextEditableRowIndex(RowIndex)
                i = Me.m_ColumnsInfo.NextEditableColumnIndex(-1, i2)
                Return New ExportedCell(m_Grid, Me, i2, i)
            End If
        End Function
        ''' <summary>
        ''' Value used for sorting. For a bound row in a bound column it reads the data source
        ''' through GetBindValue; otherwise it returns the stored cell's Value, or Nothing when no
        ''' cell is stored. Row IDs below 1 always give Nothing.
        ''' </summary>
        Friend Function F_GetSortValue(ByVal nRowID As Integer, ByVal oColumn As ExportedColumn) As Object
            If nRowID < 1 Then
                Return Nothing
            End If
            Dim oRowsInfo As RowInfo
            oRowsInfo = m_RowsInfo.F_InnerItem(nRowID)
            Dim bBindRow As Boolean
            bBindRow = False
            ' Both the column and the row info must report binding for the source to be used.
            If oRowsInfo Is Nothing = False AndAlso oColumn.IsBinding Then
                If oRowsInfo.IsBinding Then bBindRow = True
            End If

            If bBindRow Then
                ' The value at oRowsInfo(nRowID) is passed as the source row, and the column's
                ' DataSourceColumnIndex as the source column.
                Return GetBindValue(oRowsInfo(nRowID), oColumn.DataSourceColumnIndex)
            Else
                Dim tCell As CellBase
                tCell = GetOut_Item(nRowID, oColumn.ColumnID)
                If tCell Is Nothing Then
                    Return Nothing
                Else
                    Return tCell.Value
                End If
            End If
        End Function
        ''' <summary>
        ''' Treats Nothing and DBNull as empty; every other value, an empty string included, counts
        ''' as not empty.
        ''' </summary>
        Private Function ValueIsEmpty(ByVal value As Object) As Boolean
            If value Is Nothing OrElse IsDBNull(value) Then
                Return True
            Else
                Return False
            End If
        End Function

#Region "DataSource Replated Interface"
        ''' <summary>
        ''' Does nothing when unbound.
        ''' </summary>
        Public Sub ShowDataSourceErrors()
            If Me.IsBindingToDataSource Then
                Me.IDataSource.ShowErrors()
            End If
        End Sub
        ''' <summary>
        ''' False when unbound; otherwise it returns the source's HasErrors.
        ''' </summary>
        Public Function DataSourceHasErrors() As Boolean Implements ICells.DataSourceHasErrors
            If Me.IsBindingToDataSource Then
                Return Me.IDataSource.HasErrors
            Else
                Return False
            End If
        End Function
#End Region


#Region "exportedcells"
        ''' <summary>
        ''' Each of the four keys is resolved by F_GetIndex. ExportedCells takes start row, start
        ''' column, end row, end column, which differs from this property's parameter order.
        ''' </summary>
        Public ReadOnly Property Range(ByVal vStartRow As Object, ByVal vStartColumn As Object, ByVal vEndRow As Object, ByVal vEndColumn As Object) As ExportedCells Implements ICells.Range
            Get
                Dim nStartRowIndex As Integer
                Dim nEndRowIndex As Integer
                Dim nStartColumnIndex As Integer
                Dim nEndColumnIndex As Integer
                nStartRowIndex = Me.m_RowsInfo.F_GetIndex(vStartRow)
                nEndRowIndex = Me.m_RowsInfo.F_GetIndex(vEndRow)
                nStartColumnIndex = Me.m_ColumnsInfo.F_GetIndex(vStartColumn)
                nEndColumnIndex = Me.m_ColumnsInfo.F_GetIndex(vEndColumn)
                Return New ExportedCells(Me.Grid, nStartRowIndex, nStartColumnIndex, nEndRowIndex, nEndColumnIndex)
            End Get
        End Property

        ''' <summary>
        ''' Covers the rows and columns from LBound to UBound.
        ''' </summary>
        Public ReadOnly Property All() As ExportedCells Implements ICells.All
            Get
                Return New ExportedCells(Me.m_Grid, Me.m_RowsInfo.LBound, Me.m_ColumnsInfo.LBound, Me.m_RowsInfo.UBound, Me.m_ColumnsInfo.UBound)
            End Get
        End Property

#End Region


#Region "Read & Write"
        ''' <summary>
        ''' Replaces the stored cells with those in the stream. The format, as produced by Write, is
        ''' an Int64 count followed by that many pairs of a Position and a string. Each text is set
        ''' on a cell made by getCell, so whether it becomes a BindCell depends on the binding state
        ''' at read time.
        ''' </summary>
        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read

            Clear()
            Dim nCount As Long
            Dim i As Long
            Dim tNetGrid As NetGrid
            Dim oTempPosition As Position
            oTempPosition = New Position(-1, -1)
            Dim tTemString As String
            tTemString = ""
            ' Read as Int64 to match the Long count that Write emits.
            nCount = rd.ReadInt64
            tNetGrid = Me.Grid
            For i = 0 To nCount - 1
                oTempPosition.Read(rd)
                tTemString = rd.ReadString
                getCell(oTempPosition).Text = tTemString

            Next i

        End Sub

        ''' <summary>
        ''' Writes the count of stored cells as a Long, then each cell's memory position followed by
        ''' its Text, in the dictionary's enumeration order. Read does not depend on that order
        ''' because each entry carries its own position. Only text is saved; values and formatting
        ''' are not.
        ''' </summary>
        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write


            Dim nCount As Long
            Dim tPairCell As KeyValuePair(Of Position, CellBase)
            Dim tTempPos As Position
            Dim tNetGrid As NetGrid
            nCount = m_Cells.Count
            wt.Write(nCount)
            tNetGrid = Me.Grid

            For Each tPairCell In m_Cells
                tTempPos = tPairCell.Key
                tTempPos.Write(wt)
                wt.Write(tPairCell.Value.Text)
            Next

        End Sub
#End Region


    End Class
End Namespace
'end class Cells
