' Keeps per-cell error messages for a grid in a dictionary keyed by Position, using -1 for the
' header side so that cell, row and column errors share one store. Callers pass grid row and
' column indexes, and each method maps them to a Position through the grid's Cells object. The
' method then adds, looks up or removes the entry, and Add and Remove ask for a redraw when the
' set changes. The same file defines ExportedAll, the whole-grid view: its value, property and
' clipboard operations walk every row and column or act on the grid-level property collection.
Namespace lbnCommon
  ''' <summary>
  ''' One error entry; Add and Item hand out the stored instance itself, so changing Messsage or
  ''' IconIndex on it changes the stored error.
  ''' </summary>
  Public Class CellError
    Private m_IconIndex As Byte = 0
    Private m_Message As String = ""

    Public Property Messsage() As String
      Get
        Return Me.m_Message
      End Get
      Set(ByVal Value As String)
        Me.m_Message = Value
      End Set
    End Property

    Public Property IconIndex() As Byte
      Get
        Return Me.m_IconIndex
      End Get
      Set(ByVal Value As Byte)
        Me.m_IconIndex = value  '// normally set by set property code to default value
      End Set
    End Property

  End Class
  '==============================================================================================
  Public Class CellErrors

    Inherits MyObectBase

    ''' <summary>
    ''' Holds at most one CellError per Position; a second Add for the same Position updates the
    ''' existing entry instead of adding another.
    ''' </summary>
    Private m_Errors As Collections.Generic.Dictionary(Of Position, CellError) = New Collections.Generic.Dictionary(Of Position, CellError)
    Private m_Cells As Cells

    Public Shared CellErrorIcon As Icon = My.Resources.ResIcons.ErrorProvider
    Public Shared RowErrorIcon As Icon = My.Resources.ResIcons.RowErrorProvider

    ''' <summary>
    ''' Empties the store without calling RefreshMe, unlike Add and Remove, so the caller must
    ''' trigger any redraw.
    ''' </summary>
    Public Sub Clear()
      Me.m_Errors.Clear()
    End Sub
    Public Function Count() As Long
      Return Me.m_Errors.Count
    End Function
    Public Function Add(ByVal oCell As ExportedCell, ByVal sErrMsg As String) As CellError
      Return Me.Add(oCell.RowIndex, oCell.ColumnIndex, sErrMsg)
    End Function
    ''' <summary>
    ''' Returns the stored CellError; for a position that already has an error only the message is
    ''' replaced and IconIndex stays as it was.
    ''' </summary>
    Public Function Add(ByVal nRowIndex As Integer, ByVal nColIndex As Integer, ByVal sErrMsg As String) As CellError
      '
      '-- First create the Position value for dictionary index
      '   Get the InMemory PositionErr value that could be -1 
      '   depending of user passing RowHeader as -1 also 
      Dim oPos As Position = m_Cells.SetIn_MemoryPositionErr(nRowIndex, nColIndex)

      '
      Dim oCellError As CellError
      If Me.m_Errors.ContainsKey(oPos) Then
        oCellError = Me.m_Errors.Item(oPos)
        oCellError.Messsage = sErrMsg
      Else
        oCellError = New CellError
        oCellError.Messsage = sErrMsg
        '
        Me.m_Errors.Add(oPos, oCellError)
      End If


      ' Adding any error switches both automatic error displays on; nothing in this class switches
      ' them off again when errors are removed or cleared.
      If Not Grid.AutoShowCellErrors Then
        Grid.AutoShowCellErrors = True
      End If
      If Not Grid.AutoShowRowErrors Then
        Grid.AutoShowRowErrors = True
      End If
      Me.RefreshMe()
      Return oCellError
    End Function


    Public Function AddRowError(ByVal nRowIndex As Integer, ByVal sErrMsg As String) As CellError
      ' Row errors are stored with column index -1, so AddRowError(3, msg) is Add(3, -1, msg);
      ' RowError, HasRowError and RemoveRowError use the same -1 convention, and column errors use
      ' -1 for the row.
      Return Me.Add(nRowIndex, -1, sErrMsg)
    End Function

    Public Function AddColumnError(ByVal nColumnIndex As Integer, ByVal sErrMsg As String) As CellError
      Return Me.Add(-1, nColumnIndex, sErrMsg)
    End Function

    '
    '-- check if cell error exists
    Default Public ReadOnly Property Item(ByVal nRowIndex As Integer, ByVal nColIndex As Integer) As CellError
      Get
        '
        '-- First create the Position value for dictionary index
        '   Get the PositionErr value that could be -1 as can 
        '   be returned as -1 by users
        Dim oPos As Position = m_Cells.GetOut_MemoryPositionErr(nRowIndex, nColIndex)

        If Me.m_Errors.ContainsKey(oPos) Then
          Return Me.m_Errors.Item(oPos)
        Else
          ' A missing error gives Nothing rather than an exception, so callers must test the
          ' result or call HasError first.
          Return Nothing
        End If
      End Get
    End Property
    Public ReadOnly Property RowError(ByVal nRowIndex As Integer) As CellError
      Get
        Return Me.Item(nRowIndex, -1)
      End Get
    End Property
    Public ReadOnly Property ColumnError(ByVal nColumnIndex As Integer) As CellError
      Get
        Return Me.Item(-1, nColumnIndex)
      End Get
    End Property

    Public Function HasColumnError(ByVal nColumnIndex As Integer) As Boolean
      Return Me.HasError(-1, nColumnIndex)
    End Function

    Public Function HasRowError(ByVal nRowIndex As Integer) As Boolean
      Return Me.HasError(nRowIndex, -1)
    End Function

    Public Function HasError(ByVal nRowIndex As Integer, ByVal nColIndex As Integer) As Boolean
      Return Me.Contains(nRowIndex, nColIndex)
    End Function

    Public Function HasError(ByVal oCell As ExportedCell) As Boolean
      Return Me.Contains(oCell.RowIndex, oCell.ColumnIndex)
    End Function
    Public Function Contains(ByVal nRowIndex As Integer, ByVal nColIndex As Integer) As Boolean
      Return Me.m_Errors.ContainsKey(m_Cells.GetOut_MemoryPositionErr(nRowIndex, nColIndex))
    End Function


    '-- implementation
    Public Sub New(ByVal p_Grid As NetGrid)
      MyBase.new(p_Grid)
      ' The Cells reference is captured once here and used by every position mapping, so the grid
      ' must already have its Cells object when this is built.
      Me.m_Cells = p_Grid.Cells
    End Sub
    Public Sub Remove(ByVal nRowIndex As Integer, ByVal nColIndex As Integer)
      '
      '-- First create the Position value for dictionary index
      '   Get the PositionErr value that could be -1 as can 
      '   be returned as -1 by users
      Dim oPos As Position = m_Cells.GetOut_MemoryPositionErr(nRowIndex, nColIndex)
      '
      If Me.m_Errors.ContainsKey(oPos) Then
        ' RefreshMe runs only when an entry was actually removed; removing a position with no
        ' error does nothing.
        Me.m_Errors.Remove(oPos)
        RefreshMe()
      End If
    End Sub
    Public Sub RemoveRowError(ByVal nRowIndex As Integer)
      Me.Remove(nRowIndex, -1)
    End Sub
    Public Sub RemoveColumnError(ByVal nColIndex As Integer)
      Me.Remove(-1, nColIndex)
    End Sub

  End Class
  '==============================================================================================
  Public Class ExportedAll
    Inherits ExportedBase
    Public Sub New(ByVal p_Grid As NetGrid)
      MyBase.New(p_Grid)
      Me.RefreshMe()
    End Sub
    Friend Overrides Sub Clear()
      'Nothing to do
    End Sub
    Public Overrides Sub ClearValue()
      If Not Me.IsValid() Then Exit Sub

      'Create first ExportedCell temporary object
      Dim oCell As New ExportedCell(Me.m_Grid, Me.m_Grid.Cells, 0, 0)
      ' One ExportedCell is reused and moved to each position instead of creating one per cell; a
      ' 3-row by 4-column grid gives 12 ClearValue calls, row by row.
      Dim nRowIdx As Integer
      Dim nColIdx As Integer
      '
      For nRowIdx = 0 To Me.m_Grid.Rows.Count - 1
        For nColIdx = 0 To Me.m_Grid.Columns.Count - 1

          '## set cell co-ordinates
          oCell.F_SetCellPosition(nRowIdx, nColIdx)
          oCell.ClearValue()
        Next
      Next

    End Sub
    Public Overrides Sub ClearProperties()
      If Not Me.IsValid() Then Exit Sub

      '-- All grid
      Me.m_Grid.RowsInfo.ClearProperties()
      ' Row and column property stores are cleared before the grid-level collection, so nothing
      ' set at any of the three levels survives.
      Me.m_Grid.ColumnsInfo.ClearProperties()
      m_Grid.Properties.Clear()
    End Sub
    Public Overrides Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
      Return True
    End Function
    Public Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
      Return True
    End Function
    ''' <summary>
    ''' All three property accessors return the same grid-level collection, so whole-grid reads,
    ''' writes and drawing use one store.
    ''' </summary>
    Friend Overrides Function SetIn_Properties() As GridPropertyCollection
      Return Me.m_Grid.Properties
    End Function
    Friend Overrides Function GetOut_Properties() As GridPropertyCollection
      Return m_Grid.Properties
    End Function
    Friend Overrides Function DrawingProperties() As GridPropertyCollection
      Return Me.m_Grid.Properties
    End Function
    Public Overrides Function IsValid() As Boolean
      Return True
    End Function
    Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As Enums.GridPropertyID, ByVal PropertyValue As Object)

      If Not Me.IsValid() Then Exit Sub

      ' Adds the property if absent or overwrites it, then flags the grid as changed.
      Me.SetIn_Properties.AddOrModify(ePropertyID, PropertyValue)
      m_Grid.SetChanged()
    End Sub

    Public Shared Function gGetCopiedText(ByVal oGrid As NetGrid, _
          ByVal lStartRow As Integer, ByVal lEndRow As Integer, _
          ByVal lStartCol As Integer, ByVal lEndCol As Integer) As String
      Dim i As Integer
      Dim j As Integer
      Dim oRow As ExportedRow
      Dim sOneLine As String = ""
      Dim sAllText As String = ""

      ' Both bound pairs pass through SortAB first; the loops then step upward from start to end,
      ' inclusive.
      Call SortAB(lStartRow, lEndRow)
      Call SortAB(lStartCol, lEndCol)
      '
      '-- copy the text value of concerned
      For i = lStartRow To lEndRow
        oRow = oGrid.Rows.Item(i)
        sOneLine = ""
        For j = lStartCol To lEndCol
          ' Cells in a line are joined with tabs and lines with CRLF, with no trailing separator;
          ' for rows A,B,C and D,E,F the result is A tab B tab C, CRLF, D tab E tab F.
          If j = lStartCol Then
            sOneLine = oRow.Cells(j).Text()
          Else
            sOneLine = sOneLine & vbTab & oRow.Cells(j).Text()
          End If
        Next
        If i = lStartRow Then
          sAllText = sOneLine
        Else
          sAllText = sAllText & vbCrLf & sOneLine
        End If
      Next
      Return sAllText
    End Function


    Public Overrides Sub CopyToClipboard()
      ' Copies every row and column, from index 0 to each collection's UBound, as one
      ' tab-separated block.
      Dim sAllText As String = ExportedAll.gGetCopiedText(Me.Grid, 0, Me.m_Grid.Rows.UBound, _
                                                          0, Me.m_Grid.Columns.UBound)
      '
      Clipboard.SetText(sAllText)
    End Sub

  End Class

End Namespace
