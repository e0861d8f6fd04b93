' Hosts a report preview surface (myDrawCtl) with its toolbar, and routes loading, paging,
' zooming, printing, exporting and saving through one lbcReportManager and the lbcReportData and
' lbcReportDrawer it hands out. A report is built with StartDoc, then NewPage calls, then EndDoc,
' or it is loaded from a .rpd file. Each page load raises AfterLoadPage, which refreshes the page
' counter. Printing starts in OnPrintToCurrentPrinter and goes on page by page as myDrawCtl raises
' RequestHasMorePages; shared fields hold the chosen mode and the custom page list until EndPrint
' restores the previewed page. Page settings flow both ways between _PageSettings and the document
' paper through their change events.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports NetPreview.lbnReport
Imports NetPreview.lbnReport.Graph
Imports NetPreview.lbnOutput

Public Class lbPreviewCtl
    ''' <summary>
    ''' Events for the host. The report-data ones are re-raised from the m_ReportData handlers
    ''' below. The header and footer print events fire while the drawer is inside its matching
    ''' Begin/End pair.
    ''' </summary>
    Public Event BeforeDocs()
    Public Event AfterNewPage(ByVal oHeader As lbcHeader, ByVal oFooter As lbcFooter)
    Public Event AfterLoadPage(ByVal PageIndex As Int32)
    Public Event AfterLoadFile()
    Public Event PrintReportHeader(ByVal oHeader As lbcHeader)
    Public Event PrintReportFooter(ByVal oFooter As lbcFooter)

    ''' <summary>
    ''' Raised after the output object is built and before any file is opened, so a handler can
    ''' adjust the lbcOutputBase before pages are written.
    ''' </summary>
    Public Event BeforeExportTo(ByVal Sender As Object, ByVal e As lbcOutputBase)

    Private m_MLeft As Single = 0.0!
    Private m_MTop As Single = 0.0!

    Private WithEvents m_ReportData As lbcReportData
    ''' <summary>
    ''' Field initializers run after MyBase.New and before the rest of New, so this manager, built
    ''' with the control itself, already exists when New reads ReportData and ReportDrawer from it.
    ''' </summary>
    Private WithEvents m_ReportManager As lbcReportManager = New lbcReportManager(Me)

    Private m_ReportDrawer As lbcReportDrawer

    ''' <summary>
    ''' Lazily built 2x2 off-screen surface, used only as a Graphics for measuring text. It is
    ''' created on the first GetMeasureGraphics call and disposed in the Disposed handler.
    ''' </summary>
    Private m_MeasureMemGraphics As NetPreview.lbnReport.lbcMemGraphics
    Friend Function GetMeasureGraphics() As System.Drawing.Graphics
        If m_MeasureMemGraphics Is Nothing Then
            m_MeasureMemGraphics = New lbnReport.lbcMemGraphics
            m_MeasureMemGraphics.F_Init(New Size(2, 2))
        End If
        Return m_MeasureMemGraphics.Graphics
    End Function

    Public Function GetTempPath() As String
        Return System.IO.Path.GetTempPath
    End Function

    ''' <summary>
    ''' Releases the measuring surface and stops the timer thread. MyStopThread joins that thread,
    ''' so disposal waits until TimerLoop sees its counter reach zero, which takes at most about one
    ''' 100 ms sleep.
    ''' </summary>
    Private Sub lbPreviewCtl_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If m_MeasureMemGraphics IsNot Nothing Then
            m_MeasureMemGraphics.Dispose()
            m_MeasureMemGraphics = Nothing
        End If
        Call MyStopThread()
    End Sub
    ''' <summary>
    ''' Copies the control font into the manager's base style, then fills the zoom and page-option
    ''' lists.
    ''' </summary>
    Private Sub lbPreviewCtl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oStyle As lbnReport.Style
        oStyle = ReportManger.Style
        oStyle.Font.FontName = Me.Font.Name
        oStyle.Font.FontSize = Me.Font.Size
        Dim oCombo As ToolStripComboBox
        oCombo = TBoxZoom
        ' Tag "1" makes TBoxZoom_SelectedIndexChanged return early, so clearing and refilling the
        ' list and picking AutoFit (index 3) don't set the drawer zoom while the list is being
        ' built. The tag is cleared again afterwards.
        TBoxZoom.Tag = "1"

        Dim oItems As ComboBox.ObjectCollection
        oCombo.Items.Clear()
        oCombo.Items.Add("25%")
        oCombo.Items.Add("50%")
        oCombo.Items.Add("75%")
        oCombo.Items.Add("AutoFit")

        oCombo.Items.Add("100%")
        oCombo.Items.Add("125%")
        oCombo.Items.Add("150%")
        oCombo.Items.Add("175%")
        oCombo.Items.Add("200%")
        oCombo.Items.Add("250%")
        oCombo.Items.Add("300%")

        oCombo.SelectedIndex = 3

        TBoxZoom.Tag = ""
        oCombo = Nothing

        oItems = TBoxPageOption.Items
        oItems.Clear()
        oItems.Add("All Pages")
        oItems.Add("Odd Pages")
        oItems.Add("Even Pages")
        oItems.Add("Current Page")
        ' OnPrintToCurrentPrinter matches these four entries by their text. Any other text typed
        ' into this box is read as a custom page list.
        TBoxPageOption.SelectedIndex = 0
        oItems = Nothing

        ' Runs last, so the AutoFit choice just made is what GetUserChoosedZoom reads when the
        ' preview zoom is set.
        SetPageSettings()


    End Sub


    ''' <summary>
    ''' m_ReportData and m_ReportDrawer are read from the manager both before and after
    ''' InitializeComponent. The second drawer read goes through Drawer, which also syncs the drawer
    ''' from the manager. The millimetre and A4 defaults are set before the designer code runs, so
    ''' any PageSettings values assigned in InitializeComponent are applied over them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        m_ReportData = m_ReportManager.ReportData
        m_ReportDrawer = m_ReportManager.ReportDrawer
        _PageSettings.PageUnit = lbnReport.lbePageUnit.smMM
        _PageSettings.PaperType = lbnReport.lbePaperType.ptA4
        InitializeComponent()
        m_ReportDrawer = Drawer
        m_ReportData = m_ReportManager.ReportData
        ' Paper changes made on the document side are copied back into PageSettings by
        ' OnDocumentPaperChanged.
        AddHandler m_ReportManager.Paper.PageSettingChanged, AddressOf OnDocumentPaperChanged
        Call SetPageSettings()
    End Sub
    ''' <summary>
    ''' Hands the manager to the draw control before loading, then copies the loaded paper into
    ''' PageSettings. The first page is shown only when the file has pages; an empty file leaves the
    ''' current view as it is.
    ''' </summary>
    Public Sub LoadFromFile(ByVal TmpReportFile As String)
        Call myDrawCtl.SetReportManger(ReportManger)
        m_ReportData.LoadFromFile(TmpReportFile)
        Call CopySetsFromPaper()
        If m_ReportData.PageCount > 0 Then
            LoadPage(0)
        End If
    End Sub
    ''' <summary>
    ''' LoadPage on the data raises AfterLoadPage, which updates the page counter; Invalidate then
    ''' makes the draw control repaint.
    ''' </summary>
    Public Sub LoadPage(ByVal PageIndex As Int32)
        m_ReportData.LoadPage(PageIndex)
        Call myDrawCtl.Invalidate()
    End Sub
    Private Sub pUpdateControl()
        ' Shows the 1-based position over the total: CurPageIndex 2 of 10 pages shows "3/10".
        ' TBoxCurPage_KeyDown reads the part before the slash back.
        TBoxCurPage.Text = CStr(m_ReportData.CurPage.CurPageIndex + 1) & "/" & CStr(m_ReportData.PageCount)
    End Sub
    ''' <summary>
    ''' Enables or disables every navigation, zoom and print control together, and passes the same
    ''' flag to the draw control.
    ''' </summary>
    Private Sub pUpdateControlStatus(ByVal bEnabled As Boolean)
        TBoxCurPage.Enabled = bEnabled
        TBoxPageOption.Enabled = bEnabled
        TBoxZoom.Enabled = bEnabled
        btnPrint.Enabled = bEnabled
        btnPrevious.Enabled = bEnabled
        btnFirst.Enabled = bEnabled
        btnNext.Enabled = bEnabled
        btnLast.Enabled = bEnabled
        myDrawCtl.UpdateControlStatus(bEnabled)
    End Sub
    ''' <summary>
    ''' Measures in the units of the 2x2 measuring surface. It then converts width and height into
    ''' document paper units with GetXFrom and GetYFrom, giving the preview drawer's page unit as
    ''' the source unit.
    ''' </summary>
    Public Function MeasureString(ByVal sText As String, ByVal oFont As System.Drawing.Font) As System.Drawing.SizeF
        Dim mySize As Drawing.SizeF
        mySize = GetMeasureGraphics.MeasureString(sText, oFont)
        Dim myUnit As lbePageUnit
        myUnit = ReportManger.DrawerPreview.Paper.PageUnit
        Dim oPaper As lbcPaper
        oPaper = Paper
        Return New System.Drawing.SizeF(oPaper.GetXFrom(mySize.Width, myUnit), oPaper.GetYFrom(mySize.Height, myUnit))
    End Function
    ''' <summary>
    ''' Measures with the GDI font that the manager builds from the base style, and returns raw
    ''' surface units with no paper conversion.
    ''' </summary>
    Friend Function MeasureStringOnScreen(ByVal sText As String) As System.Drawing.SizeF
        Dim oFont As System.Drawing.Font
        oFont = ReportManger.GdiManager.GetFont(ReportManger.Style.Font)
        Return GetMeasureGraphics.MeasureString(sText, oFont)
    End Function
    Friend Function GetRowHeightOnScreen(ByVal oFont As System.Drawing.Font) As Int32
        ' Height of the sample text plus 5, converted to Int32 by VB rounding: a measured height
        ' of 14.6 gives 19.6, which is stored as 20.
        GetRowHeightOnScreen = GetMeasureGraphics.MeasureString("ABCd", oFont).Height + 5
    End Function
    ''' <summary>
    ''' Begins building a new report into TmpReportFile. Callers then add pages with NewPage and
    ''' finish with EndDoc, which stops the optional timer thread and shows page 1.
    ''' </summary>
    Public Sub StartDoc(ByVal TmpReportFile As String, Optional ByVal bShowProgressBar As Boolean = False)
        If bShowProgressBar Then
            Call MyStartThread()
        End If
        With ReportManger
            ' The default row height is the on-screen row height for the control font, converted
            ' from the preview page unit into paper Y units.
            .Drawer.F_SetDefaultRowHeight(.Paper.GetYFrom(GetRowHeightOnScreen(Me.Font), .DrawerPreview.Paper.PageUnit))
        End With
        ' Remembered so that KillOpenedReportFile can delete this file later.
        m_TmpReportFile = TmpReportFile
        ReportManger.Reset()
        ReportDataSource.StartDoc(TmpReportFile)
        Call myDrawCtl.SetReportManger(ReportManger)
    End Sub
    ''' <summary>
    ''' Closes the data source and stops the progress timer if StartDoc started it. It then applies
    ''' the zoom chosen in the combo box, shows the first page, forces a full garbage collection and
    ''' re-enables the toolbar.
    ''' </summary>
    Public Sub EndDoc()
        Call myDrawCtl.SetReportManger(ReportManger)
        ReportDataSource.EndDoc()
        Call MyStopThread()
        myDrawCtl.Zoom = GetUserChoosedZoom()
        LoadPage(0)
        GC.Collect()
        pUpdateControlStatus(True)
    End Sub
    ''' <summary>
    ''' Deletes the file last passed to StartDoc if it still exists. An empty name is skipped, and
    ''' any error from the check or the delete is swallowed.
    ''' </summary>
    Public Sub KillOpenedReportFile()
        Try
            If Len(m_TmpReportFile) > 0 Then
                If Len(Dir(m_TmpReportFile)) > 0 Then
                    Kill(m_TmpReportFile)
                End If
            End If
        Catch ex As Exception
            'ignore error
        End Try
    End Sub
    Public Sub NewPage()
        ReportDataSource.NewPage()
    End Sub
    Public ReadOnly Property CurPage() As lbcPage
        Get
            Return m_ReportData.CurPage
        End Get
    End Property
    ''' <summary>
    ''' Same parsing as TBoxCurPage_KeyDown below, but this copy has no Handles clause.
    ''' </summary>
    Private Sub txtCurPage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If Not m_ReportData.IsPrepared Then
            Else
                Dim sLeft As String
                Dim nPageIndex As Int32
                sLeft = LeftString(TBoxCurPage.Text, "/")
                If IsNumeric(sLeft) Then
                    nPageIndex = CInt(sLeft) - 1
                    If nPageIndex >= 0 AndAlso nPageIndex < m_ReportData.PageCount Then
                        LoadPage(nPageIndex)
                    End If
                End If
            End If
        End If
    End Sub
    Public ReadOnly Property ReportFile() As String
        Get
            Return m_ReportData.ReportFile
        End Get
    End Property
    ''' <summary>
    ''' Moves to the last page unless the report isn't prepared, has no pages, or that page is
    ''' already shown.
    ''' </summary>
    Private Sub cmdLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nCount As Int32
        If Not m_ReportData.IsPrepared Then
        Else
            nCount = m_ReportData.PageCount
            If nCount > 0 AndAlso nCount - 1 <> m_ReportData.CurPageIndex Then
                LoadPage(nCount - 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With nCount fixed at 1 the test reduces to CurPageIndex &lt;&gt; 0, so page 0 is loaded only
    ''' when another page is shown.
    ''' </summary>
    Private Sub cmdFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nCount As Int32 = 1
        If Not m_ReportData.IsPrepared Then
        Else
            If nCount > 0 AndAlso nCount - 1 <> m_ReportData.CurPageIndex Then
                LoadPage(0)
            End If
        End If
    End Sub
    Public ReadOnly Property PageCount() As Int32
        Get
            Return m_ReportData.PageCount
        End Get
    End Property
    ''' <summary>
    ''' From the first page the index becomes -1 and fails the &gt;= 0 test, so nothing happens
    ''' there.
    ''' </summary>
    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not m_ReportData.IsPrepared Then
            Exit Sub
        End If
        Dim nPageIndex As Int32
        nPageIndex = m_ReportData.CurPageIndex - 1
        If nPageIndex >= 0 AndAlso nPageIndex <> m_ReportData.CurPageIndex Then
            LoadPage(nPageIndex)
        End If
    End Sub
    ''' <summary>
    ''' CurPageIndex + 1 always differs from the current index, so the only guards here are
    ''' readiness and a non-negative index; no upper bound against PageCount is checked before
    ''' LoadPage.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nPageIndex As Int32
        If Not m_ReportData.IsPrepared Then
            Exit Sub
        End If
        nPageIndex = m_ReportData.CurPageIndex + 1
        If nPageIndex >= 0 AndAlso nPageIndex <> m_ReportData.CurPageIndex Then
            LoadPage(nPageIndex)
        End If
    End Sub
    ''' <summary>
    ''' The setter replaces the WithEvents field, so the Handles m_ReportData handlers move to the
    ''' new object. The manager's own ReportData is not touched here.
    ''' </summary>
    Public Property ReportDataSource() As lbcReportData
        Get
            Return m_ReportData
        End Get
        Set(ByVal Value As lbcReportData)
            m_ReportData = Value
        End Set
    End Property
    Public ReadOnly Property ReportManger() As lbcReportManager
        Get
            Return m_ReportManager
        End Get
    End Property
    ''' <summary>
    ''' Every read first syncs the drawer from the manager, so callers get the drawer in the
    ''' manager's current state.
    ''' </summary>
    Public ReadOnly Property Drawer() As lbcReportDrawer
        Get
            m_ReportDrawer.SyncFrom(m_ReportManager)
            Return m_ReportDrawer
        End Get
    End Property
    Public ReadOnly Property Columns() As lbcColumns
        Get
            Return m_ReportManager.Columns
        End Get
    End Property
    Public ReadOnly Property HeaderColumns() As lbcColumns
        Get
            Return m_ReportManager.HeaderColumns
        End Get
    End Property
    Public ReadOnly Property Header() As lbcHeader
        Get
            Return m_ReportData.Header
        End Get
    End Property
    Public ReadOnly Property Footer() As lbcFooter
        Get
            Return m_ReportData.Footer
        End Get
    End Property
    Public ReadOnly Property Body() As lbcBody
        Get
            Return m_ReportData.Body
        End Get
    End Property
    Public ReadOnly Property Paper() As lbcDocumentPaper
        Get
            Return m_ReportData.Paper
        End Get
    End Property
    ''' <summary>
    ''' Builds a per-user file name: BasicFuncs.SafePath's result, then the network user from
    ''' LBGetNetUser, then ".rpd". The overload puts the report ID between path and user, so ID
    ''' "Sales" gives path &amp; "Sales" &amp; user &amp; ".rpd".
    ''' </summary>
    Public Function GetReportFile(ByVal sPath As String) As String
        Return Utilities.BasicFuncs.SafePath(sPath) & LBGetNetUser() & ".rpd"
    End Function
    Public Function GetReportFile(ByVal sPath As String, ByVal sReportID As String) As String
        Return Utilities.BasicFuncs.SafePath(sPath) & sReportID & LBGetNetUser() & ".rpd"
    End Function
    ''' <summary>
    ''' Content serialization makes the designer write the members of the settings object rather
    ''' than a new instance, and PageSettingConverter handles its property-grid conversion.
    ''' Assigning a new object rewires the WithEvents handler to it, pushes the values to the
    ''' document paper, and repaints.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
   <TypeConverter(GetType(PageSettingConverter))> _
   Public Property PageSettings() As lbcPageSettings
        Get
            Return _PageSettings
        End Get
        Set(ByVal Value As lbcPageSettings)
            _PageSettings = Value
            Call SetPageSettings()
            Refresh()
        End Set
    End Property
    Private _CurrentState As Int32
    Private WithEvents _PageSettings As lbcPageSettings = New lbcPageSettings
    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub
    ''' <summary>
    ''' Draws gray horizontal rules across the paper rectangle from its top edge to its bottom. They
    ''' are spaced 20 units times the current zoom, converted to Int32, so zoom 0.75 gives a line
    ''' every 15 units. This method has no Handles clause.
    ''' </summary>
    Private Sub myDrawCtl_BeginDraw(ByVal e As lbnReport.Graph.DrawerArgs)
        Dim y1 As Int32, myPen As Drawing.Pen
        myPen = New Drawing.Pen(Drawing.Color.Gray, 1)
        Dim nStep As Int32
        nStep = 20 * myDrawCtl.Zoom
        For y1 = CInt(e.PaperRect.Top) To CInt(e.PaperRect.Bottom) Step nStep
            e.Graphics.DrawLine(myPen, e.PaperRect.Left, y1, e.PaperRect.Right, y1)
        Next
    End Sub
    ''' <summary>
    ''' The attributes only feed the designer; the value is stored and returned unchanged, and
    ''' nothing else in this class reads it.
    ''' </summary>
    <[Category]("Header"), _
DefaultValue(GetType(Int32), "0"), _
Description("Position the control is in when the form loads")> _
    Public Property CurrentState() As Int32
        Get
            Return _CurrentState
        End Get
        Set(ByVal Value As Int32)
            _CurrentState = Value
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue 5000 only guides designer serialization. The real value lives in m_ReportData,
    ''' so it follows whichever report data object is current.
    ''' </summary>
    <Category("Report"), _
   DefaultValue(GetType(Int32), "5000"), _
   Description("Max report page count")> _
    Public Property MaxPageCount() As Int32
        Get
            Return m_ReportData.MaxPageCount
        End Get
        Set(ByVal Value As Int32)
            m_ReportData.MaxPageCount = Value
        End Set
    End Property
    <Category("Visibles"), _
    DefaultValue(GetType(Boolean), "true"), _
    Description("Visible of top toolbar")> _
    Public Property VisibleOfToolBar() As Boolean
        Get
            Return Me.topTool.Visible
        End Get
        Set(ByVal Value As Boolean)
            ' Repaints the draw control only when the visibility actually changes.
            If Me.topTool.Visible <> Value Then
                Me.topTool.Visible = Value
                Me.myDrawCtl.Refresh()
            End If
        End Set
    End Property
    <Category("Visibles"), _
    DefaultValue(GetType(Boolean), "True"), _
    Description("default True")> _
    Public Property VisibleOfMarginLines() As Boolean
        Get
            Return ReportManger.ReportData.VisibleOfMarginLines
        End Get
        Set(ByVal Value As Boolean)
            ReportManger.ReportData.VisibleOfMarginLines = Value
        End Set
    End Property
    ''' <summary>
    ''' Pushes PageSettings into the document paper. Once myDrawCtl exists, it then resyncs the
    ''' preview and print drawers from that paper, reapplies the combo box zoom (AutoFit is
    ''' recomputed for the new paper) and resizes the draw control. The Nothing check covers calls
    ''' made before the draw control is created, for instance a PageSettings assignment that comes
    ''' first.
    ''' </summary>
    Private Sub SetPageSettings()
        PageSettings.SyncTo_DocPaper(ReportManger.ReportData.Paper)
        If Me.myDrawCtl IsNot Nothing Then
            ReportManger.DrawerPreview.SyncFrom_DocPaper()
            ReportManger.DrawerPrint.SyncFrom_DocPaper()
            Dim fZoom As Single
            fZoom = GetUserChoosedZoom()
            ReportManger.DrawerPreview.Zoom = fZoom
            myDrawCtl.ResizeControl()
        End If
    End Sub
    ''' <summary>
    ''' Works the reverse way from SetPageSettings: copies the manager's paper into PageSettings and
    ''' resyncs only the preview drawer. The print drawer and the zoom are left untouched here.
    ''' </summary>
    Protected Sub OnDocumentPaperChanged()
        With PageSettings
            .SyncFrom_DocPaper(ReportManger.Paper)
            ReportManger.DrawerPreview.SyncFrom_DocPaper()
        End With
    End Sub
    ''' <summary>
    ''' Copies the loaded report's paper into PageSettings so the settings match the file; nothing
    ''' happens when no report data is set.
    ''' </summary>
    Private Sub CopySetsFromPaper()
        Dim oPaper As lbnReport.lbcDocumentPaper
        If m_ReportData IsNot Nothing Then
            oPaper = m_ReportData.Paper
            PageSettings.SetValues(m_ReportData.Paper)
            oPaper = Nothing
        End If
    End Sub
    Private Sub myDrawCtl_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles myDrawCtl.Disposed
        Call MyStopThread()
    End Sub
    ''' <summary>
    ''' Printing moves the data object's current page, so the page shown before printing is
    ''' reloaded. Then the custom page list, its cursor and the print mode are cleared for the next
    ''' job.
    ''' </summary>
    Private Sub myDrawCtl_EndPrint() Handles myDrawCtl.EndPrint
        If m_ReportData.CurPageIndex <> m_CurPreviewPage Then
            m_ReportData.LoadPage(m_CurPreviewPage)
        End If
        If m_WillPrintCount > 0 Then
            m_arrWillPrint = Nothing
        End If
        m_WillPrintCount = 0
        m_CurArrPIndex = 0
        m_UserPrintOption = 0

    End Sub
    ''' <summary>
    ''' The draw control calls this after each printed page. It sets HasMorePages, loads the next
    ''' page into the data object and advances e.CurPageIndex, so the next print pass draws that
    ''' page. The mode comes from m_UserPrintOption, set in OnPrintToCurrentPrinter.
    ''' </summary>
    Private Sub myDrawCtl_RequestHasMorePages(ByVal e As lbcPrintParam) Handles myDrawCtl.RequestHasMorePages
        Dim nPageIndex As Int32
        Dim oReportData As lbcReportData
        nPageIndex = 0
        oReportData = m_ReportData
        e.HasMorePages = False
        Select Case m_UserPrintOption
            ' All pages: steps by one up to the last index, so 3 pages print indexes 0, 1 and 2.
            Case 1
                If e.CurPageIndex < oReportData.PageCount - 1 Then
                    e.NextPageIndex = e.CurPageIndex + 1
                    e.HasMorePages = True
                    m_ReportData.LoadPage(e.NextPageIndex)
                    e.CurPageIndex = e.NextPageIndex
                End If
            ' Odd pages step by two from index 0. With 5 pages, indexes 0, 2 and 4 print (pages 1,
            ' 3 and 5); at index 4 the first test fails.
            Case 2 'Odd Pages
                If e.CurPageIndex < oReportData.PageCount - 1 Then
                    e.NextPageIndex = e.CurPageIndex + 2
                    If e.NextPageIndex <= oReportData.PageCount - 1 Then
                        e.HasMorePages = True
                        m_ReportData.LoadPage(e.NextPageIndex)
                        e.CurPageIndex = e.NextPageIndex
                    End If
                End If
            ' Even pages use the same stepping from index 1. With 5 pages, indexes 1 and 3 print;
            ' from 3 the next index is 5, past the last index 4, so printing stops.
            Case 3 'Even Pages
                If e.CurPageIndex < oReportData.PageCount - 1 Then
                    e.NextPageIndex = e.CurPageIndex + 2
                    If e.NextPageIndex <= oReportData.PageCount - 1 Then
                        e.HasMorePages = True
                        m_ReportData.LoadPage(e.NextPageIndex)
                        e.CurPageIndex = e.NextPageIndex
                    End If
                End If
            ' Current page only: one page and no more.
            Case 4
                e.HasMorePages = False
            ' Custom list: each later element of m_arrWillPrint is read as a 1-based page number.
            ' A non-numeric element, or a number outside 1..PageCount, leaves HasMorePages False
            ' and ends the job there. For example, the list {"2","9"} with 4 pages prints page 2
            ' only.
            Case 9
                If m_WillPrintCount > 0 Then
                    If m_CurArrPIndex < m_WillPrintCount - 1 Then
                        m_CurArrPIndex += 1
                        If IsNumeric(m_arrWillPrint(m_CurArrPIndex)) Then
                            nPageIndex = CInt(m_arrWillPrint(m_CurArrPIndex)) - 1
                            If nPageIndex >= 0 AndAlso nPageIndex <= oReportData.PageCount - 1 Then
                                e.NextPageIndex = nPageIndex
                                e.HasMorePages = True
                                m_ReportData.LoadPage(e.NextPageIndex)
                                e.CurPageIndex = e.NextPageIndex
                            End If
                        Else
                            e.HasMorePages = False
                        End If
                    End If
                End If
                ' Once the list is used up or printing stops, the list state is cleared here as
                ' well as in EndPrint.
                If Not e.HasMorePages Then
                    If m_WillPrintCount > 0 Then
                        m_arrWillPrint = Nothing
                    End If
                    m_WillPrintCount = 0
                    m_CurArrPIndex = 0
                End If
            Case Else
                e.HasMorePages = False
        End Select
        oReportData = Nothing
    End Sub
    Private Sub myDrawCtl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles myDrawCtl.Resize

    End Sub
    Private Sub _PageSettings_PageSettingChanged() Handles _PageSettings.PageSettingChanged
        'Refresh the report preview control when PageSettings have changed.
        SetPageSettings()
    End Sub
    ''' <summary>
    ''' Host handlers run first, then the toolbar is enabled.
    ''' </summary>
    Private Sub m_ReportData_AfterLoadFile() Handles m_ReportData.AfterLoadFile
        RaiseEvent AfterLoadFile()
        pUpdateControlStatus(True)
    End Sub
    Private Sub m_ReportData_AfterLoadPage(ByVal PageIndex As Int32) Handles m_ReportData.AfterLoadPage
        pUpdateControl()
        RaiseEvent AfterLoadPage(PageIndex)
    End Sub
    ''' <summary>
    ''' Wraps the host's PrintReportFooter handlers between BeginPrintFooter and EndPrintFooter on
    ''' the synced drawer returned by Drawer.
    ''' </summary>
    Private Sub m_ReportData_PrintReportFooter(ByVal oFooter As lbnReport.lbcFooter) Handles m_ReportData.PrintReportFooter
        Dim oReportDrawer As lbcReportDrawer
        oReportDrawer = Me.Drawer
        oReportDrawer.BeginPrintFooter()
        RaiseEvent PrintReportFooter(oFooter)
        oReportDrawer.EndPrintFooter()
        oReportDrawer = Nothing
    End Sub
    ''' <summary>
    ''' Uses the same pairing as the footer handler, with the header calls.
    ''' </summary>
    Private Sub m_ReportData_PrintReportHeader(ByVal oHeader As lbnReport.lbcHeader) Handles m_ReportData.PrintReportHeader
        Dim oReportDrawer As lbcReportDrawer
        oReportDrawer = Me.Drawer
        oReportDrawer.BeginPrintHeader()
        RaiseEvent PrintReportHeader(oHeader)
        oReportDrawer.EndPrintHeader()
        oReportDrawer = Nothing
    End Sub
    ''' <summary>
    ''' After the data object has read its page indexes, the file's paper is copied into the
    ''' settings and the draw control is resized for that page size.
    ''' </summary>
    Private Sub m_ReportData_AfterLoadPageIndexes() Handles m_ReportData.AfterLoadPageIndexes
        _PageSettings.SetValues(ReportManger.Paper)
        If myDrawCtl IsNot Nothing Then
            myDrawCtl.ResizeControl()
        End If
    End Sub
    Private Sub m_ReportData_AfterNewPage(ByVal oHeader As lbcHeader, ByVal oFooter As lbcFooter) Handles m_ReportData.AfterNewPage
        RaiseEvent AfterNewPage(oHeader, oFooter)
    End Sub
    ''' <summary>
    ''' Enables the toolbar before host handlers run, as a document is about to be built.
    ''' </summary>
    Private Sub m_ReportData_BeforeDocs() Handles m_ReportData.BeforeDocs
        pUpdateControlStatus(True)
        RaiseEvent BeforeDocs()
    End Sub
    ''' <summary>
    ''' Keeps the drawer's row height in step with the draw control's, taking the new value as
    ''' given.
    ''' </summary>
    Private Sub myDrawCtl_RowHeightChanged(ByVal oldRowHeight As Single, ByVal newRowHeight As Single) Handles myDrawCtl.RowHeightChanged
        m_ReportDrawer.RowHeight = newRowHeight
    End Sub

    Public Function WinUser() As String
        Return mdlMyFuncs.LBGetNetUser()
    End Function
    Public Function GetNetUser() As String
        Return mdlMyFuncs.LBGetNetUser()
    End Function
    Public Function StartupPath() As String
        Return Application.StartupPath
    End Function
    ''' <summary>
    ''' Asks for a .rpd file. If it exists, it is loaded, its paper is copied into PageSettings, and
    ''' the first page is shown; a cancelled dialog or a missing file changes nothing.
    ''' </summary>
    Private Sub filOpenPrivateReportF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filOpenPrivateReportF.Click
        Dim sFile As String
        Me.dlgOpen.Filter = "Private report files (*.rpd)|*.rpd"
        If Me.dlgOpen.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        sFile = Me.dlgOpen.FileName
        If Len(Dir(sFile)) > 0 Then
            Call myDrawCtl.SetReportManger(ReportManger)
            m_ReportData.LoadFromFile(sFile)
            Call CopySetsFromPaper()
            Call LoadPage(0)
        End If
    End Sub
    ''' <summary>
    ''' Opens the file dialog in sFolder when that folder exists, otherwise with the dialog's
    ''' current InitialDirectory. It then loads the chosen file and shows its first page.
    ''' </summary>
    Public Sub OpenReportInFolder(ByVal sFolder As String)
        Dim sFile As String
        If Len(Dir(sFolder, FileAttribute.Directory)) > 0 Then
            Me.dlgOpen.InitialDirectory = sFolder
        End If
        Me.dlgOpen.Filter = "Private report files (*.rpd)|*.rpd"
        If Me.dlgOpen.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        sFile = Me.dlgOpen.FileName
        If Len(Dir(sFile)) > 0 Then
            Call myDrawCtl.SetReportManger(ReportManger)
            m_ReportData.LoadFromFile(sFile)
            Call LoadPage(0)
        End If
    End Sub
    ''' <summary>
    ''' Reuses the menu handler, so the same dialog, loading and PageSettings copy apply.
    ''' </summary>
    Public Sub OpenExistReport()
        filOpenPrivateReportF_Click(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Loads the named file without a dialog when it exists; a missing file does nothing.
    ''' </summary>
    Public Sub OpenExistReport(ByVal sReportFile As String)
        Dim sFile As String
        sFile = sReportFile
        If Len(Dir(sFile)) > 0 Then
            Call myDrawCtl.SetReportManger(ReportManger)
            m_ReportData.LoadFromFile(sFile)
            Call LoadPage(0)
        End If

    End Sub

    ''' <summary>
    ''' Writes the current report to the chosen .rpd path; a cancelled dialog or an empty name saves
    ''' nothing.
    ''' </summary>
    Private Sub filSavePrivateReportAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filSavePrivateReportAs.Click
        Dim sFile As String
        Me.dlgSave.Filter = "Private report files (*.rpd)|*.rpd"
        If Me.dlgSave.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        sFile = Me.dlgSave.FileName
        If Len(sFile) > 0 Then
            m_ReportData.SaveAs(sFile)
        End If
    End Sub
    ''' <summary>
    ''' Page shown when printing began; EndPrint reloads it.
    ''' </summary>
    Private m_CurPreviewPage As Int32
    ''' <summary>
    ''' Custom page list for print mode 9, one 1-based page number per element. m_WillPrintCount is
    ''' its length and m_CurArrPIndex is the element printed last.
    ''' </summary>
    Private m_arrWillPrint() As String
    Private m_CurArrPIndex As Int32 = 0
    Private m_WillPrintCount As Int32 = 0
    ''' <summary>
    ''' Print mode: 1 all, 2 odd, 3 even, 4 current page, 9 custom list; EndPrint sets it back to 0.
    ''' </summary>
    Private m_UserPrintOption As Byte
    ''' <summary>
    ''' Timer thread state. m_tmrEndInt is 1 while TimerLoop should run and 0 otherwise, and
    ''' m_tmrPassedTime counts its 100 ms ticks starting from 1.
    ''' </summary>
    Private m_Thread As System.Threading.Thread
    Private m_tmrEndInt As Int32 = 0
    Private m_tmrPassedTime As Int32 = 1
    Private m_TmpReportFile As String = ""
    ''' <summary>
    ''' Chooses the print mode from the page-option text, loads the first page to print, and starts
    ''' printing through the draw control. Later pages come from myDrawCtl_RequestHasMorePages.
    ''' </summary>
    Private Sub OnPrintToCurrentPrinter()
        Dim sPageOption As String
        m_CurPreviewPage = m_ReportData.CurPageIndex
        Dim sError As String, sSeperator As String
        Dim nPageIndex As Int32
        sSeperator = ""
        nPageIndex = 0
        Call myDrawCtl.SetReportManger(ReportManger)

        Call Me.Refresh()
        sSeperator = TBoxPageOption.SelectedText
        sPageOption = Trim(TBoxPageOption.Text)

        ' PrintToCurrentPrinter sets this flag, which forces all pages whatever the option box
        ' says. The flag keeps its last value for later calls.
        If m_AutoPrintAll Then
            sPageOption = "All Pages"
        End If
        Select Case sPageOption
            Case "All Pages"
                m_UserPrintOption = 1
                m_ReportData.LoadPage(0)
                myDrawCtl.StartPrint(0)
            Case "Odd Pages"
                m_UserPrintOption = 2
                m_ReportData.LoadPage(0)
                myDrawCtl.StartPrint(0)
            ' Even pages begin at index 1, the second page.
            Case "Even Pages"
                m_UserPrintOption = 3
                m_ReportData.LoadPage(1)
                myDrawCtl.StartPrint(1)
            Case "Current Page"
                m_UserPrintOption = 4
                myDrawCtl.StartPrint(m_ReportData.CurPageIndex)
            ' Any other text is a custom page list. It is wrapped in parentheses and passed to
            ' ParseColList with the selected text as separator, and the first element, read as a
            ' 1-based page number, starts the job with the cursor at element 0. An empty entry, a
            ' failed parse, a non-numeric first element or a page below 1 starts no printing.
            Case Else
                m_UserPrintOption = 9
                If m_WillPrintCount > 0 Then
                    m_arrWillPrint = Nothing
                End If
                m_WillPrintCount = 0
                If Len(TBoxPageOption.Text) < 1 Then Exit Sub
                sError = "(" & TBoxPageOption.Text & ")"
                If ParseColList(sError, m_arrWillPrint, sSeperator) Then
                    m_WillPrintCount = m_arrWillPrint.GetUpperBound(0) + 1
                    If m_WillPrintCount > 0 Then
                        If IsNumeric(m_arrWillPrint(0)) Then
                            nPageIndex = m_arrWillPrint(0) - 1
                            If nPageIndex < 0 Then
                                Exit Sub
                            End If
                            m_ReportData.LoadPage(nPageIndex)
                            myDrawCtl.StartPrint(nPageIndex)
                            m_CurArrPIndex = 0
                        End If
                    End If
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Prints with the print drawer's current printer, using the page-option choice unless
    ''' m_AutoPrintAll is still set.
    ''' </summary>
    Private Sub prtPrintToDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prtPrintToDefault.Click
        OnPrintToCurrentPrinter()
    End Sub
    ''' <summary>
    ''' Lets the user pick a printer for the print drawer's PrintDocument first; cancelling prints
    ''' nothing.
    ''' </summary>
    Private Sub prtPrintToSpecialPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prtPrintToSpecialPrinter.Click
        Dim oDlg As PrintDialog
        oDlg = PrintDialog1
        oDlg.Document = ReportManger.DrawerPrint.MyPrintDocument
        If oDlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        oDlg = Nothing

        OnPrintToCurrentPrinter()
    End Sub
    ''' <summary>
    ''' Runs on the thread that MyStartThread creates, adding one to m_tmrPassedTime every 100 ms
    ''' until MyStopThread drops m_tmrEndInt to 0. After about two seconds the count is near 21.
    ''' </summary>
    Public Sub TimerLoop()
        While m_tmrEndInt > 0
            If m_tmrEndInt < 1 Then
                Exit While
            End If
            System.Threading.Interlocked.Increment(m_tmrPassedTime)
            System.Threading.Thread.Sleep(100)
        End While
    End Sub
    ''' <summary>
    ''' Starts only when no timer is running, so repeated calls keep a single thread. The tick count
    ''' is reset to 1 first.
    ''' </summary>
    Private Sub MyStartThread()
        If m_tmrEndInt < 1 Then
            m_tmrPassedTime = 1
            m_Thread = New System.Threading.Thread(AddressOf TimerLoop)
            System.Threading.Interlocked.Increment(m_tmrEndInt)
            m_Thread.Start()
        End If
    End Sub
    ''' <summary>
    ''' Drops the run flag and waits for TimerLoop to return before clearing the thread field. When
    ''' no timer is running, this does nothing.
    ''' </summary>
    Private Sub MyStopThread()
        If m_tmrEndInt > 0 Then
            System.Threading.Interlocked.Decrement(m_tmrEndInt)
            m_Thread.Join()
            m_Thread = Nothing
            m_tmrPassedTime = 1
        End If
    End Sub
    ''' <summary>
    ''' Closes the hosting form, if there is one, and shows any exception message in a message box.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Me.ParentForm IsNot Nothing Then
                Me.ParentForm.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Values outside the open range 0 to 10 are ignored. The draw control gets the value directly,
    ''' and the combo box then shows the matching preset: 1.0 selects index 4 ("100%"), 1.5 index 6
    ''' and 2.0 index 8. Any other value selects AutoFit at index 3. A changed selection raises
    ''' TBoxZoom_SelectedIndexChanged, which sets the draw control zoom again from the combo text.
    ''' </summary>
    Public Property Zoom() As Single
        Get
            Zoom = Me.myDrawCtl.Zoom
        End Get
        Set(ByVal Value As Single)
            If Value > 0 And Value < 10 Then
                Dim nSel As Int32
                nSel = TBoxZoom.SelectedIndex
                Me.myDrawCtl.Zoom = Value
                ' While the list isn't filled yet, only the draw control zoom is set.
                If TBoxZoom.Items.Count < 2 Then
                    Exit Property
                End If

                Select Case Value
                    Case 0.25
                        TBoxZoom.SelectedIndex = 0
                    Case 0.5
                        TBoxZoom.SelectedIndex = 1
                    Case 0.75
                        TBoxZoom.SelectedIndex = 2
                    Case 1.0
                        TBoxZoom.SelectedIndex = 4
                    Case 1.5
                        TBoxZoom.SelectedIndex = 6
                    Case 2.0
                        TBoxZoom.SelectedIndex = 8

                    Case Else
                        TBoxZoom.SelectedIndex = 3
                End Select
            End If
        End Set
    End Property
    Public ReadOnly Property Style() As lbnReport.Style
        Get
            Return m_ReportManager.Style
        End Get
    End Property
    Public ReadOnly Property StyleHeader() As lbnReport.Style
        Get
            Return m_ReportManager.StyleHeader
        End Get
    End Property
    Public ReadOnly Property StyleDetail() As lbnReport.Style
        Get
            Return m_ReportManager.StyleDetail
        End Get
    End Property
    Public ReadOnly Property StyleFooter() As lbnReport.Style
        Get
            Return m_ReportManager.StyleFooter
        End Get
    End Property
    Public ReadOnly Property StyleShape() As lbnReport.Style
        Get
            Return m_ReportManager.StyleShape
        End Get
    End Property
    ''' <summary>
    ''' The draw control's page-turn requests reuse the navigation handlers, including their
    ''' readiness checks.
    ''' </summary>
    Private Sub myDrawCtl_ToNextPage() Handles myDrawCtl.ToNextPage
        cmdNext_Click(Me, Nothing)
    End Sub
    Private Sub myDrawCtl_ToPreviousPage() Handles myDrawCtl.ToPreviousPage
        cmdPrevious_Click(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Because nCount is fixed at 1, page 0 is loaded only when a different page is currently
    ''' shown.
    ''' </summary>
    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        Dim nCount As Int32 = 1
        If Not m_ReportData.IsPrepared Then
        Else
            If nCount > 0 AndAlso nCount - 1 <> m_ReportData.CurPageIndex Then
                LoadPage(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stays put on the first page, where the index would fall to -1.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        If Not m_ReportData.IsPrepared Then
            Exit Sub
        End If
        Dim nPageIndex As Int32
        nPageIndex = m_ReportData.CurPageIndex - 1
        If nPageIndex >= 0 AndAlso nPageIndex <> m_ReportData.CurPageIndex Then
            LoadPage(nPageIndex)
        End If
    End Sub
    ''' <summary>
    ''' Loads the following page once the report is prepared; no upper bound against PageCount is
    ''' checked here.
    ''' </summary>
    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim nPageIndex As Int32
        If Not m_ReportData.IsPrepared Then
            Exit Sub
        End If
        nPageIndex = m_ReportData.CurPageIndex + 1
        If nPageIndex >= 0 AndAlso nPageIndex <> m_ReportData.CurPageIndex Then
            LoadPage(nPageIndex)
        End If
    End Sub

    ''' <summary>
    ''' Loads the final page only when pages exist and a different one is shown.
    ''' </summary>
    Private Sub BtnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        Dim nCount As Int32
        If Not m_ReportData.IsPrepared Then
        Else
            nCount = m_ReportData.PageCount
            If nCount > 0 AndAlso nCount - 1 <> m_ReportData.CurPageIndex Then
                LoadPage(nCount - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter reads the number before the slash as a 1-based page, so "4/10" loads index 3. Zero,
    ''' text that isn't numeric, or a number above PageCount is ignored.
    ''' </summary>
    Private Sub TBoxCurPage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBoxCurPage.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not m_ReportData.IsPrepared Then
            Else
                Dim sLeft As String
                Dim nPageIndex As Int32
                sLeft = LeftString(TBoxCurPage.Text, "/")
                If IsNumeric(sLeft) Then
                    nPageIndex = CInt(sLeft) - 1
                    If nPageIndex >= 0 AndAlso nPageIndex < m_ReportData.PageCount Then
                        LoadPage(nPageIndex)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ignored while Tag is "1" (the list is being filled in Load) or while the box is empty.
    ''' </summary>
    Private Sub TBoxZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBoxZoom.SelectedIndexChanged
        If TBoxZoom.Tag = "1" OrElse Len(TBoxZoom.Text) < 1 Then Exit Sub
        myDrawCtl.Zoom = GetUserChoosedZoom()
    End Sub
    ''' <summary>
    ''' AutoFit entries are matched anywhere in the text, ignoring case. They recompute the fit and
    ''' rewrite the text, for example "AutoFit 44.5%", which still contains AutoFit, so later calls
    ''' fit again. Other entries are read as a percentage and divided by 100, so 125 gives 1.25.
    ''' </summary>
    Private Function GetUserChoosedZoom() As Single
        Dim dZoom As Double
        If InStr(TBoxZoom.Text, "AutoFit", CompareMethod.Text) > 0 Then
            dZoom = GetAutoFitZoom()
            TBoxZoom.Text = "AutoFit " & Format(dZoom * 100, "0.0") & "%"
            Return dZoom
        Else
            dZoom = TxtToNum(LeftString(TBoxZoom.Text, "%"))
            Return dZoom / 100
        End If
    End Function
    ''' <summary>
    ''' Fits the whole page: the larger of the width and height ratios between paper and control
    ''' decides. A margin factor of 0.95 for landscape, or 0.98 otherwise, is then divided by that
    ''' ratio. For paper 800 by 1100 and a 400 by 500 control, dx is 2 and dy is 2.2, so a portrait
    ''' zoom is 0.98 / 2.2 ≈ 0.445. A control with no size gives 1.
    ''' </summary>
    Private Function GetAutoFitZoom() As Single
        Dim oDocPaper As lbcDrawingPaper
        Dim oDocSize As SizeF
        oDocPaper = ReportManger.DrawerPreview.Paper
        oDocSize = New Drawing.SizeF(myDrawCtl.Width, myDrawCtl.Height)
        If oDocSize.Height <= 0 OrElse oDocSize.Width <= 0 Then
            Return 1
        End If
        Dim dx As Single, dy As Single
        dx = oDocPaper.Width / oDocSize.Width
        dy = oDocPaper.Height / oDocSize.Height
        Dim fZoom As Single = CSng(IIf(dx >= dy, dx, dy))
        If ReportManger.Paper.Orientation = lbePaperOrientation.poLandscape Then
            fZoom = 0.95 / fZoom
        Else
            fZoom = 0.98 / fZoom
        End If
        Return fZoom
    End Function
    Private m_AutoPrintAll As Boolean = False
    ''' <summary>
    ''' Goes through PrintToCurrentPrinter, which stops the timer and sets m_AutoPrintAll to True
    ''' before printing.
    ''' </summary>
    Private Sub prtToDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prtToDefault.Click
        m_AutoPrintAll = False
        PrintToCurrentPrinter()
    End Sub
    ''' <summary>
    ''' Prints the whole report: stops any progress timer, then prints all pages regardless of the
    ''' page-option box.
    ''' </summary>
    Public Sub PrintToCurrentPrinter()
        MyStopThread()
        m_AutoPrintAll = True
        OnPrintToCurrentPrinter()
    End Sub
    ''' <summary>
    ''' Stops the timer and clears the all-pages flag so the option box applies. Printing starts
    ''' only after the user confirms a printer.
    ''' </summary>
    Private Sub prtToSpecial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prtToSpecial.Click
        MyStopThread()
        m_AutoPrintAll = False
        Dim oDlg As PrintDialog
        oDlg = PrintDialog1
        oDlg.Document = ReportManger.DrawerPrint.MyPrintDocument
        If oDlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        oDlg = Nothing

        OnPrintToCurrentPrinter()
    End Sub
    ''' <summary>
    ''' Asks for a .rpd file. If it exists, it is loaded, its paper is copied into PageSettings, and
    ''' the first page is shown.
    ''' </summary>
    Private Sub fileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fileOpen.Click
        Dim sFile As String
        Me.dlgOpen.Filter = "Private report files (*.rpd)|*.rpd"
        If Me.dlgOpen.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        sFile = Me.dlgOpen.FileName
        If Len(Dir(sFile)) > 0 Then
            Call myDrawCtl.SetReportManger(ReportManger)
            m_ReportData.LoadFromFile(sFile)
            Call CopySetsFromPaper()
            Call LoadPage(0)
        End If
    End Sub
    ''' <summary>
    ''' Builds an output for the file type (text, three Excel formats or PDF, with anything else
    ''' falling back to text) and lets BeforeExportTo handlers adjust it. It then loads and writes
    ''' each page in turn, stopping at the first page whose WritePageToFile returns False. CloseFile
    ''' runs only after a successful open, errors go to a message box, and the page shown before the
    ''' export is reloaded at the end.
    ''' </summary>
    Public Sub ExportTo(ByVal eFileType As lbeFileType, ByVal sFile As String, Optional ByVal bOpenFileAfterClosed As Boolean = True)
        Dim oOutput As lbcOutputBase
        Select Case eFileType
            Case lbeFileType.ftTextFile
                oOutput = New lbcToTextFile(m_ReportDrawer, sFile)
            Case lbeFileType.ftExcel97_2003
                oOutput = New lbcToExcelFile(m_ReportDrawer, sFile)
                CType(oOutput, lbcToExcelFile).FileFormat = lbeExcelFileFormat.Excel97_2003
            Case lbeFileType.ftExcel2007NoMacro
                oOutput = New lbcToExcelFile(m_ReportDrawer, sFile)
                CType(oOutput, lbcToExcelFile).FileFormat = lbeExcelFileFormat.Excel2007NoMacro
            Case lbeFileType.ftExcel2007EnableMacro
                oOutput = New lbcToExcelFile(m_ReportDrawer, sFile)
                CType(oOutput, lbcToExcelFile).FileFormat = lbeExcelFileFormat.Excel2007MacroEnabled
            Case lbeFileType.ftPdf
                ' PDF output is built from the whole manager; the other outputs are built from the
                ' drawer.
                oOutput = New lbcToPdfFile(Me.ReportManger, sFile)
            Case Else
                oOutput = New lbcToTextFile(m_ReportDrawer, sFile)
        End Select
        If oOutput IsNot Nothing Then
            RaiseEvent BeforeExportTo(Me, oOutput)
        End If
        Dim i As Int32
        Dim nOldPageIndex As Int32
        nOldPageIndex = m_ReportData.CurPageIndex
        Try
            If oOutput IsNot Nothing Then
                If oOutput.OpenFileForWrite() Then
                    For i = 0 To m_ReportData.PageCount - 1
                        m_ReportData.LoadPage(i)
                        If Not oOutput.WritePageToFile(i) Then Exit For
                        oOutput.FinishPageEvent()
                    Next i

                    oOutput.CloseFile(bOpenFileAfterClosed)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        If nOldPageIndex <> m_ReportData.CurPageIndex Then
            LoadPage(nOldPageIndex)
        End If
    End Sub
    ''' <summary>
    ''' The export dialog opens on the text type. The file type and name chosen there are passed on,
    ''' and the file is opened once it is closed.
    ''' </summary>
    Private Sub filExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filExport.Click
        Dim frm As New frmToFile(lbeFileType.ftTextFile)
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim sFile As String
            sFile = frm.FileName
            ExportTo(frm.FileType, sFile, True)
        End If
    End Sub

    ''' <summary>
    ''' Saves to the chosen .rpd path; a cancelled dialog or an empty name writes nothing.
    ''' </summary>
    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        Dim sFile As String
        Me.dlgSave.Filter = "Private report files (*.rpd)|*.rpd"
        If Me.dlgSave.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        sFile = Me.dlgSave.FileName
        If Len(sFile) > 0 Then
            m_ReportData.SaveAs(sFile)
        End If
    End Sub

    ''' <summary>
    ''' Closes the hosting form when there is one, and shows any exception message in a message box.
    ''' </summary>
    Private Sub btnClosse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClosse.Click
        Try
            If Me.ParentForm IsNot Nothing Then
                Me.ParentForm.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the combo box zoom on every resize, so AutoFit follows the new size; any error is
    ''' ignored.
    ''' </summary>
    Private Sub lbPreviewCtl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            myDrawCtl.Zoom = GetUserChoosedZoom()
        Catch ex As Exception

        End Try
    End Sub
End Class
