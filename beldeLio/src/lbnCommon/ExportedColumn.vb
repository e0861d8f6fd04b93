' Presents one grid column, chosen by its display index, as a public object. Most property getters
' read from the grid's column collection by index, and the setters write into the column's own
' ColumnInfo record. The constructor captures the grid's row and column collections and then
' resolves the index to a column ID and record through F_SetColumn. If the index is not valid at
' that point, the record is fetched later by InnerGetColumnInfo, on first use. Cell work such as
' copying, clearing, emptiness checks, totals and images walks rows from 0 through ExportedCell
' objects placed on this column. Errors, triggers and editors are looked up in grid-wide
' collections keyed by the same index.
Imports beldeLio.Enums
Imports beldeLio.lbnCommon.Controllers
Imports beldeLio.lbnCommon.Editors
Imports beldeLio.lbnCommon.Triggers

Namespace lbnCommon
    Public Class ExportedColumn
        Inherits ExportedBase

        ''' <summary>
        ''' The grid's row collection, captured at construction. It supplies the row count and the
        ''' LastUsedRowIndex bound used by the copy and clear loops.
        ''' </summary>
        Private m_RowsInfo As RowInfoCollection
        ''' <summary>
        ''' The grid's column collection, captured at construction. Property getters read through it
        ''' by m_ColumnIndex, so they return the collection's answer rather than reading
        ''' m_ColumnInfo.
        ''' </summary>
        Private m_ColumnsInfo As ColumnInfoCollection
        ''' <summary>
        ''' Display index of the wrapped column. Clear sets it to -1, which matches no column.
        ''' </summary>
        Private m_ColumnIndex As Integer = -1
        ''' <summary>
        ''' Cached record for the column. It stays Nothing when the index was not valid at
        ''' F_SetColumn, and several members then fall back to defaults: IsBinding gives False,
        ''' DataSourceColumnIndex gives -1, InnerProperties and ColumnInfo give Nothing.
        ''' </summary>
        Private m_ColumnInfo As ColumnInfo
        ''' <summary>
        ''' Column ID resolved from the index. It stays 0 when the index was never valid, and Clear
        ''' sets it back to 0.
        ''' </summary>
        Private m_ColumnID As Integer = 0

        ''' <summary>
        ''' The collections must be assigned before F_SetColumn runs, because that method reads
        ''' m_ColumnsInfo.
        ''' </summary>
        Public Sub New(ByVal p_Grid As NetGrid, ByVal nColumnIndex As Integer)
            MyBase.New(p_Grid)
            m_RowsInfo = p_Grid.RowsInfo
            m_ColumnsInfo = p_Grid.ColumnsInfo
            F_SetColumn(nColumnIndex)
        End Sub

        ''' <summary>
        ''' Rebinds the wrapper to another index. The ID and record are refreshed only for a valid
        ''' index; for an invalid one only m_ColumnIndex changes, and the previous ID and record
        ''' stay in place.
        ''' </summary>
        Friend Sub F_SetColumn(ByVal nColumnIndex As Integer)
            m_ColumnIndex = nColumnIndex
            If m_ColumnsInfo.ColumnIsValid(nColumnIndex) Then
                m_ColumnID = m_ColumnsInfo.F_ColumnID(nColumnIndex)
                ' The record is fetched by column ID, not by display index.
                m_ColumnInfo = m_Grid.ColumnsInfo.F_InnerItem(m_ColumnID)
            End If
        End Sub

        ''' <summary>
        ''' Takes the record from the caller instead of looking it up. Any non-negative index
        ''' refreshes the ID without a validity check. Clear passes (-1, Nothing), which leaves the
        ''' ID as it was, so Clear resets the ID itself.
        ''' </summary>
        Friend Sub F_SetColumn(ByVal nColumnIndex As Integer, ByVal oColumnInfo As ColumnInfo)
            m_ColumnIndex = nColumnIndex
            If nColumnIndex > -1 Then m_ColumnID = m_ColumnsInfo.F_ColumnID(nColumnIndex)
            m_ColumnInfo = oColumnInfo
        End Sub

        ''' <summary>
        ''' Returns the cached record, fetching it through SetIn_Item on first use. Once fetched it
        ''' is kept in m_ColumnInfo. From then on, members that test m_ColumnInfo for Nothing
        ''' (IsBinding, InnerProperties, ClearProperties, CopyTo) act as if a record exists.
        ''' </summary>
        Private ReadOnly Property InnerGetColumnInfo() As ColumnInfo
            Get
                If m_ColumnInfo Is Nothing Then
                    m_ColumnInfo = m_ColumnsInfo.SetIn_Item(m_ColumnIndex)
                End If
                Return m_ColumnInfo
            End Get
        End Property

        ' Cells
        Public Function Index() As Integer
            Return m_ColumnIndex
        End Function

        ''' <summary>
        ''' vRowIndex can be any value that RowsInfo.F_GetIndex accepts. Each access builds a new
        ''' ExportedCell at that row and this column, so a loop that calls Cells creates one object
        ''' per row.
        ''' </summary>
        Default Public ReadOnly Property Cells(ByVal vRowIndex As Object) As ExportedCell
            Get
                Dim nRowIndex As Integer
                Dim oExportedCell As ExportedCell
                nRowIndex = m_Grid.RowsInfo.F_GetIndex(vRowIndex)
                oExportedCell = New ExportedCell(m_Grid, m_Grid.Cells, nRowIndex, m_ColumnIndex)
                Return oExportedCell
            End Get
        End Property

        Public Function RowsCount() As Integer
            Return m_RowsInfo.Count
        End Function

        Public Function ColumnsCount() As Integer
            Return m_ColumnsInfo.Count
        End Function

        Friend ReadOnly Property ColumnID() As Integer
            Get
                Return m_ColumnID
            End Get
        End Property
        'Property
        Friend ReadOnly Property InnerProperties() As GridPropertyCollection
            Get
                ' Checks the cache without triggering the lazy fetch, so a column whose record was
                ' never fetched reports no properties.
                If m_ColumnInfo IsNot Nothing Then
                    Return InnerGetColumnInfo.InnerProperties
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public Function IsBinding() As Boolean
            ' True only when a record is cached and that record reports itself as bound.
            If m_ColumnInfo IsNot Nothing AndAlso m_ColumnInfo.IsBinding Then
                Return True
            End If
            Return False
        End Function

        Public ReadOnly Property DataSourceColumnIndex() As Integer
            Get
                ' Returns the record's BindingID, or -1 when no record is cached.
                If m_ColumnInfo IsNot Nothing Then
                    Return m_ColumnInfo.BindingID
                End If
                Return -1
            End Get
        End Property

        Public ReadOnly Property ColumnIndex() As Integer
            Get
                Return m_ColumnIndex
            End Get
        End Property
        Public Property Name() As String
            Get
                Return InnerGetColumnInfo.Name
            End Get
            Set(ByVal Value As String)
                ' An empty value is ignored when no record is cached, so clearing a column that
                ' was never touched does not force the lazy fetch.
                If Len(Value) = 0 AndAlso m_ColumnInfo Is Nothing Then Exit Property
                Dim oldVal As String = InnerGetColumnInfo.Name
                If Value <> oldVal Then
                    ' ChangeName is asked first with both the old and the new name. The record's
                    ' Name changes only if ChangeName returns True, which keeps the collection's
                    ' name tracking and the record in step.
                    If m_ColumnsInfo.ChangeName(m_ColumnIndex, oldVal, Value) Then
                        InnerGetColumnInfo.Name = Value
                    End If
                End If
            End Set
        End Property
        Public Property Text() As String
            Get
                Return m_ColumnsInfo.GetText(m_ColumnIndex)
            End Get
            Set(ByVal Value As String)
                If Len(Value) = 0 AndAlso m_ColumnInfo Is Nothing Then Exit Property
                ' The value is written only when it differs from the record's current text. The
                ' getter reads through GetText, which may not give back the record's stored text
                ' unchanged.
                If Value <> InnerGetColumnInfo.Text Then
                    InnerGetColumnInfo.Text = Value
                End If
            End Set
        End Property
        Public Property FooterText() As String
            Get
                Return m_ColumnsInfo.GetFooterText(m_ColumnIndex)
            End Get
            Set(ByVal Value As String)
                ' Follows the same rules as Text: an empty value is skipped when no record is
                ' cached, and an unchanged value is not written.
                If Len(Value) = 0 AndAlso m_ColumnInfo Is Nothing Then Exit Property
                If Value <> InnerGetColumnInfo.FooterText Then
                    InnerGetColumnInfo.FooterText = Value
                End If
            End Set
        End Property
        Public Property IsPrimaryKey() As Boolean
            Get
                Return m_ColumnsInfo.GetIsPrimaryKey(m_ColumnIndex)
            End Get
            Set(ByVal Value As Boolean)
                With InnerGetColumnInfo
                    ' Setting True also fills the column with the grid's primary-column back
                    ' colour. Setting False leaves the fill colour as it was.
                    .IsPrimaryKey = Value
                    If Value Then
                        FillColor = Grid.PrimaryColumnBackColor
                    End If
                End With
            End Set
        End Property

        Public Property AllowNull() As Boolean
            Get
                Return m_ColumnsInfo.GetAllowNull(m_ColumnIndex)
            End Get
            Set(ByVal Value As Boolean)
                InnerGetColumnInfo.AllowNull = Value

            End Set
        End Property
        Public Sub BindColumn(ByVal DataSourceColumnIndex As Integer)
            ' Binds the record to a data-source column index; IsBinding and DataSourceColumnIndex
            ' then report from that record.
            InnerGetColumnInfo.BindColumn(DataSourceColumnIndex)
        End Sub

        Public ReadOnly Property ColumnInfo() As ColumnInfo
            Get
                ' Returns the cached record without the lazy fetch. CopyTo relies on this, so a
                ' destination whose record is not cached gets no settings copied into it.
                Return m_ColumnInfo
            End Get
        End Property

        Public Sub CopyTo(ByVal vDestColumnIndex As Object)
            Dim nDestColumnIndex As Integer
            Dim oDestExportedColumn As ExportedColumn

            ' Resolves the destination, which may be given by any key that F_GetIndex accepts, and
            ' wraps it in a temporary ExportedColumn.
            nDestColumnIndex = m_ColumnsInfo.F_GetIndex(vDestColumnIndex)
            oDestExportedColumn = New ExportedColumn(m_Grid, nDestColumnIndex)
            CopyTo(oDestExportedColumn)
        End Sub
        Public Sub CopyTo(ByVal oExportedColumn As ExportedColumn)
            Dim nDestColumnIndex As Integer
            Dim oInnerDestColumn As ColumnInfo
            Dim oExportedCell As ExportedCell
            Dim nStartRowIndex As Integer

            ' The destination's index and cached record are read once and then used by both the
            ' settings copy and the cell loop.
            nDestColumnIndex = oExportedColumn.ColumnIndex
            oInnerDestColumn = oExportedColumn.ColumnInfo
            'Copy ColumnInfo
            If m_ColumnInfo Is Nothing Then
                If oInnerDestColumn IsNot Nothing Then
                    ' When this column has no cached record, the destination record, if it has
                    ' one, is given CopyFrom with Nothing, and its cell values are cleared instead
                    ' of copied.
                    oInnerDestColumn.CopyFrom(m_ColumnInfo)
                    oExportedColumn.ClearValue()
                End If
            Else
                If oInnerDestColumn IsNot Nothing Then
                    ' Settings are copied only into a cached destination record, but the cell
                    ' values below are copied either way.
                    oInnerDestColumn.CopyFrom(m_ColumnInfo)
                End If
                ' A single destination cell is created and then moved row by row. The source side
                ' still goes through Cells, which builds a new cell for each row.
                oExportedCell = New ExportedCell(m_Grid, m_Grid.Cells, -1, -1)
                ' Example: with LastUsedRowIndex 4 and destination index 3, rows 0 to 4 of this
                ' column are copied into (0,3) through (4,3). Rows after the last used row are not
                ' visited.
                For nStartRowIndex = 0 To m_RowsInfo.LastUsedRowIndex()
                    oExportedCell.F_SetCellPosition(nStartRowIndex, nDestColumnIndex)
                    Cells(nStartRowIndex).CopyTo(oExportedCell)
                Next
            End If
        End Sub

        Friend Overrides Sub Clear()
            ' Detaches the wrapper: the index becomes -1 and the record Nothing, and the next line
            ' sets the ID to 0.
            F_SetColumn(-1, Nothing)
            m_ColumnID = 0
        End Sub
        Public Overrides Sub ClearValue()
            Dim nRowIndex As Integer
            Dim oExportedCell As ExportedCell

            ' Reuses one cell moved down this column and sets each Value to Nothing, for rows 0 to
            ' LastUsedRowIndex.
            oExportedCell = New ExportedCell(m_Grid, m_Grid.Cells, -1, -1)
            For nRowIndex = 0 To m_RowsInfo.LastUsedRowIndex()
                oExportedCell.F_SetCellPosition(nRowIndex, m_ColumnIndex)
                oExportedCell.Value = Nothing
            Next
        End Sub

        Public Overloads Overrides Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
            ' The row argument is ignored, so every row of this column counts as contained.
            Return (m_ColumnIndex = nColumnIndex)
        End Function
        Public Overloads Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
            Return (m_ColumnIndex = oCellPostion.Column)
        End Function
        Friend Overrides Function SetIn_Properties() As GridPropertyCollection
            ' SetIn_Properties and GetOut_Properties both return the record's Properties(). This
            ' and DrawingProperties all force the lazy fetch.
            Return InnerGetColumnInfo.Properties()
        End Function
        Friend Overrides Function GetOut_Properties() As GridPropertyCollection
            Return InnerGetColumnInfo.Properties()
        End Function
        Friend Overrides Function DrawingProperties() As GridPropertyCollection
            Return InnerGetColumnInfo.GetOut_DrawingProperties()
        End Function

        Public Overrides Function IsValid() As Boolean
            ' Asks the collection each time instead of using the cached record, so the answer
            ' follows the columns as they are now.
            Return (m_ColumnsInfo.ColumnIsValid(m_ColumnIndex))
        End Function
        Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As GridPropertyID, ByVal PropertyValue As Object)
            ' Writes only while the index is valid, then marks the grid as changed.
            If Me.IsValid Then
                SetIn_Properties().AddOrModify(ePropertyID, PropertyValue)
                m_Grid.SetChanged()
            End If
        End Sub

        Public Overrides Sub ClearProperties()
            ' Does nothing when no record is cached; otherwise it clears the record's property set
            ' if that set exists.
            If m_ColumnInfo IsNot Nothing Then
                Dim oPropertiesOut As GridPropertyCollection = m_ColumnInfo.InnerProperties
                If oPropertiesOut IsNot Nothing Then
                    oPropertiesOut.Clear()
                End If
            End If
        End Sub
        Public Overridable Property Width() As Integer
            Get
                Return m_ColumnsInfo.GetColumnWidth(m_ColumnIndex)
            End Get
            Set(ByVal Value As Integer)
                InnerGetColumnInfo.Width = Value
            End Set
        End Property
        'Editor
        Public Property EditorType() As NetGridEditorType
            Get
                Return InnerGetColumnInfo.EditorType
            End Get
            Set(ByVal Value As NetGridEditorType)
                InnerGetColumnInfo.EditorType = Value
            End Set
        End Property
        Public ReadOnly Property Editor() As EditControlBase
            Get
                ' The editor comes from the collection by index, so it reflects the EditorType set
                ' most recently.
                Return m_ColumnsInfo.GetEditor(m_ColumnIndex)
            End Get
        End Property
        Public Sub SetCombox(ByVal oDatasource As Object, Optional ByVal eDropDownStyle As ComboBoxStyle = ComboBoxStyle.DropDown, Optional ByVal eFlatStyle As FlatStyle = FlatStyle.Standard)
            ' EditorType is assigned before Editor is read, so the combo box that gets configured
            ' belongs to the editor obtained after the type change.
            EditorType = NetGridEditorType.ComboBox
            With Editor
                With .ComboBox
                    .FlatStyle = eFlatStyle
                    .DropDownStyle = eDropDownStyle
                    .DataSource = oDatasource
                End With
            End With
        End Sub

        Public Sub SetPopupListEditor(ByVal oDatasource As Object)
            ' Same order as SetCombox: the type is set first, then the popup list of the editor
            ' that is returned gets the data source.
            EditorType = NetGridEditorType.CellPopupList
            With Editor
                With .CellPopupList
                    .DataSource = oDatasource
                End With
            End With
        End Sub

        'ColumnType
        Public Property ColumnType() As NetGridColumnType
            Get
                Return m_ColumnsInfo.GetColumnType(m_ColumnIndex)
            End Get
            Set(ByVal Value As NetGridColumnType)
                ' Switching to PopupMenu also sets the button caption to "Edit" and the width to
                ' 60, replacing any earlier width. Other types leave both unchanged.
                With InnerGetColumnInfo
                    .ColumnType = Value
                    If Value = NetGridColumnType.PopupMenu Then
                        .ButtonText = "Edit"
                        .Width = 60
                    End If
                End With
            End Set
        End Property
        Public Property [ReadOnly]() As Boolean
            Get
                Return m_ColumnsInfo.GetReadOnly(m_ColumnIndex)
            End Get
            Set(ByVal Value As Boolean)
                ' Recolours the column as well. True applies ReadOnlyColumnBackColor. False
                ' applies the grid's BackColor, which also replaces a primary-key colour set
                ' through IsPrimaryKey.
                InnerGetColumnInfo.ReadOnly = Value
                If Value Then
                    FillColor = Grid.ReadOnlyColumnBackColor
                Else
                    FillColor = Grid.BackColor
                End If
            End Set
        End Property
        Public Property ValueIsImageIdx_Key() As Boolean
            Get
                Return m_ColumnsInfo.GetValueIsImageIdx_Key(m_ColumnIndex)
            End Get
            Set(ByVal Value As Boolean)
                InnerGetColumnInfo.ValueIsImageIdx_Key = Value
            End Set
        End Property
        Public Property ButtonText() As String
            Get
                Return m_ColumnsInfo.GetButtonText(m_ColumnIndex)
            End Get
            Set(ByVal Value As String)
                InnerGetColumnInfo.ButtonText = Value
            End Set
        End Property
        Public Property ButtonImage() As Object
            Get
                Return m_ColumnsInfo.GetButtonImage(m_ColumnIndex)
            End Get
            Set(ByVal Value As Object)
                InnerGetColumnInfo.ButtonImage = Value
            End Set
        End Property
        Public Property DefaultCellImage() As Object
            Get
                Return m_ColumnsInfo.GetDefaultCellImage(m_ColumnIndex)
            End Get
            Set(ByVal Value As Object)
                InnerGetColumnInfo.DefaultCellImage = Value
            End Set
        End Property
        Public Property HeaderImage() As Object
            Get
                Return m_ColumnsInfo.GetHeaderImage(m_ColumnIndex)
            End Get
            Set(ByVal Value As Object)
                InnerGetColumnInfo.HeaderImage = Value
            End Set
        End Property
        Public Property Visible() As Boolean
            Get
                Return m_ColumnsInfo.GetVisible(m_ColumnIndex)
            End Get
            Set(ByVal Value As Boolean)
                InnerGetColumnInfo.Visible = Value
            End Set
        End Property
        Public Property TextFormat() As String
            Get
                Return m_ColumnsInfo.GetTextFormat(m_ColumnIndex)
            End Get
            Set(ByVal Value As String)
                InnerGetColumnInfo.TextFormat = Value
            End Set
        End Property
        Public Property FieldName() As String
            Get
                Return m_ColumnsInfo.GetFieldName(m_ColumnIndex)
            End Get
            Set(ByVal Value As String)
                InnerGetColumnInfo.FieldName = Value
            End Set
        End Property
        Public Property DataType() As NetGridDataType
            Get
                Return m_ColumnsInfo.GetDataType(m_ColumnIndex)
            End Get
            Set(ByVal Value As NetGridDataType)
                InnerGetColumnInfo.DataType = Value
            End Set
        End Property
        Public Property SysDataType() As Type
            Get
                Return m_ColumnsInfo.GetSysDataType(m_ColumnIndex)
            End Get
            Set(ByVal Value As Type)
                InnerGetColumnInfo.SysDataType = Value
            End Set
        End Property

        Public Property MaxLength() As Integer
            Get
                Return m_ColumnsInfo.GetMaxLength(m_ColumnIndex)
            End Get
            Set(ByVal Value As Integer)
                InnerGetColumnInfo.MaxLength = Value
            End Set
        End Property
        Public Property LimitedText() As String
            Get
                Return m_ColumnsInfo.GetLimitedText(m_ColumnIndex)
            End Get
            Set(ByVal Value As String)
                InnerGetColumnInfo.LimitedText = Value
            End Set
        End Property
        Public Property CharState() As NetGridCharState
            Get
                Return m_ColumnsInfo.GetCharState(m_ColumnIndex)
            End Get
            Set(ByVal Value As NetGridCharState)
                InnerGetColumnInfo.CharState = Value
            End Set
        End Property
        Public Property MinValue() As Object
            Get
                Return m_ColumnsInfo.GetMinValue(m_ColumnIndex)
            End Get
            Set(ByVal Value As Object)
                InnerGetColumnInfo.MinValue = Value
            End Set
        End Property
        Public Property NumberScale() As Byte
            Get
                Return m_ColumnsInfo.GetNumberScale(m_ColumnIndex)
            End Get
            Set(ByVal Value As Byte)
                InnerGetColumnInfo.NumberScale = Value
            End Set
        End Property
        Public Property MaxValue() As Object
            Get
                Return m_ColumnsInfo.GetMaxValue(m_ColumnIndex)
            End Get
            Set(ByVal Value As Object)
                InnerGetColumnInfo.MaxValue = Value
            End Set
        End Property
        Public Property MustValue() As Object
            Get
                Return m_ColumnsInfo.GetMustValue(m_ColumnIndex)
            End Get
            Set(ByVal Value As Object)
                InnerGetColumnInfo.MustValue = Value
            End Set
        End Property

        Public Property ValueIsImageCount() As Boolean
            Get
                Return m_ColumnsInfo.GetValueIsImageCount(m_ColumnIndex)
            End Get
            Set(ByVal Value As Boolean)
                InnerGetColumnInfo.ValueIsImageCount = Value
            End Set
        End Property

        ' Errors
        Public Sub SetError(ByVal sErrMsg As String)
            ' Column errors are kept in the grid's CellErrors, keyed by display index rather than
            ' by column ID.
            m_Grid.CellErrors.AddColumnError(m_ColumnIndex, sErrMsg)
        End Sub
        Public Sub ClearError()
            m_Grid.CellErrors.RemoveColumnError(m_ColumnIndex)
        End Sub
        Public Function HasErrors() As Boolean
            Return (m_Grid.CellErrors.HasColumnError(m_ColumnIndex))
        End Function

        Public Function ErrorMessage() As String
            Return m_Grid.CellErrors.ColumnError(m_ColumnIndex).Messsage
        End Function

        Public Sub Delete()
            ' Removes the column only while the index is valid. This wrapper keeps its index and
            ' record afterwards.
            If IsValid() Then
                m_Grid.ColumnsInfo.Remove(m_ColumnIndex)
            End If
        End Sub

        ''' <summary>
        ''' Hidden rows are skipped by default. Rows 0 to Count - 1 are checked, not just up to the
        ''' last used row, and the first non-empty cell returns False. A grid with no rows returns
        ''' True.
        ''' </summary>
        Public Function IsEmpty(Optional ByVal bExcludeHiddenRows As Boolean = True) As Boolean
            Dim nRowIndex As Integer

            If Not bExcludeHiddenRows Then
                For nRowIndex = 0 To m_Grid.RowsInfo.Count - 1
                    If Not Cells(nRowIndex).IsEmpty Then
                        Return False
                    End If
                Next
            Else
                For nRowIndex = 0 To m_Grid.RowsInfo.Count - 1
                    If m_Grid.RowsInfo.GetVisible(nRowIndex) Then
                        If Not Cells(nRowIndex).IsEmpty Then
                            Return False
                        End If
                    End If
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' Works like IsEmpty but uses each cell's IsNullOrEmpty test.
        ''' </summary>
        Public Function IsNullOrEmpty(Optional ByVal bExcludeHiddenRows As Boolean = True) As Boolean
            Dim nRowIndex As Integer

            If Not bExcludeHiddenRows Then
                For nRowIndex = 0 To m_Grid.RowsInfo.Count - 1
                    If Not Cells(nRowIndex).IsNullOrEmpty() Then
                        Return False
                    End If
                Next
            Else
                For nRowIndex = 0 To m_Grid.RowsInfo.Count - 1
                    If m_Grid.RowsInfo.GetVisible(nRowIndex) Then
                        If Not Cells(nRowIndex).IsNullOrEmpty() Then
                            Return False
                        End If
                    End If
                Next
            End If
            Return True
        End Function


        ' IdentifyColumn
        Public Property IsIdentifyColumn() As Boolean
            Get
                Return m_ColumnsInfo.GetIsIdentifyColumn(m_ColumnIndex)
            End Get
            Set(ByVal Value As Boolean)
                ' The previous state is remembered so that ReadOnly, and with it the fill colour,
                ' changes only when the flag actually flips. Setting True twice does not reapply
                ' the colour, and turning the flag off makes the column editable again with the
                ' grid's BackColor.
                Dim eLastVal As Boolean = InnerGetColumnInfo.IsIdentifyColumn
                InnerGetColumnInfo.IsIdentifyColumn = Value
                If eLastVal <> Value Then
                    If Value Then
                        [ReadOnly] = True
                    Else
                        [ReadOnly] = False
                    End If
                End If
            End Set
        End Property
        Public Property IdentifyIncrement() As Integer
            Get
                Return m_ColumnsInfo.GetIdentifyIncrement(m_ColumnIndex)
            End Get
            Set(ByVal Value As Integer)
                InnerGetColumnInfo.IdentifyIncrement = Value
            End Set
        End Property
        Public Property IdentifySeek() As Integer
            Get
                Return m_ColumnsInfo.GetIdentifySeek(m_ColumnIndex)
            End Get
            Set(ByVal Value As Integer)
                InnerGetColumnInfo.IdentifySeek = Value
            End Set
        End Property
        ''' <summary>
        ''' Order: the column is made an identify column (and so read-only), then the increment and
        ''' seed are written to the record, then it becomes numeric with the given format, which
        ''' defaults to empty.
        ''' </summary>
        Public Sub SetIdentifyColumn(ByVal nIdentifyIncrement As Integer, ByVal nIdentifySeek As Integer, Optional ByVal sTextFormat As String = "")
            Dim bOldIdentifyStatus As Boolean
            bOldIdentifyStatus = IsIdentifyColumn
            IsIdentifyColumn = True

            InnerGetColumnInfo.SetIdentifyColumn(nIdentifyIncrement, nIdentifySeek)

            'DataType
            DataType = NetGridDataType.DTNumeric

            'TextFormat
            TextFormat = sTextFormat
            ' Existing rows are renumbered only when the column was not already an identify column
            ' and the grid has at least one row.
            If Not bOldIdentifyStatus AndAlso Grid.Rows.Count > 0 Then
                Grid.UpdateIdenfityValues()
            End If
        End Sub

        Public Sub SetPrimaryColumn(ByVal bIsPrimaryKey As Boolean, ByVal vMustValue As Object, ByVal bVisible As Boolean)
            ' The order matters: IsPrimaryKey may set the fill colour before MustValue and Visible
            ' are applied.
            IsPrimaryKey = bIsPrimaryKey
            MustValue = vMustValue
            Visible = bVisible
        End Sub

        Public Sub EnsureVisible()
            m_Grid.EnsureColumnVisible(ColumnIndex)
        End Sub

        Public ReadOnly Property ValidatedTrigger() As ColumnValidatedTrigger
            Get
                ' Triggers are read from the collection by index. The Has* functions below answer
                ' from the same collection.
                Return m_ColumnsInfo.GetValidatedTrigger(m_ColumnIndex)
            End Get
        End Property
        Public ReadOnly Property ValidatingTrigger() As ColumnValidatingTrigger
            Get
                Return m_ColumnsInfo.GetValidatingTrigger(m_ColumnIndex)
            End Get
        End Property
        Public ReadOnly Property FindMoreTrigger() As FindMoreTrigger
            Get
                Return m_ColumnsInfo.GetFindMoreTrigger(m_ColumnIndex)
            End Get
        End Property
        Public Function HasValidatedTrigger() As Boolean
            Return m_ColumnsInfo.HasValidatedTrigger(m_ColumnIndex)
        End Function
        Public Function HasValidatingTrigger() As Boolean
            Return m_ColumnsInfo.HasValidatingTrigger(m_ColumnIndex)
        End Function
        Public Function HasFindMoreTrigger() As Boolean
            Return m_ColumnsInfo.HasFindMoreTrigger(m_ColumnIndex)
        End Function

        Public ReadOnly Property LeftX() As Integer
            Get
                ' The column's left x coordinate, measured by the collection within the grid body
                ' area.
                Return m_ColumnsInfo.ColumnToX(ColumnIndex, m_Grid.AreaManager.GridBodyArea)
            End Get
        End Property
        Public Overrides Sub CopyToClipboard()
            Dim sDefaultContent As String
            ' Builds text for rows 0 to Rows.UBound of this column only, and replaces the
            ' clipboard text with it.
            sDefaultContent = ExportedAll.gGetCopiedText(Grid, 0, Grid.Rows.UBound, Me.ColumnIndex, Me.ColumnIndex)
            Clipboard.SetText(sDefaultContent)
        End Sub
        Friend Overrides Sub UpdateData(ByVal oInnerControl As System.Windows.Forms.Control, ByVal bTrue As Boolean)
            MyBase.UpdateData(oInnerControl, bTrue)
            ' bTrue pushes the column text into the control's text box. False pulls the box text
            ' back, writing it only when it differs, so an unchanged box triggers no Text setter.
            If TypeOf oInnerControl Is InnerCtl_Common Then
                With CType(oInnerControl, InnerCtl_Common)
                    If bTrue Then
                        .txtText.Text = Me.Text
                    ElseIf Me.Text <> .txtText.Text Then
                        Me.Text = .txtText.Text
                    End If
                End With
            End If
        End Sub

        Public Function CalcTotalVal(ByVal nStartRowIndex As Integer, ByVal nEndRowIndex As Integer) As Double
            Dim nRowIndex As Integer
            ' The range is clamped to 0..Rows.UBound. Example: with UBound 9, the arguments (-5,
            ' 100) sum rows 0 to 9. When the start is after the end, the loop does not run and 0
            ' is returned.
            If nStartRowIndex < 0 Then
                nStartRowIndex = 0
            End If
            If nEndRowIndex > Grid.Rows.UBound Then
                nEndRowIndex = Grid.Rows.UBound
            End If
            CalcTotalVal = 0
            For nRowIndex = nStartRowIndex To nEndRowIndex
                ' Adds each cell's NumericValue, taken through the row's own cell collection.
                CalcTotalVal += m_Grid.Rows(nRowIndex).Cells(ColumnIndex).NumericValue
            Next
        End Function

        Public Function CalcTotalVal() As Double
            ' Totals the whole column, rows 0 to Rows.UBound.
            Return CalcTotalVal(0, Grid.Rows.UBound)
        End Function
        Public Sub GetImageFromValue()
            Dim nRowIndex As Integer
            Dim oCell As ExportedCell
            ' For every row up to Rows.UBound, copies the cell's Value into its CellImage.
            For nRowIndex = 0 To Grid.Rows.UBound
                oCell = m_Grid.Cells(nRowIndex, ColumnIndex)
                oCell.CellImage = oCell.Value
            Next
        End Sub
    End Class
End Namespace
