' Represents one report event: an lbcEventType header, a list of cells, an optional event-level
' style and an optional image kept as raw bytes. Style lookups walk from the cell's own style to
' the event's style, then to the manager style for the event's kind and report area, and finally
' to the manager's base Style. Read and Write persist the header, the style flag, the style, the
' cells and the image buffer in that order, with EventType.CellCount giving the number of cells.
' The constructor creates one cell, and Read fills that first cell before appending the rest.
Namespace lbnReport
Public Class lbcEvent
  Implements IReadWrite

  Private _ReportManager As lbcReportManager
  Public EventType As New lbcEventType
  ''' <summary>
  ''' Cells in order; AddCell and Clear keep EventType.CellCount equal to this count, and Write
  ''' resyncs it.
  ''' </summary>
  Private m_list As New Generic.List(Of lbcCellType)

  ''' <summary>
  ''' Records whether m_Style is present, and is written and read as a single byte.
  ''' </summary>
  Private m_bCreateStyle As Byte = 0
  Friend m_Style As Style

  ''' <summary>
  ''' Image bytes; m_BufferSize is their count, and zero means there is no image.
  ''' </summary>
  Private m_BufferSize As Integer = 0
  Private m_Buffer() As Byte

  ''' <summary>
  ''' Only an event whose type pair is (5, 9) carries an image. For other events the getter returns
  ''' Nothing and the setter drops any stored buffer.
  ''' </summary>
  Public Property Image() As Drawing.Image
    Get
      If EventType.type1 = 5 AndAlso EventType.type2 = 9 AndAlso m_BufferSize > 0 Then

        '同一個 stream 不得用於二個 image，否則會失敗
        Dim stream As New System.IO.MemoryStream(m_Buffer)
        Return New Bitmap(stream)
      Else
        Return Nothing
      End If
    End Get
    Set(value As Drawing.Image)
      If EventType.type1 = 5 AndAlso EventType.type2 = 9 Then

        Dim stream As New System.IO.MemoryStream
        ' The image is stored as BMP whatever its original format, so the getter returns a new
        ' Bitmap built from these bytes, not the object that was assigned.
        value.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
        m_Buffer = stream.ToArray()
        m_BufferSize = m_Buffer.GetLength(0)
      Else
        ClearBuffer()
      End If
    End Set
  End Property

  Private Sub ClearBuffer()
    If m_BufferSize > 0 Then m_Buffer = Nothing
    m_BufferSize = 0
  End Sub

  ''' <summary>
  ''' Returns the first non-Nothing of the cell style, the event style, then a manager style chosen
  ''' by type. Formula value, text box, value and aggregate events use the header, footer or detail
  ''' style by report area, shapes use the shape style, and everything else uses the base Style.
  ''' nCellIndex must be a valid cell index or List.Item throws.
  ''' </summary>
  Public Function GetStyle(Optional ByVal nCellIndex As Integer = 0) As Style
    If Not Me.Cells(nCellIndex).m_Style Is Nothing Then Return Me.Cells(nCellIndex).m_Style
    If Not m_Style Is Nothing Then Return m_Style

    Select Case Me.EventType.type1
      Case ConstEnum.lbcEnumEventType.RPT_FORMULA_VALUE _
        , ConstEnum.lbcEnumEventType.RPT_TEXT_BOX _
        , ConstEnum.lbcEnumEventType.RPT_VALUE _
        , ConstEnum.lbcEnumEventType.RPT_AGGREGATE

        If EventType.ReportArea = ConstEnum.lbcEnumRptArea.RA_HEADER Then
          Return _ReportManager.StyleHeader
        ElseIf EventType.ReportArea = ConstEnum.lbcEnumRptArea.RA_FOOTER Then
          Return _ReportManager.StyleFooter
        Else
          Return _ReportManager.StyleDetail
        End If

      Case ConstEnum.lbcEnumEventType.RPT_SHAPE
        Return _ReportManager.StyleShape

      Case Else
        Return _ReportManager.Style
    End Select
  End Function

  ''' <summary>
  ''' Follows the same chain as GetStyle but returns the raw m_ForeColor, so an empty color comes
  ''' back as is rather than resolved through the ForeColor property.
  ''' </summary>
  Public Function GetStyleForeColor(Optional ByVal nCellIndex As Integer = 0) As Drawing.Color
    If Not Me.Cells(nCellIndex).m_Style Is Nothing Then Return Me.Cells(nCellIndex).m_Style.m_ForeColor
    If Not m_Style Is Nothing Then Return m_Style.m_ForeColor

    Select Case Me.EventType.type1
      Case ConstEnum.lbcEnumEventType.RPT_FORMULA_VALUE _
        , ConstEnum.lbcEnumEventType.RPT_TEXT_BOX _
        , ConstEnum.lbcEnumEventType.RPT_VALUE _
        , ConstEnum.lbcEnumEventType.RPT_AGGREGATE

        If EventType.ReportArea = ConstEnum.lbcEnumRptArea.RA_HEADER Then
          Return _ReportManager.StyleHeader.m_ForeColor
        ElseIf EventType.ReportArea = ConstEnum.lbcEnumRptArea.RA_FOOTER Then
          Return _ReportManager.StyleFooter.m_ForeColor
        Else
          Return _ReportManager.StyleDetail.m_ForeColor
        End If

      Case ConstEnum.lbcEnumEventType.RPT_SHAPE
        Return _ReportManager.StyleShape.m_ForeColor

      Case Else
        Return _ReportManager.Style.m_ForeColor
    End Select
  End Function

  ''' <summary>
  ''' ObjectID selects the part: 1 font, 2 alignment, 3 interior, and 4 to 9 the left, top, right,
  ''' bottom, diagonal-left and diagonal-right borders. Unlike GetStyle, the walk continues when a
  ''' style exists but lacks that part. For example, ObjectID 6 on a footer value event with no
  ''' right border on the cell or event returns StyleFooter.m_RightBorder, failing that
  ''' Style.m_RightBorder, else Nothing.
  ''' </summary>
  Public Function GetStyleObject(ByVal ObjectID As Integer, Optional ByVal nCellIndex As Integer = 0) As Object
    Dim bContinue As Boolean = True
    Dim miso As Object = Me.GetStyleObj(Me.Cells(nCellIndex).m_Style, ObjectID, bContinue)
    If Not bContinue Then Return miso

    miso = Me.GetStyleObj(Me.m_Style, ObjectID, bContinue)
    If Not bContinue Then Return miso

    Select Case Me.EventType.type1
      Case ConstEnum.lbcEnumEventType.RPT_FORMULA_VALUE _
      , ConstEnum.lbcEnumEventType.RPT_TEXT_BOX _
      , ConstEnum.lbcEnumEventType.RPT_VALUE _
      , ConstEnum.lbcEnumEventType.RPT_AGGREGATE

        If Me.EventType.ReportArea = ConstEnum.lbcEnumRptArea.RA_HEADER Then
          miso = Me.GetStyleObj(_ReportManager.StyleHeader, ObjectID, bContinue)
          If Not bContinue Then Return miso
        ElseIf EventType.ReportArea = ConstEnum.lbcEnumRptArea.RA_FOOTER Then
          miso = Me.GetStyleObj(_ReportManager.StyleFooter, ObjectID, bContinue)
          If Not bContinue Then Return miso
        Else
          miso = Me.GetStyleObj(_ReportManager.StyleDetail, ObjectID, bContinue)
          If Not bContinue Then Return miso
        End If

      Case ConstEnum.lbcEnumEventType.RPT_SHAPE
        miso = Me.GetStyleObj(_ReportManager.StyleShape, ObjectID, bContinue)
        If Not bContinue Then Return miso
    End Select

    ' Reached for every event type, including types the Select skips, as the final fallback.
    miso = Me.GetStyleObj(_ReportManager.Style, ObjectID, bContinue)
    If Not bContinue Then Return miso

    Return miso
  End Function

  ''' <summary>
  ''' bContinue is cleared only when the part is found, so callers stop at the first style that sets
  ''' it; a Nothing style or an unknown ID leaves it True.
  ''' </summary>
  Private Function GetStyleObj(ByVal oStyle As Style, _
                               ByVal ObjectID As Integer, _
                               ByRef bContinue As Boolean) As Object

    If oStyle Is Nothing Then Return Nothing

    Dim miso As Object

    Select Case ObjectID
      Case 1
        miso = oStyle.m_Font
      Case 2
        miso = oStyle.m_Alignment
      Case 3
        miso = oStyle.m_Interior
      Case 4
        miso = oStyle.m_LeftBorder
      Case 5
        miso = oStyle.m_TopBorder
      Case 6
        miso = oStyle.m_RightBorder
      Case 7
        miso = oStyle.m_BottomBorder
      Case 8
        miso = oStyle.m_DiagonalLeftBorder
      Case 9
        miso = oStyle.m_DiagonalRightBorder
      Case Else
        Return Nothing
    End Select

    If Not miso Is Nothing Then
      bContinue = False
      Return miso
    End If
    Return Nothing
  End Function

  Public ReadOnly Property Style() As Style
    Get
      Return Me.Cells(0).Style()
    End Get
  End Property

  ''' <summary>
  ''' As the default property, evt(i) is the same as evt.Cells(i).
  ''' </summary>
  Default Public ReadOnly Property Cells(ByVal nIndex As Integer) As lbcCellType
    Get
      Return m_list.Item(nIndex)
    End Get
  End Property

  Public ReadOnly Property CellCount() As Integer
    Get
      Return m_list.Count
    End Get
  End Property

  ''' <summary>
  ''' Expects an event still holding only its initial cell: cell 0 is read into that cell, and the
  ''' rest are appended.
  ''' </summary>
  Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
    EventType.Read(rd)
    m_bCreateStyle = rd.ReadByte()
    If m_bCreateStyle > 0 Then
      m_Style = New Style(_ReportManager, 0)
      m_Style.Read(rd)
    Else
      m_Style = Nothing
    End If

    If Me.EventType.CellCount > 0 Then
      Dim nIndex As Integer

      For nIndex = 0 To Me.EventType.CellCount - 1
        ' On seekable streams, a cell count that runs past the end throws EndOfStreamException
        ' before a partial cell is read.
        If rd.BaseStream.CanSeek AndAlso rd.BaseStream.Position >= rd.BaseStream.Length Then
          Throw New System.IO.EndOfStreamException()
        End If
        If nIndex = 0 Then
          m_list.Item(0).Read(rd)
        Else
          Dim oCell As New lbcCellType(_ReportManager)
          oCell.Read(rd)
          m_list.Add(oCell)
        End If
      Next
    End If

    m_BufferSize = rd.ReadInt32
    If m_BufferSize > 0 Then
      m_Buffer = ReadBufferBytes(rd, m_BufferSize)
      ' m_BufferSize is reset to the bytes actually obtained, which is fewer than the stored count
      ' if the stream ended early.
      m_BufferSize = m_Buffer.Length
    End If
  End Sub

  ''' <summary>
  ''' Reads in chunks of at most 81920 bytes and stops when ReadBytes returns nothing at the end of
  ''' the stream. For example, an nCount of 200000 reads 81920, 81920 and 36160 bytes.
  ''' </summary>
  Private Shared Function ReadBufferBytes(ByVal rd As System.IO.BinaryReader, ByVal nCount As Integer) As Byte()
    Using ms As New System.IO.MemoryStream
      Dim nRemaining As Integer = nCount
      Do While nRemaining > 0
        Dim chunk() As Byte = rd.ReadBytes(Math.Min(nRemaining, 81920))
        If chunk.Length = 0 Then Exit Do
        ms.Write(chunk, 0, chunk.Length)
        nRemaining -= chunk.Length
      Loop
      Return ms.ToArray()
    End Using
  End Function

  Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
    ' CellCount is resynced from the list before the header is written, since Read loops on it.
    Me.EventType.CellCount = m_list.Count
    Me.EventType.Write(wt)

    m_bCreateStyle = IIf(m_Style Is Nothing, 0, 1)
    wt.Write(m_bCreateStyle)

    If Not m_Style Is Nothing Then
      m_Style.Write(wt)
    End If

    Dim nIndex As Integer
    For nIndex = 0 To Me.EventType.CellCount - 1
      m_list.Item(nIndex).Write(wt)
    Next

    ' A byte array is written without a length prefix, so the count must precede it for Read to
    ' know how many bytes follow.
    wt.Write(m_BufferSize)
    If m_BufferSize > 0 Then
      wt.Write(m_Buffer)
    End If
  End Sub

  ''' <summary>
  ''' Leaves no cells at all, so Cells(0), Style and GetStyle throw until a cell is added.
  ''' </summary>
  Public Sub Clear()
    m_list.Clear()
    Me.EventType.CellCount = 0
  End Sub

  Public Function AddCell(Optional ByVal sText As String = "") As lbcCellType
    Dim oCell As New lbcCellType(_ReportManager)
    oCell.Text = sText
    m_list.Add(oCell)
    Me.EventType.CellCount = Me.EventType.CellCount + 1
    Return oCell
  End Function

  ''' <summary>
  ''' Counts below 1 are ignored. Growing goes through AddCell, which also raises
  ''' EventType.CellCount. Shrinking removes from the end (from 3 to 1 removes index 2, then 1) and
  ''' leaves EventType.CellCount unchanged until Write resyncs it.
  ''' </summary>
  Public Sub SetCellCount(ByVal nCellCount As Integer)
    Dim lCellCount As Integer = Me.CellCount
    Dim nIndex As Integer

    If nCellCount < 1 Then Exit Sub
    ' Some events must have at least 1 cell
    If nCellCount > lCellCount Then
      For nIndex = lCellCount To nCellCount - 1
        AddCell()
      Next

    ElseIf nCellCount < lCellCount Then
      For nIndex = lCellCount - 1 To nCellCount Step -1
        m_list.RemoveAt(nIndex)
      Next

    Else
      'No Change

    End If
  End Sub

  ''' <summary>
  ''' Every event starts with one cell so that Cells(0) and the Style property work immediately.
  ''' </summary>
  Public Sub New(ByVal oReportManager As lbcReportManager)
    _ReportManager = oReportManager

    Dim oCell As New lbcCellType(_ReportManager)

    m_list.Add(oCell)
    Me.EventType.CellCount = 1
  End Sub

End Class

End Namespace
