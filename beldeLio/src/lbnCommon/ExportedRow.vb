' Gives a view of one grid row by index. Row attributes are read through the shared
' RowInfoCollection, and cells are reached by creating ExportedCell objects for this row and a
' column. The row's RowInfo is cached in m_RowInfo: most getters ask the collection by index,
' while setters go through InnerGetRowInfo, which fetches and caches the RowInfo when none is
' held. Built on this are validation helpers over the primary-key, visible, read-only and
' allow-null column flags, write-back to the data source, row copying, and access to row errors,
' triggers and position. Only F_SetRow refreshes the cached RowID and RowInfo when the object
' should point at another row.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports beldeLio.lbnCommon.Triggers

Imports beldeLio.Enums
Namespace lbnCommon
Public Class ExportedRow
    Inherits ExportedBase
    Private m_RowsInfo As RowInfoCollection
    Private m_ColumnsInfo As ColumnInfoCollection
    ''' <summary>
    ''' -1 means no row, and Clear sets it back to -1.
    ''' </summary>
    Private m_RowIndex As Integer = -1
    ''' <summary>
    ''' Cached info for the row. It may be Nothing when the row has none yet, and several members
    ''' check for that so they do not cause one to be fetched.
    ''' </summary>
    Private m_RowInfo As RowInfo
    ''' <summary>
    ''' Identifier from F_RowID, used to look up the RowInfo. It stays 0 until F_SetRow finds a
    ''' valid row, and Clear resets it to 0.
    ''' </summary>
    Private m_RowID As Integer = 0
    ''' <summary>
    ''' The grid's row and column collections are captured once before positioning at nRowIndex. An
    ''' invalid index leaves RowID and RowInfo unset.
    ''' </summary>
    Public Sub New(ByVal p_Grid As NetGrid, ByVal nRowIndex As Integer)
        MyBase.New(p_Grid)
        m_RowsInfo = p_Grid.RowsInfo
        m_ColumnsInfo = Me.m_Grid.ColumnsInfo
        F_SetRow(nRowIndex)
    End Sub


    ''' <summary>
    ''' The index is always stored, but RowID and RowInfo are refreshed only for a valid row. For an
    ''' invalid index the previous values remain, which is why Clear resets them itself after
    ''' calling this.
    ''' </summary>
    Friend Sub F_SetRow(ByVal nRowIndex As Integer)
        m_RowIndex = nRowIndex
        If m_RowsInfo.RowIsValid(nRowIndex) Then
            m_RowID = m_RowsInfo.F_RowID(nRowIndex)
            m_RowInfo = m_Grid.RowsInfo.F_InnerItem(m_RowID)
        End If
    End Sub
    ''' <summary>
    ''' Overload for callers that already hold the RowInfo. It is stored as given, even Nothing, and
    ''' RowID is looked up for any index of 0 or more without RowIsValid.
    ''' </summary>
    Friend Sub F_SetRow(ByVal nRowIndex As Integer, ByVal oRowInfo As RowInfo)
        m_RowIndex = nRowIndex
        If nRowIndex > -1 Then
            m_RowID = m_RowsInfo.F_RowID(nRowIndex)
        End If
        m_RowInfo = oRowInfo
    End Sub
    ''' <summary>
    ''' Lazy accessor: when no RowInfo is cached, it takes SetIn_Item for the index and caches the
    ''' result for later reads. Setters use this path, while checks such as HasTreeNode, IsBinding
    ''' and InnerProperties read m_RowInfo directly and never start the fetch.
    ''' </summary>
    Private ReadOnly Property InnerGetRowInfo() As RowInfo
        Get
            If m_RowInfo Is Nothing Then
                m_RowInfo = m_RowsInfo.SetIn_Item(m_RowIndex)
            End If
            Return m_RowInfo
        End Get
    End Property

    ''' <summary>
    ''' Goes through InnerGetRowInfo, so reading this can fetch and cache the RowInfo.
    ''' </summary>
    Public ReadOnly Property RowTreeNode() As RowTreeNodeInfo
        Get
            With InnerGetRowInfo
                Return .RowTreeNodeInfo(Me)
            End With
        End Get
    End Property

    ''' <summary>
    ''' Returns False without fetching a RowInfo when none is cached.
    ''' </summary>
    Public Function HasTreeNode() As Boolean
        With Me
            If m_RowInfo Is Nothing Then
                Return False
            End If
            If m_RowInfo.InnerRowTreeNodeInfo Is Nothing Then
                Return False
            End If
            Return True
        End With
    End Function

    ''' <summary>
    ''' vColumnIndex is resolved by ColumnsInfo.F_GetIndex, so a column can be given in any form
    ''' that method accepts. Each access creates a new ExportedCell.
    ''' </summary>
    Default Public ReadOnly Property Cells(ByVal vColumnIndex As Object) As ExportedCell
        Get
            With Me
                Dim nColIndex As Integer = m_Grid.ColumnsInfo.F_GetIndex(vColumnIndex)

                Cells = New ExportedCell(m_Grid, m_Grid.Cells, m_RowIndex, nColIndex)
            End With
        End Get
    End Property
    ''' <summary>Cells under the name callers of the main program use.</summary>
    Public ReadOnly Property Item(ByVal vColumnIndex As Object) As ExportedCell
        Get
            Return Cells(vColumnIndex)
        End Get
    End Property
    ''' <summary>
    ''' Counts every column in the grid's column collection, not only the used ones.
    ''' </summary>
    Public ReadOnly Property ColumnCount() As Integer
        Get
            Return m_ColumnsInfo.Count
        End Get
    End Property
    Friend ReadOnly Property RowID() As Integer
        Get
            Return Me.m_RowID
        End Get
    End Property
    ''' <summary>
    ''' Falls through to Nothing when no RowInfo is cached, so reading it never fetches row info.
    ''' </summary>
    Friend ReadOnly Property InnerProperties() As GridPropertyCollection
        Get
            If Not Me.m_RowInfo Is Nothing Then
                Return InnerGetRowInfo.InnerProperties
            End If
        End Get
    End Property
    ''' <summary>
    ''' True only when a RowInfo is cached and reports IsBinding. Otherwise the function falls
    ''' through to False.
    ''' </summary>
    Public Function IsBinding() As Boolean
        If Not (m_RowInfo Is Nothing OrElse Not m_RowInfo.IsBinding) Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reading asks the collection by index. Writing goes through InnerGetRowInfo, so it may first
    ''' fetch the row's info. Tag, Height, ReadOnly, Visible and Changed follow the same split,
    ''' except that Tag also reads through the RowInfo.
    ''' </summary>
    Public Property IsOrigin() As Boolean
        Get
            With Me
                Return m_RowsInfo.GetIsOrigin(Me.m_RowIndex)
            End With
        End Get
        Set(ByVal value As Boolean)
            InnerGetRowInfo.IsOrigin = value
        End Set
    End Property
    Public Property Tag() As Object
        Get
            Return InnerGetRowInfo.Tag
        End Get
        Set(ByVal value As Object)
            InnerGetRowInfo.Tag = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing when no RowInfo is cached.
    ''' </summary>
    Public ReadOnly Property DataSourceRow() As Object
        Get
            If Not m_RowInfo Is Nothing Then
                Return m_RowInfo.GetBindingRow(m_RowIndex)
            End If
        End Get
    End Property
    ''' <summary>
    ''' DirectCast passes Nothing through and throws InvalidCastException when the bound object is
    ''' not a DataRow.
    ''' </summary>
    Public ReadOnly Property BindingRow() As DataRow
        Get
            Return DirectCast(DataSourceRow, DataRow)
        End Get
    End Property
    Friend Sub SetDataSourceRow(ByVal oNewDataSoruceRow As Object)
        If Not (m_RowInfo Is Nothing) Then
            Me.m_RowInfo.SetBindingRow(oNewDataSoruceRow)
        End If
    End Sub
    ''' <summary>
    ''' Removes the row from the collection by index, and only when the row is valid. This object
    ''' keeps its old index afterwards.
    ''' </summary>
    Public Sub Delete()
        If Me.IsValid Then
            Me.m_RowsInfo.Remove(Me.m_RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Writes each binding column's DBValue into NewDataSourceRow at that cell's data-source column
    ''' index, going left to right. Any exception stops the loop and returns False, and columns
    ''' already written stay written.
    ''' </summary>
    Friend Function UpdateValuesToDataSource(ByVal NewDataSourceRow As Object) As Boolean
        Try
            Dim nCol As Integer
            Dim vDataSource As IDataSource = m_Grid.Cells.IDataSource
            Dim vCell As ExportedCell
            With Me
                For nCol = 0 To Me.ColumnCount - 1
                    vCell = Me.Cells(nCol)
                    If m_ColumnsInfo.GetIsBinding(nCol) Then
                        vDataSource.SetBindValue(NewDataSourceRow, vCell.DataSourceColumnIndex, vCell.DBValue)
                    End If
                Next
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public ReadOnly Property RowIndex() As Integer
        Get
            With Me
                Return Me.m_RowIndex
            End With
        End Get
    End Property
    Public ReadOnly Property Index() As Integer
        Get
            Return RowIndex
        End Get
    End Property
    Public ReadOnly Property RowInfo() As RowInfo
        Get
            With Me
                Return m_RowInfo
            End With
        End Get
    End Property
    Public Property Name() As String
        Get
            With Me
                Return m_RowsInfo.GetName(m_RowIndex)
            End With
        End Get
        Set(ByVal value As String)
            ' An empty name with no cached RowInfo exits early, so clearing a name never fetches
            ' row info. The new name is stored in the RowInfo only when ChangeName returns True.
            With Me
                If Len(value) = 0 AndAlso m_RowInfo Is Nothing Then
                    Exit Property
                End If
                Dim oldValue As String = InnerGetRowInfo.Name
                If value <> oldValue Then
                    If m_RowsInfo.ChangeName(m_RowIndex, oldValue, value) Then
                        InnerGetRowInfo.Name = value
                    End If

                End If
            End With
        End Set
    End Property

    Public Property Text() As String
        Get
            With Me
                Return m_RowsInfo.GetText(Me.m_RowIndex)
            End With
        End Get
        Set(ByVal value As String)
            InnerGetRowInfo.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The destination is resolved through F_GetIndex and wrapped in a new ExportedRow before
    ''' copying.
    ''' </summary>
    Public Sub CopyTo(ByVal vDestRowIndex As Object)
        Dim nRow As Integer = m_RowsInfo.F_GetIndex(vDestRowIndex)
        Dim oDest As ExportedRow
        oDest = New ExportedRow(m_Grid, nRow)
        Me.CopyTo(oDest)
    End Sub

    ''' <summary>
    ''' Row-level info is copied first, then cell contents. When this row has no RowInfo, the
    ''' destination's info receives CopyFrom with that Nothing and its values are cleared instead of
    ''' copying cells. Otherwise one ExportedCell is moved along the destination row for each column
    ''' from 0 to LastUsedColumnIndex, and later columns are not touched.
    ''' </summary>
    Public Sub CopyTo(ByVal oExportedRow As ExportedRow)
        Dim destRow As Integer = oExportedRow.RowIndex
        Dim oDestRowInfo As RowInfo = oExportedRow.RowInfo
        If m_RowInfo Is Nothing Then
            If Not (oDestRowInfo Is Nothing) Then
                oDestRowInfo.CopyFrom(m_RowInfo)
                oExportedRow.ClearValue()
            End If
        Else
            If Not (oDestRowInfo Is Nothing) Then
                oDestRowInfo.CopyFrom(m_RowInfo)
            End If

            Dim vCell As ExportedCell
            Dim vSourCell As ExportedCell
            Dim c, LastColumnIndex As Integer
            With Me
                LastColumnIndex = .m_ColumnsInfo.LastUsedColumnIndex()
                vCell = New ExportedCell(m_Grid, m_Grid.Cells, -1, -1)
                For c = 0 To LastColumnIndex
                    vCell.F_SetCellPosition(destRow, c)
                    vSourCell = Me.Cells(c)
                    vSourCell.CopyTo(vCell)
                Next

            End With
        End If
    End Sub
    
    ''' <summary>
    ''' F_SetRow(-1) keeps the old RowID and RowInfo for an invalid index, so both are reset here
    ''' afterwards.
    ''' </summary>
    Friend Overrides Sub Clear()
        F_SetRow(-1)
        m_RowInfo = Nothing
        m_RowID = 0
    End Sub
    ''' <summary>
    ''' Clears cells from column 0 through LastUsedColumnIndex only.
    ''' </summary>
    Public Overrides Sub ClearValue()
        Dim c As Integer
        With Me
            For c = 0 To m_ColumnsInfo.LastUsedColumnIndex()
                Me.Cells(c).ClearValue()
            Next

        End With
    End Sub

    ''' <summary>
    ''' Matches on the row alone, so any column index counts as inside.
    ''' </summary>
    Public Overrides Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        Return Me.m_RowIndex = nRowIndex
    End Function

    Public Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
        Return Me.m_RowIndex = oCellPostion.Row
    End Function

    ''' <summary>
    ''' Both property accessors return the same collection through InnerGetRowInfo, which may fetch
    ''' the RowInfo.
    ''' </summary>
    Friend Overrides Function SetIn_Properties() As GridPropertyCollection
        Return InnerGetRowInfo.Properties
    End Function

    Friend Overrides Function GetOut_Properties() As GridPropertyCollection
        Return InnerGetRowInfo.Properties
    End Function

    Friend Overrides Function DrawingProperties() As GridPropertyCollection
        Return InnerGetRowInfo.GetOut_DrawingProperties()
    End Function

    Public Overrides Function IsValid() As Boolean
        Return m_RowsInfo.RowIsValid(m_RowIndex)
    End Function

    ''' <summary>
    ''' Unlike the range version, one value is stored on the row's own property collection with
    ''' AddOrModify rather than on each cell, and then the grid's SetChanged is called.
    ''' </summary>
    Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As Enums.GridPropertyID, ByVal PropertyValue As Object)
        With Me
            If IsValid() Then

                SetIn_Properties.AddOrModify(ePropertyID, PropertyValue)
                m_Grid.SetChanged()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Clears properties only on an already cached RowInfo and never fetches one.
    ''' </summary>
    Public Overrides Sub ClearProperties()
        If Me.m_RowInfo IsNot Nothing Then
            Dim oProperties As GridPropertyCollection = m_RowInfo.InnerProperties
            If Not (oProperties Is Nothing) Then
                oProperties.Clear()
            End If
        End If
    End Sub
    Public Overridable Property Height() As Integer
        Get
            With Me
                Return m_RowsInfo.GetRowHeight(Me.m_RowIndex)
            End With
        End Get
        Set(ByVal value As Integer)
            With Me
                InnerGetRowInfo.Height = value
            End With
        End Set
    End Property
    Public Property [ReadOnly]() As Boolean
        Get
            Return m_RowsInfo.GetReadOnly(Me.m_RowIndex)
        End Get
        Set(ByVal value As Boolean)
            InnerGetRowInfo.ReadOnly = value
        End Set
    End Property
    Public Property Visible() As Boolean
        Get
            With Me
                Return m_RowsInfo.GetVisible(Me.m_RowIndex)
            End With
        End Get
        Set(ByVal value As Boolean)
            InnerGetRowInfo.Visible = value
        End Set
    End Property
    Public Property Changed() As Boolean
        Get
            Return m_RowsInfo.GetChanged(m_RowIndex)
        End Get
        Set(ByVal value As Boolean)
            InnerGetRowInfo.Changed = value
        End Set
    End Property
    ''' <summary>
    ''' Errors are kept in the grid's CellErrors, keyed by the row index.
    ''' </summary>
    Public Sub SetError(ByVal sErrMsg As String)
        m_Grid.CellErrors.AddRowError(RowIndex, sErrMsg)
    End Sub
    Public Sub ClearError()
        m_Grid.CellErrors.RemoveRowError(RowIndex)
    End Sub

    Public Function HasErrors() As Boolean
        With Me
            Return m_Grid.CellErrors.HasRowError(m_RowIndex)
        End With
    End Function
    ''' <summary>
    ''' Reads the message of the RowError stored for this index. HasErrors tells whether one exists.
    ''' </summary>
    Public Function ErrorMessage() As String
        With Me
            Return m_Grid.CellErrors.RowError(m_RowIndex).Messsage
        End With
    End Function

    ''' <summary>
    ''' By default only visible columns that are not read-only, the ones a user can edit, are
    ''' checked. Passing False checks every column. Returns False at the first non-empty cell, and
    ''' True when no checked column holds a value.
    ''' </summary>
    Public Function IsEmpty(Optional ByVal bOnlyEditableCols As Boolean = True) As Boolean
        Dim c, i As Integer
        Dim oCols As ColumnInfoCollection
        If bOnlyEditableCols = False Then
            With Me
                For i = 0 To m_Grid.ColumnsInfo.Count - 1
                    If Not Me.Cells(i).IsEmpty() Then
                        Return False
                    End If
                Next
            End With
        Else
            oCols = m_Grid.ColumnsInfo
            With Me
                For i = 0 To oCols.Count - 1
                    If oCols.GetVisible(i) AndAlso Not oCols.GetReadOnly(i) Then
                        If Not Me.Cells(i).IsEmpty() Then
                            Return False
                        End If
                    End If
                Next
            End With
            oCols = Nothing
        End If
        Return True
    End Function

    ''' <summary>
    ''' Chooses columns the same way as IsEmpty but tests each cell with IsNullOrEmpty.
    ''' </summary>
    Public Function IsNullOrEmpty(Optional ByVal bOnlyEditableCols As Boolean = True) As Boolean
        Dim c, i As Integer
        Dim oCols As ColumnInfoCollection
        If bOnlyEditableCols = False Then
            With Me
                For i = 0 To m_Grid.ColumnsInfo.Count - 1
                    If Not Me.Cells(i).IsNullOrEmpty() Then
                        Return False
                    End If
                Next
            End With
        Else
            oCols = m_Grid.ColumnsInfo
            With Me
                For i = 0 To oCols.Count - 1
                    If oCols.GetVisible(i) AndAlso Not oCols.GetReadOnly(i) Then
                        If Not Me.Cells(i).IsNullOrEmpty() Then
                            Return False
                        End If
                    End If
                Next
            End With
            oCols = Nothing
        End If
        Return True
    End Function


    ''' <summary>
    ''' Scans visible primary-key columns left to right and reports the first null or empty one
    ''' through rtColumnIndex. rtColumnIndex is left unchanged when False is returned.
    ''' </summary>
    Public Function PrimaryColsHasEmpty(ByRef rtColumnIndex As Integer) As Boolean
        Dim c As Integer
        With Me
            For c = 0 To m_Grid.ColumnsInfo.Count - 1
                If Me.m_ColumnsInfo.GetIsPrimaryKey(c) AndAlso Me.m_ColumnsInfo.GetVisible(c) Then
                    If Me.Cells(c).IsNullOrEmpty() Then
                        rtColumnIndex = c
                        Return True
                    End If
                End If
            Next
        End With
        Return False
    End Function
    ''' <summary>
    ''' Same check with the column index discarded.
    ''' </summary>
    Public Function PrimaryColsHasEmpty() As Boolean
        Dim c As Integer
        Return PrimaryColsHasEmpty(c)
    End Function

    ''' <summary>
    ''' Returns the index of the first other row, up to LastUsedRowIndex, whose joined primary key
    ''' equals this row's. Returns -1 when no such row exists or there are no primary columns. Keys
    ''' are compared as strings with StrComp, by default with case-insensitive Text comparison.
    ''' Example: two rows whose visible key cells read A and 1 both give A+1 and match.
    ''' </summary>
    Public Function PrimaryKeyAlreadyExisted(Optional ByVal bCompareMethod As CompareMethod = CompareMethod.Text) As Integer
        Dim nc_Primary As Integer = m_Grid.Columns.PrimaryColumnsCount
        If nc_Primary < 1 Then
            Return -1
        End If
        Dim sPrimaryKey As String = Me.PrimaryKey()
        Dim r, i As Integer
        With Me
            For r = 0 To m_Grid.RowsInfo.LastUsedRowIndex()
                If r <> m_RowIndex Then
                    If StrComp(sPrimaryKey, Me.m_Grid.Rows(r).PrimaryKey, bCompareMethod) = 0 Then
                        Return r
                    End If
                End If
            Next

        End With
        Return -1
    End Function

    ''' <summary>
    ''' Returns the first visible column that disallows null but holds a null or empty cell, or -1
    ''' when every such column has a value.
    ''' </summary>
    Public Function CheckingAllowNullColumns() As Integer

        Dim c As Integer
        With Me
            For c = 0 To m_Grid.ColumnsInfo.Count - 1
                If Not m_ColumnsInfo.GetAllowNull(c) AndAlso Me.m_ColumnsInfo.GetVisible(c) Then
                    If Me.Cells(c).IsNullOrEmpty() Then
                        Return c
                    End If
                End If
            Next
        End With
        Return -1
    End Function
    ''' <summary>
    ''' Mirrors PrimaryColsHasEmpty for visible non-key columns, without reporting which column
    ''' failed.
    ''' </summary>
    Public Function NonPrimaryColsHasEmpty() As Boolean
        Dim c As Integer
        With Me
            For c = 0 To m_Grid.ColumnsInfo.Count - 1
                If Not Me.m_ColumnsInfo.GetIsPrimaryKey(c) AndAlso Me.m_ColumnsInfo.GetVisible(c) Then
                    If Me.Cells(c).IsNullOrEmpty() Then
                        Return True
                    End If
                End If
            Next
        End With
        Return False
    End Function

    Public Function PrimaryKey() As String
        Return Me.PrimaryColsValueList("+")
    End Function

    ''' <summary>
    ''' Joins the formatted text of visible primary-key columns in column order with SepChars.
    ''' Example: key cells reading 12 and B give 12+B with the default separator.
    ''' </summary>
    Public Function PrimaryColsValueList(Optional ByVal SepChars As String = "+") As String
        Dim c As Integer
        Dim vCell As ExportedCell
        Dim vPri As String = ""
        With Me
            For c = 0 To m_Grid.ColumnsInfo.Count - 1
                If Me.m_ColumnsInfo.GetIsPrimaryKey(c) Then
                    If Me.m_ColumnsInfo.GetVisible(c) Then
                        If Len(vPri) < 1 Then
                            vPri = Me.Cells(c).FormatedText
                        Else
                            vPri &= SepChars & Me.Cells(c).FormatedText
                        End If
                    End If
                End If
            Next

        End With
        Return vPri
    End Function

    ''' <summary>
    ''' Joins each primary-key column's SqlSetFieldCmd with " and ". Unlike PrimaryKey, this
    ''' includes hidden key columns. An invalid row gives an empty string.
    ''' </summary>
    Public Function PrimaryColsSqlSetFieldCmd() As String
        Dim c As Integer
        Dim vCell As ExportedCell
        Dim vPri As String
        With Me
            If Not Me.IsValid() Then
                Return ""
            End If
            vPri = ""
            For c = 0 To m_Grid.ColumnsInfo.Count - 1
                If Me.m_ColumnsInfo.GetIsPrimaryKey(c) Then
                    If Len(vPri) < 1 Then
                        vPri = Me.Cells(c).SqlSetFieldCmd
                    Else
                        vPri &= " and " & Me.Cells(c).SqlSetFieldCmd
                    End If

                End If
            Next
            Return vPri

        End With
    End Function
    Public Sub EnsureVisible()
        m_Grid.EnsureRowVisible(Me.RowIndex)
    End Sub


    ''' <summary>
    ''' Both triggers are looked up in the row collection by this row's index.
    ''' </summary>
    Public ReadOnly Property ValidatedTrigger() As lbnCommon.Triggers.RowValidatedTrigger
        Get
            Return m_RowsInfo.GetValidatedTrigger(m_RowIndex)
        End Get
    End Property
    Public ReadOnly Property ValidatingTrigger() As lbnCommon.Triggers.RowValidatingTrigger
        Get
            Return m_RowsInfo.GetValidatingTrigger(m_RowIndex)
        End Get
    End Property
    Public Function HasValidatedTrigger() As Boolean
        Return m_RowsInfo.HasValidatedTrigger(m_RowIndex)
    End Function
    Public Function HasValidatingTrigger() As Boolean
        Return m_RowsInfo.HasValidatingTrigger(m_RowIndex)
    End Function
    ''' <summary>
    ''' Vertical position of the row, computed by RowToY against the grid body area.
    ''' </summary>
    Public ReadOnly Property TopY() As Integer
        Get
            Return m_RowsInfo.RowToY(RowIndex, Me.m_Grid.AreaManager.GridBodyArea)
        End Get
    End Property
    ''' <summary>
    ''' Copies the whole row, from column 0 through Columns.UBound, with the same text builder the
    ''' range uses, and replaces the clipboard contents.
    ''' </summary>
    Public Overrides Sub CopyToClipboard()
        Dim sResult As String
        sResult = ExportedAll.gGetCopiedText(Me.Grid, Me.RowIndex, Me.RowIndex, 0, m_Grid.Columns.UBound())
        Clipboard.SetText(sResult)
    End Sub


End Class
End Namespace
