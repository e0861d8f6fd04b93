' Holds one report page and the binary records around it: the page itself, a page index table, the
' file header and page setup values. lbcPage reads a stream of records, each an opcode header
' followed by a payload, until it meets a page end, a shape list or an unknown opcode. After a
' shape list it rebuilds its events from grid rows and text shapes and raises AfterReadEvent for
' each event. Write emits setup info, page info, the shape list and then a page-end marker. Each
' IReadWrite class must read its fields in exactly the order it writes them.
Namespace lbnReport
    '每个页
    Public Class lbcPage : Implements IReadWrite
        ''' <summary>
        ''' Raised once for each event rebuilt from shapes, only after all of that event's cells are
        ''' filled.
        ''' </summary>
        Event AfterReadEvent(ByVal oEvent As lbcEvent)
        Private _ReportManager As lbcReportManager
        Private m_ReportData As lbcReportData
        Private m_CurPageIndex As Integer = 0
        Friend m_SetupInfo As New lbcSetupInfo
        Friend m_PageInfo As PAGE_INFO
        Friend m_lstEvents As New List(Of lbcEvent)
        Protected m_ShapeList As Shapes.TShapeList
        Friend m_EventCount As Integer = 0
        Private m_MemoryCount As Integer = 0

        ''' <summary>
        ''' Counts the event list directly rather than using m_EventCount.
        ''' </summary>
        Public ReadOnly Property EventCount() As Integer
            Get
                Return m_lstEvents.Count
            End Get
        End Property
        Public Sub New(ByVal oReportManager As lbcReportManager)
            _ReportManager = oReportManager
            m_ReportData = _ReportManager.ReportData
        End Sub
        Public ReadOnly Property ShapeList() As Shapes.TShapeList
            Get
                ' The shape list is created lazily on first access, so Clear and Read work on a
                ' page that has never held shapes.
                If m_ShapeList Is Nothing Then m_ShapeList = New Shapes.TShapeList(_ReportManager)
                Return m_ShapeList
            End Get
        End Property
        ''' <summary>
        ''' Appends to this page's list, so the new event is Events(EventCount - 1).
        ''' </summary>
        Public Function CreateNewEvent() As lbcEvent
            Dim oEvent As New lbcEvent(_ReportManager)
            m_lstEvents.Add(oEvent)
            Return oEvent
        End Function

        Default Public ReadOnly Property Events(ByVal nIndex As Integer) As lbcEvent
            Get
                Return m_lstEvents.Item(nIndex)
            End Get
        End Property

        Public Property CurPageIndex() As Integer
            Get
                Return m_CurPageIndex
            End Get
            Set(ByVal Value As Integer)
                m_CurPageIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' The page events the file outputs read: one per grid row (one cell per grid cell) or
        ''' text shape, each cell with its box in paper coordinates, its text and its style.
        ''' </summary>
        Private Sub BuildEventsFromShapes()
            ' Cleared first so that a rebuild replaces the events and does not append to them.
            m_lstEvents.Clear()
            Dim oShape As Shapes.TShapeBase
            Dim oEvent As lbcEvent
            ' UBound is inclusive, so the loop visits every shape.
            For i As Integer = 0 To ShapeList.UBound
                oShape = ShapeList(i)
                If TypeOf oShape Is Shapes.TGridRow Then
                    Dim oRow As Shapes.TGridRow = CType(oShape, Shapes.TGridRow)
                    ' A grid row with no items produces no event and raises nothing.
                    If oRow.Items.Count < 1 Then Continue For
                    oEvent = NewShapeEvent(oShape, oRow.Items.Count)
                    For n As Integer = 0 To oRow.Items.UBound
                        With oRow.Items(n)
                            ' Cell n mirrors item n, and its box is turned into corner coordinates
                            ' by SetEventCell.
                            SetEventCell(oEvent.Cells(n), New RectangleF(.Left, .Top, .Width, .Height), .Text, .GetStyle())
                            ' The flag is only ever set to 1 here and is never cleared.
                            If .HasUserFunction Then oEvent.Cells(n).HasUserFunction = 1
                        End With
                    Next
                ElseIf TypeOf oShape Is Shapes.TText Then
                    ' A text shape becomes a one-cell event that uses its outline's client
                    ' rectangle and the shape's own style.
                    oEvent = NewShapeEvent(oShape, 1)
                    SetEventCell(oEvent.Cells(0), oShape.Outline.ClientRect, CType(oShape, Shapes.TText).Text, oShape.Style)
                Else
                    ' Shapes that are neither grid rows nor text are skipped and get no event.
                    Continue For
                End If
                RaiseEvent AfterReadEvent(oEvent)
            Next
        End Sub
        ''' <summary>
        ''' Adds the event to the page's list first, then copies the shape's type and area and sizes
        ''' the cells, so indexes 0 to nCellCount - 1 exist for the caller.
        ''' </summary>
        Private Function NewShapeEvent(ByVal oShape As Shapes.TShapeBase, ByVal nCellCount As Integer) As lbcEvent
            Dim oEvent As lbcEvent = CreateNewEvent()
            oEvent.EventType.type1 = oShape.type1
            oEvent.EventType.type2 = oShape.type2
            oEvent.EventType.ReportArea = oShape.ReportArea
            oEvent.SetCellCount(nCellCount)
            Return oEvent
        End Function
        ''' <summary>
        ''' Converts a box to two corners, e.g. Left 10, Top 20, Width 30, Height 5 give X1 10, Y1
        ''' 20, X2 40, Y2 25.
        ''' </summary>
        Private Sub SetEventCell(ByVal oCell As lbcCellType, ByVal rc As RectangleF, ByVal sText As String, ByVal oStyle As Style)
            oCell.X1 = rc.Left : oCell.Y1 = rc.Top
            oCell.X2 = rc.Right : oCell.Y2 = rc.Bottom
            oCell.Text = sText
            oCell.m_Style = oStyle
        End Sub

        Public Sub Clear()
            m_lstEvents.Clear()
            ShapeList.Clear()
        End Sub
        ''' <summary>
        ''' Starts with Clear so the page holds only what this stream provides.
        ''' </summary>
        Public Sub Read(ByVal rd As IO.BinaryReader) Implements IReadWrite.Read
            Clear()
            Dim recType As RECORD_TYPE
            Dim bContinue As Boolean = True
            Try
                While bContinue
                    ' Each record begins with a header whose opcode selects the branch below.
                    recType.Read(rd)
                    Select Case recType.opcode
                        Case ExcelRecordType.PageEnd, ExcelRecordType.Endfile
                            Exit While
                        ' A shape list ends the read: the events are rebuilt from it and the loop
                        ' stops without reading further headers.
                        Case RecordType.ShapeList
                            ShapeList.Read(rd)
                            BuildEventsFromShapes()
                            Exit While
                        Case RecordType.PageSetupInfo
                            m_SetupInfo.Read(rd)
                        ' An SST record consumes only its header; nothing else is read for it.
                        Case ExcelRecordType.SST
                        Case RecordType.PageInfo
                            m_PageInfo.Read(rd)
                        ' Any opcode not listed stops reading, leaving the page with what was read
                        ' so far.
                        Case Else
                            Exit While
                    End Select
                End While
            Catch ex As IO.EndOfStreamException

            End Try
        End Sub
        ''' <summary>
        ''' Only the opcode is changed before each header write, and the order setup, page info,
        ''' shape list, page end is what Read walks through.
        ''' </summary>
        Public Sub Write(ByVal wt As IO.BinaryWriter) Implements IReadWrite.Write
            Dim recType As RECORD_TYPE
            recType.opcode = RecordType.PageSetupInfo
            recType.Write(wt)
            m_SetupInfo.Write(wt)
            recType.opcode = RecordType.PageInfo
            recType.Write(wt)
            m_PageInfo.Write(wt)
            recType.opcode = RecordType.ShapeList
            recType.Write(wt)
            ShapeList.Write(wt)
            recType.opcode = ExcelRecordType.PageEnd
            recType.Write(wt)
        End Sub
    End Class

    ''' <summary>
    ''' Keeps a growable array of FILE_PAGE_INDEX entries, each holding a page index and a start
    ''' position. Init adds one page whenever the count is below 1, so after construction or Clear
    ''' the count is 1, not 0.
    ''' </summary>
    Public Class lbcPageIndexes
        Private m_arrPageIdx() As FILE_PAGE_INDEX
        Private m_PageCount As Integer = 0
        Private m_MemoryCount As Integer = 0
        Private m_CurPageIndex As Integer = 0
        ''' <summary>
        ''' Capacity grows by this many slots each time the array fills.
        ''' </summary>
        Private m_AutoExpandSize As Integer = 100
        ''' <summary>
        ''' Drops the array and resets the counters, then Init adds the first page again, so
        ''' PageCount is 1 afterwards.
        ''' </summary>
        Public Sub Clear()
            If m_MemoryCount > 0 Then
                m_arrPageIdx = Nothing
            End If
            m_MemoryCount = 0
            m_PageCount = 0
            m_CurPageIndex = 0
            Init()
        End Sub
        ''' <summary>
        ''' Read and Write touch only the entry at nIndex, which must lie within the allocated
        ''' array.
        ''' </summary>
        Public Sub Read(ByVal nIndex As Integer, ByVal rd As IO.BinaryReader)
            m_arrPageIdx(nIndex).Read(rd)
        End Sub
        Public Sub Write(ByVal nIndex As Integer, ByVal wt As IO.BinaryWriter)
            m_arrPageIdx(nIndex).Write(wt)
        End Sub

        Private Sub Init()
            If m_PageCount < 1 Then
                AddPage()
            End If
        End Sub
        ''' <summary>
        ''' Example: the first call raises PageCount to 1, which exceeds a capacity of 0, so the
        ''' code does ReDim (100), giving elements 0 to 100, and capacity becomes 100. Page 101
        ''' triggers ReDim Preserve (200). The current index always moves to the new last page.
        ''' </summary>
        Public Sub AddPage()
            Dim newsize As Integer = 0
            m_PageCount += 1
            If m_PageCount > m_MemoryCount Then
                newsize = m_MemoryCount + m_AutoExpandSize
                ' The first allocation uses a plain ReDim because there are no entries to preserve
                ' yet.
                If m_MemoryCount < 1 Then
                    ReDim m_arrPageIdx(newsize)
                Else
                    ReDim Preserve m_arrPageIdx(newsize)
                End If
                m_MemoryCount = newsize
            End If
            m_CurPageIndex = m_PageCount - 1
        End Sub
        ''' <summary>
        ''' Adds pages until the count reaches nNewPageCount and then restores the previous current
        ''' index. For example, a count of 1 and a request of 5 run the loop for i = 1 to 4, adding
        ''' 4 pages. A request at or below the count adds nothing.
        ''' </summary>
        Public Sub AllocPages(ByVal nNewPageCount As Integer)
            Dim oldcur As Integer = CurPageIndex
            Dim oldpage As Integer = PageCount
            Dim n As Integer = nNewPageCount - 1
            For i As Integer = oldpage To n
                Me.AddPage()
            Next
            CurPageIndex = oldcur
        End Sub

        Public ReadOnly Property PageCount() As Integer
            Get
                Return m_PageCount
            End Get
        End Property
        Public Property CurPageIndex() As Integer
            Get
                Return m_CurPageIndex
            End Get
            Set(ByVal Value As Integer)
                m_CurPageIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' The default indexer reads or writes the PageIndex of entry nIndex, and an index past the
        ''' array bound throws.
        ''' </summary>
        Default Public Property PageIdx(ByVal nIndex As Integer) As Integer
            Get
                Return m_arrPageIdx(nIndex).PageIndex
            End Get
            Set(ByVal Value As Integer)
                m_arrPageIdx(nIndex).PageIndex = Value
            End Set
        End Property
        Public Property PageStartPos(ByVal nIndex As Integer) As Integer
            Get
                Return m_arrPageIdx(nIndex).PageStartPos
            End Get
            Set(ByVal Value As Integer)
                m_arrPageIdx(nIndex).PageStartPos = Value
            End Set
        End Property
        Public Sub New()
            Init()
        End Sub
    End Class

    ''' <summary>
    ''' A record header of two Int32 values, opcode then length; Size returns 8 because that is
    ''' exactly what Read and Write consume.
    ''' </summary>
    Public Class lbcRecordType : Implements IReadWrite
        Public opcode As Integer
        Public length As Integer
        Public Sub Read(ByVal rd As IO.BinaryReader) Implements IReadWrite.Read
            opcode = rd.ReadInt32
            length = rd.ReadInt32
        End Sub

        Public Sub Write(ByVal wt As IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(opcode)
            wt.Write(length)
        End Sub

        Public Function Size() As Integer
            Return 8
        End Function
    End Class
    ''' <summary>
    ''' A fixed 80-byte file header: the 8-byte record header followed by 18 Int32 fields, in the
    ''' same order in Read and Write.
    ''' </summary>
    Public Class lbcReportFileBegin : Implements IReadWrite
        Public RecType As New lbcRecordType
        Public version As Integer = 2

        Public ftype As Integer = 0
        Public PageCount As Integer = 0
        Public MaxPageCount As Integer = 0
        Public MarginLeft As Integer = 0
        Public MarginTop As Integer = 0
        Public MarginRight As Integer = 0
        Public MarginBottom As Integer = 0
        Public Spare1 As Integer = 0
        Public Spare2 As Integer = 0
        Public Spare3 As Integer = 0
        Public Spare4 As Integer = 0
        Public Spare5 As Integer = 0
        Public Spare6 As Integer = 0
        Public Spare7 As Integer = 0
        Public Spare8 As Integer = 0
        Public Spare9 As Integer = 0
        Public Spare10 As Integer = 0
        ''' <summary>
        ''' PageCount comes after the 8-byte record header, version and ftype, giving an offset of
        ''' 16.
        ''' </summary>
        Public Function PageCountPos() As Integer
            Return RecType.Size + 4 + 4
        End Function
        ''' <summary>
        ''' Writes at the writer's current position, so to patch the header's count the caller must
        ''' first seek to PageCountPos.
        ''' </summary>
        Public Sub WritePageCount(ByVal wt As IO.BinaryWriter)
            wt.Write(PageCount)
        End Sub
        Public Sub Read(ByVal rd As IO.BinaryReader) Implements IReadWrite.Read
            RecType.Read(rd)
            version = rd.ReadInt32
            ftype = rd.ReadInt32
            PageCount = rd.ReadInt32
            MaxPageCount = rd.ReadInt32
            MarginLeft = rd.ReadInt32
            MarginTop = rd.ReadInt32
            MarginRight = rd.ReadInt32
            MarginBottom = rd.ReadInt32
            Spare1 = rd.ReadInt32
            Spare2 = rd.ReadInt32
            Spare3 = rd.ReadInt32
            Spare4 = rd.ReadInt32
            Spare5 = rd.ReadInt32
            Spare6 = rd.ReadInt32
            Spare7 = rd.ReadInt32
            Spare8 = rd.ReadInt32
            Spare9 = rd.ReadInt32
            Spare10 = rd.ReadInt32
        End Sub

        Public Sub Write(ByVal wt As IO.BinaryWriter) Implements IReadWrite.Write
            RecType.Write(wt)
            wt.Write(version)
            wt.Write(ftype)
            wt.Write(PageCount)
            wt.Write(MaxPageCount)
            wt.Write(MarginLeft)
            wt.Write(MarginTop)
            wt.Write(MarginRight)
            wt.Write(MarginBottom)
            wt.Write(Spare1)
            wt.Write(Spare2)
            wt.Write(Spare3)
            wt.Write(Spare4)
            wt.Write(Spare5)
            wt.Write(Spare6)
            wt.Write(Spare7)
            wt.Write(Spare8)
            wt.Write(Spare9)
            wt.Write(Spare10)
        End Sub

    End Class

    ''' <summary>
    ''' The fields are read and written in the same order. Each Boolean and Byte takes one byte, and
    ''' each String is length-prefixed by BinaryWriter.
    ''' </summary>
    Public Class lbcSetupInfo : Implements IReadWrite
        Public FontSize As Integer = 0
        Public FontBold As Boolean = False
        Public FontItalic As Boolean = False
        Public FontStrikethru As Boolean = False
        Public FontUnderLine As Boolean = False
        Public DrawMode As Byte = 0
        Public DrawStyle As Byte = 0
        Public DrawWidth As Byte = 0
        Public ForeColor As Integer = 0
        Public LineColor As Integer = 0
        Public FillStyle As Byte = 0
        Public FontName As String = ""
        Public SepChars As String = ""
        Public Sub Read(ByVal rd As IO.BinaryReader) Implements IReadWrite.Read
            FontSize = rd.ReadInt32
            FontBold = rd.ReadBoolean
            FontItalic = rd.ReadBoolean
            FontStrikethru = rd.ReadBoolean
            FontUnderLine = rd.ReadBoolean
            DrawMode = rd.ReadByte
            DrawStyle = rd.ReadByte
            DrawWidth = rd.ReadByte
            ForeColor = rd.ReadInt32
            LineColor = rd.ReadInt32
            FillStyle = rd.ReadByte
            FontName = rd.ReadString
            SepChars = rd.ReadString
        End Sub
        Public Sub Write(ByVal wt As IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(FontSize)
            wt.Write(FontBold)
            wt.Write(FontItalic)
            wt.Write(FontStrikethru)
            wt.Write(FontUnderLine)
            wt.Write(DrawMode)
            wt.Write(DrawStyle)
            wt.Write(DrawWidth)
            wt.Write(ForeColor)
            wt.Write(LineColor)
            wt.Write(FillStyle)
            wt.Write(FontName)
            wt.Write(SepChars)
        End Sub
    End Class

    Public Class lbcUserFuncs

    End Class
End Namespace
