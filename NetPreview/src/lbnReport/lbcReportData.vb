' Builds a paged report into a temporary binary file and reads it back one page at a time for
' preview. Writing runs StartDoc, then NewPage for each page break, then EndDoc. StartDoc opens
' the file and writes the begin record, the paper settings and a zero-filled index block sized by
' MaxPageCount. NewPage writes the finished page through WritePage, adds a page index and raises
' the header and footer events for the next page. EndDoc writes the last page, closes the file,
' reloads it through LoadFromFile and shows page 0. The flags m_isWriting, m_isLoad and
' m_isPrepared gate which of these calls can run.
Option Compare Text
Option Strict Off
Option Explicit On

Imports NetPreview.lbnReport
Namespace lbnReport
Partial Public Class lbcReportData
    ''' <summary>
    ''' Raised in StartDoc after the file is opened and before the first page is started.
    ''' </summary>
    Public Event BeforeDocs()
    ''' <summary>
    ''' Raised in NewPage after the header event and before the footer event.
    ''' </summary>
    Public Event AfterNewPage(ByVal oHeader As lbcHeader, ByVal oFooter As lbcFooter) '加载新页
    Public Event AfterLoadPage(ByVal PageIndex As Integer)
    ''' <summary>
    ''' Raised only when LoadFromFile accepted the file and read its page indexes.
    ''' </summary>
    Public Event AfterLoadPageIndexes()
    ''' <summary>
    ''' Raised after every LoadFromFile that opened the file, including one that failed validation.
    ''' </summary>
    Public Event AfterLoadFile()
    Public Event PrintReportHeader(ByVal oHeader As lbcHeader)
    Public Event PrintReportFooter(ByVal oFooter As lbcFooter)
    Dim _ReportManager As lbcReportManager

    Dim WithEvents m_CurPage As lbcPage
    ''' <summary>
    ''' Defaults to 5000 in the constructor and sets how many index slots OpenFileForWrite reserves.
    ''' </summary>
    Dim m_MaxPageCount As Integer   '最大页数
    Dim m_VisibleOfMarginLines As Boolean '可见性线
    Dim m_TmpReportFile As String   '文件前缀
    Dim m_PageIndexes As lbcPageIndexes
    ''' <summary>
    ''' The same instance is reused for writing and reading, so LoadPage and EventStartPos see the
    ''' PageCount and MaxPageCount from the last header read or written.
    ''' </summary>
    Dim m_ReportFileBegin As lbcReportFileBegin
    ''' <summary>
    ''' m_fs and m_wt are open only between OpenFileForWrite and CloseFileForWrite.
    ''' </summary>
    Dim m_fs As System.IO.FileStream
    Dim m_wt As System.IO.BinaryWriter
    Dim m_isWriting As Boolean
    Dim m_isStartDoc As Boolean
    Dim m_isLoad As Boolean
    Dim m_isPrepared As Boolean
    Dim m_Paper As lbcDocumentPaper
    Dim m_CurrentX As Single
    Dim m_CurrentY As Single
    ''' <summary>
    ''' True only while StartDoc runs, so its first NewPage does not write a page that does not
    ''' exist yet.
    ''' </summary>
    Dim m_inStartDoc As Boolean
    Dim m_CurReportArea As lbeReportArea

    Dim m_HasUserFunction As Byte

    ''' <summary>
    ''' Mirrors the header and footer heights, kept in sync by the height setters,
    ''' RefreshHeaderHeight, RefreshFooterHeight and the HeightChanged handlers.
    ''' </summary>
    Dim m_e As CEventParamOfReport

    Dim m_CurrentProgress As lbeProgressEvent
    Dim m_IsNewPage As Boolean

    Dim m_Parameters As lbcParameters
    Public ReadOnly Property Footer() As lbcFooter
        Get
            Footer = m_Footer
        End Get
    End Property
    Public ReadOnly Property Header() As lbcHeader
        Get
            Header = m_Header
        End Get
    End Property
    Public ReadOnly Property Body() As lbcBody
        Get
            Body = m_Body
        End Get
    End Property
    Dim WithEvents m_Footer As lbcFooter
    Dim WithEvents m_Header As lbcHeader
    Dim WithEvents m_Body As lbcBody
    Public Property VisibleOfMarginLines() As Boolean
        '获得是否空格表示
        Get
            VisibleOfMarginLines = m_VisibleOfMarginLines
        End Get
        Set(ByVal Value As Boolean)
            '设定是否空格表示
            m_VisibleOfMarginLines = Value
        End Set
    End Property
    Public ReadOnly Property Parameters() As lbcParameters
        Get
            If m_Parameters Is Nothing Then
                m_Parameters = New lbcParameters
            End If
            Parameters = m_Parameters
        End Get
    End Property

    Public ReadOnly Property CurrentProgress() As lbeProgressEvent
        Get
            CurrentProgress = m_CurrentProgress
        End Get
    End Property
    Public Enum lbeProgressEvent
        pgeNone = 0
        pgeBeforeDocs = 1
        pgeBeforeNewPage = 2
        pgeAfterNewPage = 3
        pgePrintingBody = 4
    End Enum
    Public Property HasUserFunction() As Byte
        Get
            HasUserFunction = m_HasUserFunction
        End Get
        Set(ByVal Value As Byte)
            m_HasUserFunction = Value
        End Set
    End Property
    Friend Property CurReportArea() As lbeReportArea
        Get
            CurReportArea = m_CurReportArea
        End Get
        Set(ByVal Value As lbeReportArea)
            m_CurReportArea = Value
        End Set
    End Property
    Public ReadOnly Property CurrentReportArea() As lbeReportArea
        Get
            CurrentReportArea = m_CurReportArea
        End Get
    End Property
    Public Property CurrentX() As Single
        Get
            Return m_CurrentX
        End Get
        Set(ByVal Value As Single)
            m_CurrentX = Value
        End Set
    End Property
    Public Property CurrentY() As Single
        Get
            Return m_CurrentY
        End Get
        Set(ByVal Value As Single)
            m_CurrentY = Value
        End Set
    End Property
    Public Property CurrentLocation() As System.Drawing.PointF
        Get
            Dim a As New System.Drawing.PointF(m_CurrentX, m_CurrentY)
            Return a
        End Get
        Set(ByVal value As System.Drawing.PointF)
            m_CurrentX = value.X
            m_CurrentY = value.Y
        End Set
    End Property
    ''' <summary>
    ''' The setter updates both the header and m_e, so both always hold the same height.
    ''' </summary>
    Public Property HeaderHeight() As Single
        Get
            HeaderHeight = m_Header.Height
        End Get
        Set(ByVal Value As Single)
            m_Header.Height = Value
            m_e.HeaderHeight = Value
        End Set
    End Property
    Public Property FooterHeight() As Single
        Get
            FooterHeight = m_Footer.Height
        End Get
        Set(ByVal Value As Single)
            m_Footer.Height = Value
            m_e.FooterHeight = Value
        End Set
    End Property
    ''' <summary>
    ''' Created on first access in millimetres and A4. LoadFromFile later overwrites these settings
    ''' with the ones stored in the file.
    ''' </summary>
    Public ReadOnly Property Paper() As lbcDocumentPaper
        Get
            If m_Paper Is Nothing Then
                m_Paper = New lbcDocumentPaper
                m_Paper.PageUnit = lbePageUnit.smMM
                m_Paper.PaperType = lbePaperType.ptA4
            End If
            Paper = m_Paper
        End Get
    End Property
    ''' <summary>
    ''' Values below 1 are ignored. A change only affects files opened after it, because
    ''' OpenFileForWrite copies the value into the begin record.
    ''' </summary>
    Public Property MaxPageCount() As Integer
        Get
            MaxPageCount = m_MaxPageCount
        End Get
        Set(ByVal Value As Integer)
            If Value < 1 Then
            Else
                m_MaxPageCount = Value
            End If
        End Set
    End Property
    Public ReadOnly Property CurPage() As lbcPage
        Get
            If m_CurPage Is Nothing Then
                m_CurPage = New lbcPage(_ReportManager)
            End If
            CurPage = m_CurPage
        End Get
    End Property
    ''' <summary>
    ''' Offset of the page index table, which is 80 bytes plus the paper record's DataLen, matching
    ''' the write order in OpenFileForWrite.
    ''' </summary>
    Private Function IndexStartPos() As Integer
        IndexStartPos = 80 + Me.Paper.DataLen
    End Function
    ''' <summary>
    ''' First offset a page may start at: 8 bytes per reserved index slot after the index table.
    ''' With DataLen 100 and MaxPageCount 5000, this gives 180 + 40000 = 40180.
    ''' </summary>
    Private Function EventStartPos() As Integer
        EventStartPos = Me.IndexStartPos + m_ReportFileBegin.MaxPageCount * 8
    End Function
    Public ReadOnly Property ReportFile() As String
        Get
            ReportFile = m_TmpReportFile
        End Get
    End Property
    ''' <summary>
    ''' Ignored while writing or when the file does not exist. Otherwise it reads the begin record,
    ''' the paper and PageCount index entries in file order.
    ''' </summary>
    Friend Sub LoadFromFile(ByVal TmpReportFile As String)
        If m_isWriting Then
            Exit Sub
        End If
        Dim fs As System.IO.FileStream
        Dim PageIndex As Integer
        Dim bw As System.IO.BinaryReader
        Dim rpFileBegin As lbcReportFileBegin
        If IO.File.Exists(TmpReportFile) = False Then
            Exit Sub
        End If
        m_TmpReportFile = TmpReportFile
        ' The indexes are cleared before validation, so a rejected file leaves an empty index
        ' list.
        m_PageIndexes.Clear()
        fs = New System.IO.FileStream(m_TmpReportFile, System.IO.FileMode.Open, IO.FileAccess.Read)
        bw = New System.IO.BinaryReader(fs)
        rpFileBegin = m_ReportFileBegin
        rpFileBegin.Read(bw)
        If rpFileBegin.version <> 2 Then
            GoTo Error_Handle
        End If
        ' The record must carry the begin-file opcode and at least one page slot and one page.
        If rpFileBegin.RecType.opcode <> C_Beg_File_Rec OrElse rpFileBegin.MaxPageCount < 1 OrElse rpFileBegin.PageCount < 1 Then
            GoTo Error_Handle
        End If
        Me.Paper.Read(bw)
        ' Only the PageCount used entries are read, not every reserved slot.
        m_PageIndexes.AllocPages(rpFileBegin.PageCount)
        For PageIndex = 0 To rpFileBegin.PageCount - 1
            m_PageIndexes.Read(PageIndex, bw)
        Next
        rpFileBegin = Nothing
        m_isLoad = True
        m_isPrepared = True
' Reached both after a failed check and after a normal read, so the reader and stream are closed
' in both cases.
Error_Handle:
        bw.Close()
        fs.Close()
        If m_isPrepared Then
            RaiseEvent AfterLoadPageIndexes()
        End If
        RaiseEvent AfterLoadFile()
    End Sub
    Public ReadOnly Property CurPageIndex() As Integer
        Get
            CurPageIndex = m_PageIndexes.CurPageIndex
        End Get
    End Property
    ''' <summary>
    ''' Reads one page into the shared CurPage. It needs a successful LoadFromFile first, and it
    ''' ignores indexes past the last page.
    ''' </summary>
    Public Sub LoadPage(ByVal PageIndex As Integer)
        If m_isWriting Then
            Exit Sub
        End If
        If m_isLoad = False Then
            Exit Sub
        End If
        If PageIndex > m_ReportFileBegin.PageCount - 1 Then
            Exit Sub
        End If
        Dim fs As System.IO.FileStream
        Dim bw As System.IO.BinaryReader
        Dim StartPos As Integer
        Dim oPage As lbcPage

        StartPos = m_PageIndexes.PageStartPos(PageIndex)
        ' Rejects an offset of zero, as left in the zero-filled reserved block, and any offset
        ' that falls inside the begin, paper or index area.
        If StartPos <= 0 OrElse StartPos < Me.EventStartPos Then
            Exit Sub
        End If

        fs = New System.IO.FileStream(m_TmpReportFile, System.IO.FileMode.Open, IO.FileAccess.Read)
        bw = New System.IO.BinaryReader(fs)
        ' Both page index fields are set before oPage.Read, so AfterReadEvent handlers see the new
        ' index. The read raises AfterReadEvent for the page's events.
        fs.Seek(StartPos, IO.SeekOrigin.Begin)
        oPage = Me.CurPage
        oPage.CurPageIndex = PageIndex
        m_PageIndexes.CurPageIndex = PageIndex
        oPage.Read(bw)
        oPage = Nothing

        bw.Close()
        fs.Close()
        RaiseEvent AfterLoadPage(PageIndex)
    End Sub
    ''' <summary>
    ''' Deletes any existing file at the path, then writes the begin record with PageCount 1 and the
    ''' current MaxPageCount.
    ''' </summary>
    Public Sub OpenFileForWrite(ByVal TmpReportFile As String)
        m_TmpReportFile = TmpReportFile
        If IO.File.Exists(m_TmpReportFile) Then
            IO.File.Delete(m_TmpReportFile)
        End If
        m_fs = New System.IO.FileStream(m_TmpReportFile, System.IO.FileMode.Create, IO.FileAccess.Write)
        m_wt = New System.IO.BinaryWriter(m_fs)
        m_isWriting = True
        Dim IdxStd As mdlReportStruct.FILE_PAGE_INDEX
        Dim rpFileBegin As lbcReportFileBegin
        rpFileBegin = m_ReportFileBegin
        rpFileBegin.RecType.opcode = C_Beg_File_Rec
        rpFileBegin.MaxPageCount = m_MaxPageCount
        rpFileBegin.PageCount = 1

        ' The write order here must match the reads in LoadFromFile and the offsets in
        ' IndexStartPos: begin record, paper, then the reserved index block.
        m_fs.Seek(0, IO.SeekOrigin.Begin)
        rpFileBegin.Write(m_wt)
        rpFileBegin = Nothing

        '写入纸张设置
        Me.Paper.Write(m_wt)
        '预留索引空间
        AllocFreeBlock(IdxStd.Size * m_MaxPageCount, m_wt)
    End Sub
    ''' <summary>
    ''' Writes BlockSize zero bytes in 5120-byte chunks, then the rest. For 40000 bytes that is 7
    ''' chunks of 35840 bytes plus 4160 bytes. A size of 0 writes nothing.
    ''' </summary>
    Private Sub AllocFreeBlock(ByVal BlockSize As Integer, ByVal wt As System.IO.BinaryWriter)
        Dim k As Integer
        Dim buf() As Byte
        Dim intBlocks As Integer
        Dim intRemainder As Integer
        Dim intCurBlock As Integer
        k = 5120 '5k
        intBlocks = Int(BlockSize / k)
        intRemainder = BlockSize - intBlocks * k
        For intCurBlock = 0 To intBlocks - 1
            ReDim buf(k - 1)
            wt.Write(buf)
        Next
        If intRemainder > 0 Then
            ReDim buf(intRemainder - 1)
            wt.Write(buf)
        End If
    End Sub
    ''' <summary>
    ''' Can be called when nothing is open, and it always resets the writer fields and the writing
    ''' flag.
    ''' </summary>
    Public Sub CloseFileForWrite()
        If m_isWriting Then
            If Not m_wt Is Nothing Then
                m_wt.Close()
            End If
            If Not m_fs Is Nothing Then
                m_fs.Close()
            End If
        End If
        m_isWriting = False
        m_wt = Nothing
        m_fs = Nothing
    End Sub
    Public ReadOnly Property PageCount() As Integer
        Get
            PageCount = m_PageIndexes.PageCount
        End Get
    End Property
    ''' <summary>
    ''' If oReportManager is Nothing, it shows a message and returns early, leaving Header, Footer
    ''' and Body unset.
    ''' </summary>
    Friend Sub New(ByVal oReportManager As lbcReportManager)
        MyBase.New()
        m_MaxPageCount = 5000
        m_VisibleOfMarginLines = True
        m_PageIndexes = New lbcPageIndexes
        m_ReportFileBegin = New lbcReportFileBegin
        m_isWriting = False
        m_isStartDoc = False
        m_isLoad = False
        m_isPrepared = False
        m_CurrentX = 0
        m_CurrentY = 0
        m_inStartDoc = False
        m_CurReportArea = lbeReportArea.rtReportHeader
        m_HasUserFunction = 0
        m_e = New CEventParamOfReport
        m_CurrentProgress = lbeProgressEvent.pgeNone
        m_IsNewPage = False
        _ReportManager = oReportManager
        If _ReportManager Is Nothing Then
            MsgBox("ReportManager is empty!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        m_Footer = New lbcFooter(Me)
        m_Header = New lbcHeader(Me)
        m_Body = New lbcBody(Me)
        m_PageIndexes.Clear()
        m_isStartDoc = False
        m_isWriting = False
        m_isPrepared = False
    End Sub
    Public ReadOnly Property ReportManager() As lbcReportManager
        Get
            ReportManager = _ReportManager
        End Get
    End Property
    ''' <summary>
    ''' Clears the page indexes and the current page's content.
    ''' </summary>
    Public Sub Clear()
        m_PageIndexes.Clear()
        Me.CurPage.Clear()
    End Sub
    ''' <summary>
    ''' BeforeDocs is raised before HeaderColumns is checked, so handlers can fill HeaderColumns
    ''' themselves. Only an empty HeaderColumns collection is copied from Columns.
    ''' </summary>
    Public Sub StartDoc(ByVal TmpReportFile As String)
        m_isPrepared = False
        m_CurrentProgress = lbeProgressEvent.pgeNone
        m_TmpReportFile = TmpReportFile
        Me.Clear()
        Me.OpenFileForWrite(m_TmpReportFile)
        m_isStartDoc = True
        m_inStartDoc = True

        m_CurrentProgress = lbeProgressEvent.pgeBeforeDocs
        RaiseEvent BeforeDocs()
        If _ReportManager.HeaderColumns.Count < 1 Then
            _ReportManager.HeaderColumns.CopyFrom(_ReportManager.Columns)
        End If

        Me.NewPage()
        m_inStartDoc = False
    End Sub
    Public Property IsNewPage() As Boolean
        Get
            Return m_IsNewPage
        End Get
        Set(ByVal value As Boolean)
            m_IsNewPage = value
        End Set
    End Property
    ''' <summary>
    ''' Outside StartDoc, it writes the page at the current index before adding the next index.
    ''' CurrentX and CurrentY are reset before the header event so the header is drawn from the top.
    ''' </summary>
    Public Sub NewPage() '新页面
        m_IsNewPage = True
        CurrentX = 0
        CurrentY = 0
        If Not m_inStartDoc Then
            Me.WritePage(m_PageIndexes.CurPageIndex)
            m_PageIndexes.AddPage()
        End If
        Me.CurPage.Clear()
        Me.OnPrintReportHeader()
        RaiseEvent AfterNewPage(Me.Header, Me.Footer)
        Me.OnPrintReportFooter()
        m_Body.Reset()

    End Sub
    ''' <summary>
    ''' While PrintReportHeader runs, the area is rtReportHeader so drawing targets the header.
    ''' Afterwards it returns to the body.
    ''' </summary>
    Friend Sub OnPrintReportHeader()
        m_CurReportArea = lbeReportArea.rtReportHeader
        m_Header.Reset()
        RaiseEvent PrintReportHeader(m_Header)
        m_CurReportArea = lbeReportArea.rtReportBody
    End Sub
    Friend Sub OnPrintReportFooter()
        m_CurReportArea = lbeReportArea.rtReportFooter
        Me.Footer.Reset()
        RaiseEvent PrintReportFooter(Me.Footer)
        m_CurReportArea = lbeReportArea.rtReportBody
    End Sub
    ''' <summary>
    ''' Takes CurrentY as the header height, so call it after drawing the header content.
    ''' </summary>
    Public Sub RefreshHeaderHeight()
        m_Header.Height = m_CurrentY
        m_e.HeaderHeight = m_CurrentY
    End Sub
    ''' <summary>
    ''' Height runs from CurrentY to the bottom margin. For example, 297 - 10 - 270 = 17 with page
    ''' height 297, bottom margin 10 and CurrentY 270.
    ''' </summary>
    Public Sub RefreshFooterHeight()
        m_e.FooterHeight = Me.Paper.Height - Me.Paper.MarginBottom - m_CurrentY
        m_Footer.Height = Me.Paper.Height - Me.Paper.MarginBottom - m_CurrentY
    End Sub
    ''' <summary>
    ''' The last page is written and the file reloaded only when StartDoc opened the file. Otherwise
    ''' it just resets the flags.
    ''' </summary>
    Public Sub EndDoc()
        Dim bPreview As Boolean
        bPreview = False
        If m_isStartDoc And m_isWriting Then
            Me.WritePage(m_PageIndexes.CurPageIndex)
            bPreview = True
        End If
        If m_isWriting Then
            Me.CloseFileForWrite()
        End If
        ' Cleared before the reload, so m_isLoad ends true only if LoadFromFile accepts the file.
        m_isLoad = False
        If bPreview Then
            Me.LoadFromFile(m_TmpReportFile)
            Me.LoadPage(0)
            m_isPrepared = True
        End If
        m_isWriting = False
        m_isStartDoc = False
        m_CurrentProgress = lbeProgressEvent.pgeNone
    End Sub
    Public Function IsPrepared() As Boolean
        IsPrepared = m_isPrepared
    End Function
    ''' <summary>
    ''' Only the first cell's HasUserFunction flag is checked, and when it is set every cell in the
    ''' event is processed.
    ''' </summary>
    Private Sub m_CurPage_AfterReadEvent(ByVal oEvent As lbnReport.lbcEvent) Handles m_CurPage.AfterReadEvent
        Dim nIndex As Integer
        With oEvent
            If .Cells(0).HasUserFunction > 0 Then
                For nIndex = 0 To .CellCount - 1
                    Call pDoUserFuncs(.Cells(nIndex))
                Next
            End If
        End With
    End Sub
    Private Sub pDoUserFuncs(ByRef oCell As lbnReport.lbcCellType)
        ' InStr follows Option Compare Text and ignores case, and so does Replace below. Every
        ' "@PageCount", in any letter case, is replaced. For example,
        ' "Page 3 of @PageCount" with 12 pages becomes "Page 3 of 12".
        If InStr(oCell.Text, "@PageCount") > 0 Then
            oCell.Text = Replace(oCell.Text, "@PageCount", m_PageIndexes.PageCount, 1, -1, CompareMethod.Text)
        End If
    End Sub
    ''' <summary>
    ''' Copies the current report file to the target, replacing any file already there, and does
    ''' nothing when the report file does not exist.
    ''' </summary>
    Public Sub SaveAs(ByVal sPrivateReportFile As String)
        If Len(Dir(m_TmpReportFile)) > 0 Then
            If Len(Dir(sPrivateReportFile)) > 0 Then
                Kill(sPrivateReportFile)
            End If
            FileCopy(m_TmpReportFile, sPrivateReportFile)
        End If
    End Sub

    ''' <summary>
    ''' Keeps m_e in step when the footer's height changes by other means than FooterHeight.
    ''' </summary>
    Private Sub m_Footer_HeightChanged(ByVal NewHeight As Single) Handles m_Footer.HeightChanged
        m_e.FooterHeight = NewHeight
    End Sub

    ''' <summary>
    ''' Keeps m_e in step when the header's height changes by other means than HeaderHeight.
    ''' </summary>
    Private Sub m_Header_HeightChanged(ByVal NewHeight As Single) Handles m_Header.HeightChanged
        m_e.HeaderHeight = NewHeight
    End Sub
End Class
End Namespace
