Imports System.ComponentModel
Imports beldeLio.Enums
Imports System.Data
Imports System.IO

Namespace lbnCommon
''' <summary>
''' Wraps one grid cell by its row and column index and resolves it to a memory position in a Cells
''' store; reads prefer bound data and otherwise fall back to a stored cell object that is only
''' obtained when something is written.
''' </summary>
Public Class ExportedCell
    Inherits ExportedBase
    Implements IReadWrite


    ''' <summary>
    ''' Store that maps row and column indexes to memory positions and holds the cell objects; every
    ''' lookup and write in this class goes through it.
    ''' </summary>
    Private m_Cells As Cells

    ''' <summary>
    ''' Both indexes start at -1 so that the first F_SetCellPosition call never takes its early
    ''' exit.
    ''' </summary>
    Private m_RowIndex As Integer = -1
    Private m_ColumnIndex As Integer = -1
    ''' <summary>
    ''' Key into m_Cells for this cell, taken from GetOut_MemoryPosition; ColumnID, RowID and
    ''' MemPostion return its parts rather than the indexes.
    ''' </summary>
    Private m_MemPos As Position = beldeLio.lbnCommon.Position.Empty

    Private m_RowInfo As RowInfo
    Private m_ColumnInfo As ColumnInfo
    ''' <summary>
    ''' Cached stored cell; it stays Nothing while m_Cells returns none, and readers such as Value
    ''' and CellImage treat that as an empty cell.
    ''' </summary>
    Private m_Cell As CellBase

    ''' <summary>
    ''' Created on first use by Row and Column and cached until the index on that axis changes or
    ''' Clear runs.
    ''' </summary>
    Private m_Row As ExportedRow
    Private m_Column As ExportedColumn

    Public Sub New(ByVal p_Grid As NetGrid, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New(p_Grid)
        m_Cells = p_Grid.CellsInfo
        F_SetCellPosition(nRowIndex, nColumnIndex)
    End Sub
    ''' <summary>
    ''' Lets the caller pick the Cells store, while the first constructor always uses the grid's
    ''' CellsInfo.
    ''' </summary>
    Public Sub New(ByVal p_Grid As NetGrid, ByVal oCells As Cells, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        MyBase.New(p_Grid)
        m_Cells = oCells
        F_SetCellPosition(nRowIndex, nColumnIndex)
    End Sub

    Friend Sub F_SetCellPosition(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        ' The early exit keeps cached wrappers and resolved data when the position is unchanged;
        ' Refresh relies on forcing the indexes to -1 to get past it.
        If (m_RowIndex = nRowIndex) AndAlso (m_ColumnIndex = nColumnIndex) Then
            Exit Sub
        End If

        ' Only the wrapper for the axis that changed is dropped, so moving within a row keeps the
        ' same ExportedRow.
        If m_RowIndex <> nRowIndex Then
            m_Row = Nothing
        End If
        If m_ColumnIndex <> nColumnIndex Then
            m_Column = Nothing
        End If

        m_RowIndex = nRowIndex
        m_ColumnIndex = nColumnIndex

        ' For an invalid position the indexes are still stored, but m_MemPos, m_RowInfo,
        ' m_ColumnInfo and m_Cell keep whatever they held from the previous position.
        If m_Grid.CellIsValid(nRowIndex, nColumnIndex) Then
            m_MemPos = m_Cells.GetOut_MemoryPosition(m_RowIndex, m_ColumnIndex)
            m_RowInfo = m_Grid.RowsInfo.F_InnerItem(m_MemPos.Row)
            m_ColumnInfo = m_Grid.ColumnsInfo.F_InnerItem(m_MemPos.Column)
            m_Cell = m_Cells.GetOut_Item(m_MemPos)
        End If

    End Sub

    ''' <summary>
    ''' Re-resolves the memory position and cell for the same indexes, for example at (3,2): the
    ''' indexes become -1, so F_SetCellPosition(3,2) sees both changed, drops the Row and Column
    ''' wrappers and looks everything up again.
    ''' </summary>
    Friend Sub Refresh()
        Dim lCurrentRowIndex As Integer = m_RowIndex
        Dim lCurrentColumnIndex As Integer = m_ColumnIndex
        m_RowIndex = -1
        m_ColumnIndex = -1
        F_SetCellPosition(lCurrentRowIndex, lCurrentColumnIndex)
    End Sub

    ''' <summary>
    ''' Takes the caller's RowInfo and ColumnInfo instead of looking them up, and has neither the
    ''' early exit nor the validity check of the two-index overload.
    ''' </summary>
    Friend Sub F_SetCellPosition(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer, ByVal oRowInfo As RowInfo, ByVal oColumnInfo As ColumnInfo)
        If m_RowIndex <> nRowIndex Then
            m_Row = Nothing
        End If
        If m_ColumnIndex <> nColumnIndex Then
            m_Column = Nothing
        End If

        m_RowIndex = nRowIndex
        m_ColumnIndex = nColumnIndex
        m_MemPos = m_Cells.GetOut_MemoryPosition(m_RowIndex, m_ColumnIndex)
        m_RowInfo = oRowInfo
        m_ColumnInfo = oColumnInfo
        m_Cell = m_Cells.GetOut_Item(m_MemPos)
    End Sub
    Friend Sub F_SetCellPosition(ByVal oCellPosition As Position)
        F_SetCellPosition(oCellPosition.Row, oCellPosition.Column)
    End Sub

    ''' <summary>
    ''' Write path: if no cell is cached, asks m_Cells for a memory position to write to and a cell
    ''' for it, then caches both, so any write through here leaves a stored cell behind.
    ''' </summary>
    Private ReadOnly Property SetIn_Cell() As CellBase
        Get
            If m_Cell Is Nothing Then
                m_MemPos = m_Cells.SetIn_MemoryPosition(m_RowIndex, m_ColumnIndex)
                m_Cell = m_Cells.getCell(m_MemPos, m_RowInfo, m_ColumnInfo)
            End If
            Return m_Cell
        End Get
    End Property

    Friend ReadOnly Property ColumnID() As Integer
        Get
            Return m_MemPos.Column
        End Get
    End Property

    Friend ReadOnly Property RowID() As Integer
        Get
            Return m_MemPos.Row
        End Get
    End Property

    Friend ReadOnly Property MemPostion() As Position
        Get
            Return m_MemPos
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when m_Cells has no entry at m_MemPos, so reading properties never obtains a
    ''' cell through SetIn_Cell.
    ''' </summary>
    Friend ReadOnly Property InnerProperties() As GridPropertyCollection
        Get
            If m_Cells.ContainsKey(m_MemPos) Then
                Return SetIn_Cell.InnerProperties
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' A cell counts as bound only when both its row and its column report IsBinding; a missing
    ''' RowInfo or ColumnInfo means unbound.
    ''' </summary>
    Public Function IsBinding() As Boolean

        If (m_RowInfo Is Nothing) OrElse (m_ColumnInfo Is Nothing) Then
            Return False
        End If

        If m_RowInfo.IsBinding AndAlso m_ColumnInfo.IsBinding Then
            Return True
        Else
            Return False
        End If

    End Function

    Public ReadOnly Property DisplayText() As String
        Get
            Return NZZ(Value)
        End Get
    End Property

    ''' <summary>
    ''' The getter maps an empty value to "" and converts anything else with Convert.ToString; the
    ''' setter goes through Value, so the change marking and editor sync happen there.
    ''' </summary>
    Public Property Text() As String
        Get
            Dim oValue As Object = Value
            If IsEmpty(oValue) Then
                Return ""
            Else
                Return Convert.ToString(oValue)
            End If
        End Get
        Set(ByVal Value As String)
            Me.value = Value
        End Set
    End Property

    Public Property Value() As Object
        Get

            ' Bound cells never read m_Cell: the value comes from the bound row found for
            ' m_RowIndex and the column's BindingID.
            If IsBinding() Then
                Return m_Cells.GetBindValue(m_RowInfo.GetBindingRow(m_RowIndex), m_ColumnInfo.BindingID)
            End If

            If m_Cell Is Nothing Then
                Return Nothing
            Else
                Return m_Cell.Value
            End If
        End Get
        Set(ByVal Value As Object)

            If IsBinding() Then
                m_Cells.SetBindValue(m_RowInfo.GetBindingRow(m_RowIndex), m_ColumnInfo.BindingID, Value)
            Else

                ' Clearing an empty value only touches a cell that already exists, so clearing
                ' never obtains a stored cell; only a non-empty value goes through SetIn_Cell.
                If IsEmpty(Value) Then
                    If m_Cell IsNot Nothing Then
                        m_Cell.ClearValue()
                    End If
                Else
                    SetIn_Cell.Value = Value
                End If

            End If

            ' Runs for bound and unbound writes alike, including writes that only clear.
            m_Grid.SetChanged()

            ' When this is the grid's current cell and an editor is open, the editor text is
            ' replaced so it shows the new value.
            If (m_Grid.CurrentRowIndex = Me.RowIndex) AndAlso (m_Grid.CurrentColumnIndex = Me.ColumnIndex) Then
                If m_Grid.EditorManager.IsStartEditing Then
                    m_Grid.EditingControl.SetText(CType(Value, String))
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' With no text format on the column this is the same as Text; with a format, strings, dates
    ''' and numbers are formatted by data type, for example a numeric 3 with format "0.00" gives
    ''' "3.00".
    ''' </summary>
    Public Function FormatedText() As String
        Dim sFormat As String = m_Grid.ColumnsInfo.GetTextFormat(m_ColumnIndex)
        If Len(sFormat) > 0 Then
            Dim nDataType As NetGridDataType = m_Grid.ColumnsInfo.GetDataType(m_ColumnIndex)
            Dim o As Object = Value
            Select Case nDataType

                Case NetGridDataType.DTString, NetGridDataType.DTUnicodeString
                    If IsEmpty(o) Then
                        Return ""
                    Else
                        Return Format(CType(o, String), sFormat)
                    End If
                Case NetGridDataType.DTDateTime
                    If IsEmpty(o) Then
                        Return ""
                    End If
                    ' A date column value that does not pass IsDate, or a numeric one that does
                    ' not pass IsNumeric, is returned as its plain string instead of being
                    ' formatted.
                    If IsDate(o) Then
                        Return FormatMyDate(CType(o, Date), sFormat)
                    Else
                        Return CType(o, String)
                    End If

                Case NetGridDataType.DTNumeric
                    If IsEmpty(o) Then
                        Return ""
                    End If
                    If IsNumeric(o) Then
                        Return Format(CType(o, Double), sFormat)
                    Else
                        Return CType(o, String)
                    End If


                Case Else
                    Return CType(o, String)
            End Select
        Else
            Return Me.Text
        End If
    End Function

    ''' <summary>
    ''' Prefixes the formatted text with the column header caption; with caption "Qty" and text "5",
    ''' style 1 gives "[Qty:5]", style 2 "(Qty:5)" and any other style "Qty:5".
    ''' </summary>
    Public Function CaptionAndValue(Optional ByVal nStyle As Integer = 0) As String
        Dim sCaption As String = m_Grid.ColumnHeaders.Item(m_ColumnIndex).Text
        Select Case nStyle
            Case 1
                Return "[" & sCaption & ":" & FormatedText() & "]"
            Case 2
                Return "(" & sCaption & ":" & FormatedText() & ")"
            Case Else
                Return sCaption & ":" & FormatedText()
        End Select

    End Function


    Public Property CellImage() As Object

        Get
            ' When the column says its value is an image index or key, the cell value itself
            ' serves as the image; the setter below ignores that flag and always writes the cell's
            ' own CellImage.
            If Column.ValueIsImageIdx_Key Then
                Return Value
            End If

            If m_Cell Is Nothing Then
                Return Nothing
            Else
                Return m_Cell.CellImage
            End If
        End Get
        Set(ByVal Value As Object)

            ' Nothing and DBNull both clear an image on an existing cell without obtaining a new
            ' one.
            If (Value Is Nothing) OrElse IsDBNull(Value) Then
                If m_Cell IsNot Nothing Then
                    m_Cell.CellImage = Nothing
                End If
            Else
                SetIn_Cell.CellImage = Value
            End If

        End Set

    End Property


    Public Property BooleanValue() As Boolean
        Get
            Return ToBoolean(Value)
        End Get
        Set(ByVal Value As Boolean)
            Me.Value = Value
        End Set
    End Property


    ''' <summary>
    ''' The getter returns 0 for null, empty or non-numeric values, so "abc" reads as 0 and "12.5"
    ''' as 12.5.
    ''' </summary>
    Public Property NumericValue() As Double
        Get
            If IsNullOrEmpty() Then
                Return 0.00
            End If
            If IsNumeric(Value) Then
                Return CType(Value, Double)
            Else
                Return 0.00
            End If

        End Get
        Set(ByVal Value As Double)
            Me.Value = Value
        End Set
    End Property

    ''' <summary>
    ''' Picks the source column from the first table row given: a bound column takes the only column
    ''' of a one-column table, else the column named like this column, else the default index; the
    ''' default is used only when it is from 1 to Columns.Count - 1, so 0 or 5 on a three-column
    ''' table both fall back to column 0.
    ''' </summary>
    Public Sub UpdateValue(ByVal oDataTable As DataTable, _
                           ByVal lDataTableRow As Integer, _
                           Optional ByVal lDefaultDataTableColumn As Integer = 0)

        ' This local hides the m_Column field, so reading Column() here still fills and uses the
        ' cached wrapper.
        Dim m_Column As ExportedColumn = Column()

        ' lDataTableRow must be below Rows.Count; only an empty table is handled, and it clears
        ' the cell.
        If oDataTable.Rows.Count > 0 Then
            If m_Column.IsBinding() Then

                If oDataTable.Columns.Count = 1 Then
                    Me.Value = oDataTable.Rows(lDataTableRow).Item(0)
                Else
                    If oDataTable.Columns.Contains(m_Column.Name) Then
                        Me.Value = oDataTable.Rows(lDataTableRow).Item(m_Column.Name)
                    Else
                        If (lDefaultDataTableColumn > 0) AndAlso (lDefaultDataTableColumn < oDataTable.Columns.Count) Then
                            Me.Value = oDataTable.Rows(lDataTableRow).Item(lDefaultDataTableColumn)
                        Else
                            Me.Value = oDataTable.Rows(lDataTableRow).Item(0)
                        End If

                    End If
                End If

            Else
                If (lDefaultDataTableColumn > 0) AndAlso (lDefaultDataTableColumn < oDataTable.Columns.Count) Then
                    Me.Value = oDataTable.Rows(lDataTableRow).Item(lDefaultDataTableColumn)
                Else
                    Me.Value = oDataTable.Rows(lDataTableRow).Item(0)
                End If
            End If
        Else

            ' An empty table writes DBNull to a bound column and Nothing to an unbound one.
            If m_Column.IsBinding() Then
                Me.Value = Convert.DBNull
            Else
                Me.Value = Nothing
            End If

        End If

    End Sub
    Public Sub UpdateValue(ByVal oDataTable As DataTable)
        UpdateValue(oDataTable, 0, 0)
    End Sub
    ''' <summary>
    ''' Runs the query through the grid's SqlMgr and copies the first row; if the database is not
    ''' open it shows a message box and leaves the value unchanged.
    ''' </summary>
    Public Sub UpdateValue(ByVal sSelectSql As String)
        If Me.Grid.SqlMgr.IsOK Then
            Dim oDataTable As DataTable = Me.Grid.SqlMgr.DB.GetDataTable(sSelectSql)
            UpdateValue(oDataTable, 0, 0)
        Else
            MsgBox("DatabaseEngine is not be opened!", MsgBoxStyle.Critical)
        End If

    End Sub
    Public ReadOnly Property ColumnIndex() As Integer
        Get
            Return m_ColumnIndex
        End Get
    End Property

    ''' <summary>
    ''' -1 when no ColumnInfo was resolved, otherwise the BindingID whether or not the column is
    ''' actually bound.
    ''' </summary>
    Public ReadOnly Property DataSourceColumnIndex() As Integer
        Get
            If m_ColumnInfo IsNot Nothing Then
                Return m_ColumnInfo.BindingID
            Else
                Return -1
            End If
        End Get
    End Property

    Public ReadOnly Property DataSourceRowIndex() As Integer
        Get
            If m_RowInfo IsNot Nothing Then
                Return m_RowInfo.GetBindingRow(m_RowIndex)
            Else
                Return -1
            End If
        End Get
    End Property

    Public ReadOnly Property RowIndex() As Integer
        Get
            Return m_RowIndex
        End Get
    End Property

    Public ReadOnly Property ColumnInfo() As ColumnInfo
        Get
            Return m_ColumnInfo
        End Get
    End Property

    Public ReadOnly Property RowInfo() As RowInfo
        Get
            Return m_RowInfo
        End Get
    End Property

    Public ReadOnly Property Row() As ExportedRow
        Get
            If m_Row Is Nothing Then
                m_Row = New ExportedRow(m_Grid, m_RowIndex)
            End If
            Return m_Row
        End Get
    End Property

    Public ReadOnly Property Column() As ExportedColumn
        Get
            If m_Column Is Nothing Then
                m_Column = New ExportedColumn(m_Grid, m_ColumnIndex)
            End If
            Return m_Column
        End Get
    End Property

    Public Sub CopyTo(ByVal vDestRowIndex As Object, ByVal vDestColumnIndex As Object)
        Dim nDestRowIndex As Integer = m_Grid.RowsInfo.F_GetIndex(vDestRowIndex)
        Dim nDestColumnIndex As Integer = m_Grid.ColumnsInfo.F_GetIndex(vDestColumnIndex)
        ' The destination wrapper is built on m_Grid.Cells, which is not necessarily the m_Cells
        ' store this cell uses.
        Dim mDestCell As New ExportedCell(m_Grid, m_Grid.Cells, nDestRowIndex, nDestColumnIndex)
        Me.CopyTo(mDestCell)
    End Sub

    ''' <summary>
    ''' Copies the value first, then replaces the destination properties with a copy of this cell's
    ''' properties or clears them when this cell has none.
    ''' </summary>
    Public Sub CopyTo(ByVal oExportedCell As ExportedCell)

        ' value
        oExportedCell.Value = Value

        ' properties
        If m_Cell Is Nothing Then
            oExportedCell.ClearProperties()
        Else
            If m_Cell.InnerProperties IsNot Nothing Then
                oExportedCell.Properties.CopyFrom(m_Cell.InnerProperties)
            Else
                oExportedCell.ClearProperties()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Errors are kept by the grid in CellErrors and looked up by row and column index, not by
    ''' memory position.
    ''' </summary>
    Public Sub SetError(ByVal sErrMsg As String)
        m_Grid.CellErrors.Add(Me, sErrMsg)
    End Sub

    Public Sub ClearError()
        m_Grid.CellErrors.Remove(Me.RowIndex, Me.ColumnIndex)
    End Sub

    Public Function HasErrors() As Boolean
        Return m_Grid.CellErrors.HasError(m_RowIndex, m_ColumnIndex)
    End Function

    ''' <summary>
    ''' Resets only the indexes and wrappers; m_MemPos, m_Cell and the row and column info keep
    ''' their old values until the next F_SetCellPosition.
    ''' </summary>
    Friend Overrides Sub Clear()
        m_RowIndex = -1
        m_ColumnIndex = -1
        m_Row = Nothing
        m_Column = Nothing
    End Sub

    Public Overrides Sub ClearValue()
        Value = Nothing
    End Sub

    Public Overrides Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        Return (m_RowIndex = nRowIndex) AndAlso (m_ColumnIndex = nColumnIndex)
    End Function

    Public Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
        Return (m_RowIndex = oCellPostion.Row) AndAlso (m_ColumnIndex = oCellPostion.Column)
    End Function

    ''' <summary>
    ''' Write path that obtains a stored cell if needed; GetOut_Properties below is the read path
    ''' that returns Nothing instead.
    ''' </summary>
    Friend Overrides Function SetIn_Properties() As GridPropertyCollection
        Return SetIn_Cell.Properties
    End Function

    Friend Overrides Function GetOut_Properties() As GridPropertyCollection
        If m_Cells.ContainsKey(m_MemPos) Then
            Return SetIn_Cell.InnerProperties
        Else
            Return Nothing
        End If
    End Function

    Friend Overrides Function DrawingProperties() As GridPropertyCollection
        Return m_Cells.GetOut_DrawingProperties(Me)
    End Function

    ''' <summary>
    ''' Checks the row and column indexes against the grid, not the memory position.
    ''' </summary>
    Public Overrides Function IsValid() As Boolean
        Return m_Grid.CellIsValid(m_RowIndex, m_ColumnIndex)
    End Function

    Public Function IsEmpty() As Boolean
        Return IsEmpty(Value())
    End Function

    Public Function IsEmpty(ByVal oValue As Object) As Boolean
        Return GlobalIsEmpty(oValue)
    End Function

    Public Function IsNullOrEmpty() As Boolean
        Return GlobalIsNullOrEmpty(Value())
    End Function

    Public Function IsNullOrEmpty(ByVal oValue As Object) As Boolean
        Return GlobalIsNullOrEmpty(oValue)
    End Function

    ''' <summary>
    ''' Empty values pass both ValidateNumber and ValidateDate, so only a non-empty value that fails
    ''' IsNumeric or IsDate is rejected.
    ''' </summary>
    Public Function ValidateNumber() As Boolean
        Return ValidateNumber(Value())
    End Function

    Public Function ValidateNumber(ByVal oValue As Object) As Boolean
        If IsEmpty(oValue) Then
            Return True
        End If
        Return IsNumeric(oValue)
    End Function

    Public Function ValidateDate() As Boolean
        Return ValidateDate(Value())
    End Function

    Public Function ValidateDate(ByVal oValue As Object) As Boolean
        If IsEmpty(oValue) Then
            Return True
        End If
        Return IsDate(oValue)
    End Function

    ''' <summary>
    ''' Does nothing for an invalid position; otherwise it obtains a stored cell, sets the property
    ''' and then marks the grid changed and repaints it.
    ''' </summary>
    Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As GridPropertyID, ByVal PropertyValue As Object)

        If IsValid() Then
            SetIn_Properties.AddOrModify(ePropertyID, PropertyValue)
            If (m_Grid Is Nothing) = False Then
                m_Grid.SetChanged()
                m_Grid.RefreshMe()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears only an existing property collection and never obtains a cell for an empty one.
    ''' </summary>
    Public Overrides Sub ClearProperties()
        Dim oProps As GridPropertyCollection = GetOut_Properties()
        If oProps IsNot Nothing Then
            oProps.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The button counts as enabled unless a stored ButtonEnabled property says otherwise; the
    ''' setter stores 1 or 0, and a stored 0 reads back as False.
    ''' </summary>
    Public Property ButtonEnabled() As Boolean
        Get
            Dim oProps As GridPropertyCollection = GetOut_Properties()
            If oProps IsNot Nothing Then
                If oProps.ContainsKey(GridPropertyID.ButtonEnabled) Then
                    Dim oProp As GridProperty = CType(oProps.Item(GridPropertyID.ButtonEnabled), GridProperty)
                    Dim nBtnEnabled As Byte = CType(oProp.Value, Byte)
                    Return CType(IIf(nBtnEnabled > 0, True, False), Boolean)
                Else
                    Return True
                End If
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            UpdatePropertyValue(GridPropertyID.ButtonEnabled, IIf(Value, 1, 0))
        End Set

    End Property

    ' MERGED GROUP METHODS
    Public Function IsMerged() As Boolean
        ' IsMerged asks the store while MergedRange asks the grid.
        Return m_Cells.CellIsMerged(m_RowIndex, m_ColumnIndex)
    End Function

    Public Function MergedRange() As MergedRange
        Return m_Grid.F_FindMerge(m_RowIndex, m_ColumnIndex)
    End Function

    ' MergedCell return self if Not Merged.
    Public Function GetMergedStartCell() As ExportedCell
        ' Returns a new wrapper for the range's start cell only when this cell is not that start;
        ' otherwise, merged or not, it returns Me, and the new wrapper always uses the grid's
        ' CellsInfo.
        Dim oMergedRange As MergedRange = MergedRange()
        If oMergedRange IsNot Nothing Then
            If Not Equals(oMergedRange.StartRowIndex, oMergedRange.StartColumnIndex) Then
                Return New ExportedCell(m_Grid, oMergedRange.StartRowIndex, oMergedRange.StartColumnIndex)
            End If
        End If
        Return Me
    End Function


    ''' <summary>
    ''' A merged cell clips to the whole range's rectangle, an unmerged one to its own.
    ''' </summary>
    Public Function GetClipRect() As Rectangle
        Dim oMergedRange As MergedRange = MergedRange()
        If oMergedRange IsNot Nothing Then
            Return m_Grid.F_RangeClipRect(oMergedRange)
        End If
        Return m_Grid.F_CellClipRect(m_RowIndex, m_ColumnIndex)
    End Function
    Public ReadOnly Property [ReadOnly]() As Boolean
        Get
            Return m_Grid.F_ReadOnly(m_RowIndex, m_ColumnIndex)
        End Get
    End Property
    Public ReadOnly Property Visible() As Boolean
        Get
            ' Hidden rows or columns short-circuit to False before the grid's per-cell visibility
            ' is asked.
            If (m_Grid.RowsInfo.GetVisible(m_RowIndex)) AndAlso _
                (m_Grid.ColumnsInfo.GetVisible(m_ColumnIndex)) Then
                Return m_Grid.F_Visible(m_RowIndex, m_ColumnIndex)
            End If

            Return False

        End Get
    End Property
    Public Function NextVisibleCell() As ExportedCell
        ' An invalid start gives a wrapper at (-1,-1) rather than Nothing, so callers must test
        ' IsValid on the result.
        If IsValid() Then
            Return m_Cells.NextVisibleCell(m_RowIndex, m_ColumnIndex)
        Else
            Return New ExportedCell(m_Grid, m_Cells, -1, -1)
        End If

    End Function
    Public Function NextEditableCell() As ExportedCell
        If IsValid() Then
            Return m_Cells.NextEditableCell(m_RowIndex, m_ColumnIndex)
        Else
            Return New ExportedCell(m_Grid, m_Cells, -1, -1)
        End If

    End Function


    Public Overloads Function Equals(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        Return (m_RowIndex = nRowIndex) AndAlso (m_ColumnIndex = nColumnIndex)
    End Function
    ''' <summary>
    ''' oCell must not be Nothing; the comparison uses only the row and column indexes, not the
    ''' store or the memory position.
    ''' </summary>
    Public Overloads Function Equals(ByVal oCell As ExportedCell) As Boolean
        Return Equals(oCell.RowIndex, oCell.ColumnIndex)
    End Function

    ''' <summary>
    ''' Maps an empty value to DBNull for use as a database parameter or field value.
    ''' </summary>
    Public Function DBValue() As Object
        Dim o As Object = Value()
        If IsEmpty(o) Then
            Return Convert.DBNull
        Else
            Return o
        End If
    End Function
    '
    ' VALUE EX FUNCTIONS
    '
    Public Function ValueEX(ByVal eValueOption As lbeValueOption) As Object
        Return ValueEX(Value(), eValueOption)
    End Function
    ''' <summary>
    ''' Chooses the SQL rendering; an option not listed falls through and returns the value
    ''' unchanged.
    ''' </summary>
    Public Function ValueEX(ByVal oValue As Object, ByVal eValueOption As lbeValueOption) As Object
        Select Case eValueOption

            Case lbeValueOption.NormalValue
                Return oValue

            Case lbeValueOption.Value_AddC
                Return AddC(oValue)

            Case lbeValueOption.Value_AddNC
                Return AddNC(oValue)

            Case lbeValueOption.Value_Like
                Return LikeValue(oValue)

        End Select

        Return oValue
    End Function


    Public Function AddC() As Object
        Return AddC(Value())
    End Function

    ''' <summary>
    ''' Turns the value into text by concatenation, so Nothing becomes "", and doubles each single
    ''' quote so that it's becomes it''s inside a quoted literal.
    ''' </summary>
    Friend Shared Function SqlText(ByVal oValue As Object) As String
        Dim sText As String = "" & oValue
        Return sText.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds an SQL literal from the column data type: empty gives NULL, numbers are returned as
    ''' they are, dates use '...' on the SQL engine or when IsDate fails and #...# otherwise, and
    ''' text gets an N prefix only on the SQL engine for Unicode columns.
    ''' </summary>
    Public Function AddC(ByVal oValue As Object) As Object
        Dim oColumn As ExportedColumn = Column()
        Select Case oColumn.DataType

            Case NetGridDataType.DTDateTime
                If IsEmpty(oValue) Then
                    Return "NULL"
                End If
                If m_Grid.DatabaseEngine = NetGridDBEngine.SQL OrElse Not IsDate(oValue) Then
                    Return "'" & SqlText(oValue) & "'"
                Else
                    Return "#" & oValue & "#"
                End If

            Case NetGridDataType.DTNumeric
                If IsEmpty(oValue) Then
                    Return "NULL"
                End If
                If IsNumeric(oValue) Then
                    ' The numeric value itself is returned rather than a string, so the caller's
                    ' concatenation decides its text form.
                    Return oValue
                End If
                Return "'" & SqlText(oValue) & "'"

            Case Else
                If m_Grid.DatabaseEngine = NetGridDBEngine.SQL Then
                    If IsEmpty(oValue) Then
                        Return "NULL"
                    End If
                    If oColumn.DataType = NetGridDataType.DTUnicodeString Then
                        Return "N'" & SqlText(oValue) & "'"
                    End If
                    Return "'" & SqlText(oValue) & "'"
                Else
                    If IsEmpty(oValue) Then
                        Return "NULL"
                    Else
                        Return "'" & SqlText(oValue) & "'"
                    End If
                End If

        End Select
    End Function


    Public Function AddNC() As Object
        Return AddNC(Value)
    End Function

    ''' <summary>
    ''' Same as AddC except for text columns: on the SQL engine every non-empty text gets the N
    ''' prefix, and on other engines an empty value gives '' instead of NULL.
    ''' </summary>
    Public Function AddNC(ByVal oValue As Object) As Object
        Dim oColumn As ExportedColumn = Column()
        Select Case oColumn.DataType

            Case NetGridDataType.DTDateTime
                If IsEmpty(oValue) Then
                    Return "NULL"
                End If
                If m_Grid.DatabaseEngine = NetGridDBEngine.SQL OrElse Not IsDate(oValue) Then
                    Return "'" & SqlText(oValue) & "'"
                Else
                    Return "#" & oValue & "#"
                End If

            Case NetGridDataType.DTNumeric
                If IsEmpty(oValue) Then
                    Return "NULL"
                End If
                If IsNumeric(oValue) Then
                    Return oValue
                End If
                Return "'" & SqlText(oValue) & "'"

            Case Else
                If m_Grid.DatabaseEngine = NetGridDBEngine.SQL Then
                    If IsEmpty(oValue) Then
                        Return "NULL"
                    Else
                        Return "N'" & SqlText(oValue) & "'"
                    End If
                Else
                    If IsEmpty(oValue) Then
                        Return "''"
                    Else
                        Return "'" & SqlText(oValue) & "'"
                    End If
                End If

        End Select
    End Function


    Public Function LikeValue() As String
        Return LikeValue(Value())
    End Function

    ''' <summary>
    ''' Builds a prefix match for LIKE by appending %, so "ab" on the SQL engine gives N'ab%' and an
    ''' empty text gives N'%' or '%', which matches anything; date columns get no wildcard and are
    ''' rendered as in AddC.
    ''' </summary>
    Public Function LikeValue(ByVal oValue As Object) As String
        Dim oColumn As ExportedColumn = Column()
        Select Case oColumn.DataType

            Case NetGridDataType.DTDateTime
                If IsEmpty(oValue) Then
                    Return "NULL"
                End If
                If m_Grid.DatabaseEngine = NetGridDBEngine.SQL OrElse Not IsDate(oValue) Then
                    Return "'" & SqlText(oValue) & "'"
                Else
                    Return "#" & oValue & "#"
                End If

            Case NetGridDataType.DTNumeric
                ' Numeric columns have no empty check here, so an empty value gives '%'.
                Return "'" & SqlText(oValue) & "%'"

            Case Else
                If m_Grid.DatabaseEngine = NetGridDBEngine.SQL Then
                    If IsEmpty(oValue) Then
                        Return "N'%'"
                    Else
                        Return "N'" & SqlText(oValue) & "%'"
                    End If
                Else
                    If IsEmpty(oValue) Then
                        Return "'%'"
                    Else
                        Return "'" & SqlText(oValue) & "%'"
                    End If
                End If

        End Select
    End Function

    ''' <summary>
    ''' Gives an assignment such as Qty=5 for an UPDATE statement, using AddNC so empty text on
    ''' non-SQL engines becomes ''.
    ''' </summary>
    Public Function SqlSetFieldCmd() As String
        Dim sField As String
        Dim oColumn As ExportedColumn = Column()
        sField = oColumn.FieldName
        Return sField & "=" & AddNC()
    End Function


    Public Sub EnsureVisible()
        m_Grid.EnsureVisible(Me)
    End Sub

    Public ReadOnly Property RightCell() As ExportedCell
        Get
            ' Returns Nothing at or beyond the last used column; LeftCell and UpCell return
            ' Nothing at index 0.
            If ColumnIndex >= m_Grid.Columns.LastUsedColumnIndex Then
                Return Nothing
            Else
                Return m_Grid.Cells.Item(RowIndex, ColumnIndex + 1)
            End If
        End Get
    End Property
    Public ReadOnly Property LeftCell() As ExportedCell
        Get
            If ColumnIndex < 1 Then
                Return Nothing
            Else
                Return m_Grid.Cells.Item(RowIndex, ColumnIndex - 1)
            End If
        End Get
    End Property

    Public ReadOnly Property DownCell() As ExportedCell
        Get
            If RowIndex >= m_Grid.Rows.LastUsedRowIndex Then
                Return Nothing
            Else
                Return m_Grid.Cells.Item(RowIndex + 1, ColumnIndex)
            End If
        End Get
    End Property

    Public ReadOnly Property UpCell() As ExportedCell
        Get
            If RowIndex < 1 Then
                Return Nothing
            Else
                Return m_Grid.Cells.Item(RowIndex - 1, ColumnIndex)
            End If
        End Get
    End Property
    Public Sub StartEdit()
        Grid.StartEdit(Me)
    End Sub


    Public Function IsEditing() As Boolean
        Return Me.Grid.EditorManager.F_CellIsEditing(Me.RowIndex, Me.ColumnIndex)
    End Function

    Public Function EditingValue() As String
        Return Grid.EditingControl.GetText()
    End Function
    ''' <summary>
    ''' Position of the cell's top left corner, from the column's X and the row's Y within the grid
    ''' body area.
    ''' </summary>
    Public ReadOnly Property Location() As System.Drawing.Point
        Get
            Dim oP As New System.Drawing.Point
            oP.X = m_Grid.ColumnsInfo.ColumnToX(ColumnIndex, m_Grid.AreaManager.GridBodyArea)
            oP.Y = m_Grid.RowsInfo.RowToY(RowIndex, m_Grid.AreaManager.GridBodyArea)
            Return oP
        End Get
    End Property
    ''' <summary>
    ''' Size comes from this row and column only, so a merged cell gets its own single-cell
    ''' rectangle; for example location (40,60) with width 80 and height 20 gives 40,60,80,20.
    ''' </summary>
    Public ReadOnly Property ClientRect() As System.Drawing.Rectangle
        Get
            Dim nWidth As Integer = m_Grid.Columns.Item(ColumnIndex).Width
            Dim nHeight As Integer = m_Grid.Rows.Item(RowIndex).Height
            Dim oP As Drawing.Point = Location
            Dim R As New System.Drawing.Rectangle(oP.X, oP.Y, nWidth, nHeight)
            Return R
        End Get
    End Property


    Public Overrides Sub CopyToClipboard()
        Clipboard.SetText(Me.Text())
    End Sub


    ''' <summary>
    ''' True pushes the cell text into the editor control; False pulls it back, but only when it
    ''' differs, so an unchanged edit does not go through Value and mark the grid changed.
    ''' </summary>
    Friend Overrides Sub UpdateData(ByVal oInnerControl As System.Windows.Forms.Control, ByVal bTrue As Boolean)
        MyBase.UpdateData(oInnerControl, bTrue)

        If TypeOf (oInnerControl) Is InnerCtl_Common Then
            With CType(oInnerControl, InnerCtl_Common)
                If bTrue Then
                    .txtText.Text = Text
                Else
                    If Text <> .txtText.Text Then
                        Text = .txtText.Text
                    End If
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Reads the length-prefixed string written by Write and stores it through Text, so a value
    ''' that was not a string comes back as its string form.
    ''' </summary>
    Friend Sub Read(ByVal rd As BinaryReader)
        Text = rd.ReadString()
    End Sub
    ''' <summary>
    ''' Private IReadWrite implementations that forward to the Friend Read and Write, keeping the
    ''' two in matching order.
    ''' </summary>
    Private Sub SubRead(ByVal rd As BinaryReader) Implements IReadWrite.Read
        Read(rd)
    End Sub

    ''' <summary>
    ''' Persists only Text; properties, images and the value's type are not written.
    ''' </summary>
    Friend Sub Write(ByVal wt As BinaryWriter)
        wt.Write(Text())
    End Sub
    Private Sub SubWrite(ByVal wt As BinaryWriter) Implements IReadWrite.Write
        Write(wt)
    End Sub

End Class

End Namespace
