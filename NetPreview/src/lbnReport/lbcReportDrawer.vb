' Lays report content out onto the pages of a preview document. Each Draw method builds a shape at
' given user coordinates, converts its rectangle to paper system coordinates and appends it to the
' current page's shape list. Each Add method places the same shape at the shared cursor instead.
' It first starts a new page when CheckNewPage finds the item would run into the footer area, then
' moves the cursor down by the item's height. The cursor, pages, header and footer sizes, columns
' and styles all live in the report manager and its ReportData, so this class keeps only
' row-height, paging-flag and print-time state. Header and footer output should sit between the
' matching BeginPrint and EndPrint calls, which turn paging off. Grid rows take each cell's
' position, width, indents and style from a column definition.
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing
Imports NetPreview.Utilities

Namespace lbnReport
    Public Class lbcReportDrawer
        Inherits System.Object

        ''' <summary>
        ''' Set by the constructor or SyncFrom; nearly every member reads through it on each call,
        ''' so the drawer always works on the manager's current ReportData and page.
        ''' </summary>
        Private _ReportManager As lbcReportManager
        ''' <summary>
        ''' Fallback height used whenever no explicit row height is set; replaceable only through
        ''' F_SetDefaultRowHeight.
        ''' </summary>
        Private m_DefaultRowHeight As Single = 5
        ''' <summary>
        ''' Zero or negative means "unset", so GetRowHeight returns the default instead.
        ''' </summary>
        Private m_RowHeight As Single = 0
        ''' <summary>
        ''' When True, CheckNewPage never asks for a page break and myMoveToNextRow leaves CurrentY
        ''' where it is, so successive Add calls overlap at one Y.
        ''' </summary>
        Private m_NotChangeCurrentY As Boolean = False
        ''' <summary>
        ''' When True, CheckNewPage returns False at once; the header and footer Begin methods set
        ''' it so their content never triggers paging.
        ''' </summary>
        Private m_NotBreakDownPage As Boolean = False
        Private m_PrintTimeText As String = ""

        ''' <summary>
        ''' Created lazily on first read of QuickWriterMgr and then kept for the life of the drawer.
        ''' </summary>
        Private m_QuickWriterMgr As DynamicCall.TQuickWriterMananger
        Friend ReadOnly Property QuickWriterMgr() As DynamicCall.TQuickWriterMananger
            Get
                If m_QuickWriterMgr Is Nothing Then
                    m_QuickWriterMgr = New DynamicCall.TQuickWriterMananger()
                End If
                Return m_QuickWriterMgr
            End Get
        End Property

        ''' <summary>
        ''' An empty or unset value is not stored as a fallback: every read returns the current time
        ''' freshly formatted, so two reads can differ until an explicit text is assigned.
        ''' </summary>
        Public Property PrintTimeText() As String
            Get
                If Len(m_PrintTimeText) < 1 Then
                    Return BasicFuncs.FormatDateTime(Now)
                Else
                    Return m_PrintTimeText
                End If
            End Get
            Set(ByVal Value As String)
                m_PrintTimeText = Value
            End Set
        End Property

        ''' <summary>
        ''' Footer, Header and Body are read through the manager's ReportData on every access rather
        ''' than cached, so they follow whatever report data the manager holds at that moment.
        ''' </summary>
        Public ReadOnly Property Footer() As lbcFooter
            Get
                Return _ReportManager.ReportData.Footer
            End Get
        End Property

        Public ReadOnly Property Header() As lbcHeader
            Get
                Return _ReportManager.ReportData.Header
            End Get
        End Property

        Public ReadOnly Property Body() As lbcBody
            Get
                Return _ReportManager.ReportData.Body
            End Get
        End Property

        Public Property NotBreakDownPage() As Boolean
            Get
                Return m_NotBreakDownPage
            End Get
            Set(ByVal value As Boolean)
                m_NotBreakDownPage = value
            End Set
        End Property

        Public Property WordWrapChars() As String
            Get
                Return _ReportManager.WordWrapChars
            End Get
            Set(ByVal value As String)
                _ReportManager.WordWrapChars = value
            End Set
        End Property

        ''' <summary>
        ''' Stored on the report data, not on the drawer, so all drawers sharing the manager see the
        ''' same flag.
        ''' </summary>
        Public Property IsNewPage() As Boolean
            Get
                Return _ReportManager.ReportData.IsNewPage
            End Get
            Set(ByVal value As Boolean)
                _ReportManager.ReportData.IsNewPage = value
            End Set
        End Property

        Public ReadOnly Property ReportManager() As lbcReportManager
            Get
                Return _ReportManager
            End Get
        End Property

        Public Property NotChangeCurrentY() As Boolean
            Get
                Return m_NotChangeCurrentY
            End Get
            Set(ByVal value As Boolean)
                m_NotChangeCurrentY = value
            End Set
        End Property

        ''' <summary>
        ''' Resolves the effective row height: an explicit positive height wins, otherwise the
        ''' default, e.g. RowHeight 0 with default 5 gives 5, and RowHeight 8 gives 8.
        ''' </summary>
        Public Function GetRowHeight() As Single
            If m_RowHeight <= 0 Then
                Return m_DefaultRowHeight
            Else
                Return m_RowHeight
            End If
        End Function

        ''' <summary>
        ''' Reading goes through GetRowHeight, so after assigning 0 or a negative value the property
        ''' reads back as the default height, not the value written.
        ''' </summary>
        Public Property RowHeight() As Single
            Get
                Return GetRowHeight()
            End Get
            Set(ByVal value As Single)
                If Not value = m_RowHeight Then
                    m_RowHeight = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Measurement is delegated to the preview control of the current manager, so the result
        ''' depends on that control's drawing surface.
        ''' </summary>
        Public Function MeasureString(ByVal sText As String, ByVal oFont As Font) As SizeF
            Return ReportManager.PreviewCtl.MeasureString(sText, oFont)
        End Function

        Public ReadOnly Property DefaultRowHeight() As Single
            Get
                Return m_DefaultRowHeight
            End Get
        End Property

        ''' <summary>
        ''' Changes the fallback for every later call that uses GetRowHeight while no explicit row
        ''' height is set.
        ''' </summary>
        Friend Sub F_SetDefaultRowHeight(ByVal value As Single)
            m_DefaultRowHeight = value
        End Sub

        ''' <summary>
        ''' User coordinates are relative to the page margins; system coordinates are relative to
        ''' the paper, e.g. MarginLeft 10 and user X 5 give system X 15. ToUserX/ToUserY undo this.
        ''' </summary>
        Friend Function ToSystemX(ByVal X As Single) As Single
            Return Paper.MarginLeft + X
        End Function

        Friend Function ToSystemY(ByVal Y As Single) As Single
            Return Paper.MarginTop + Y
        End Function

        Friend Function ToUserX(ByVal X As Single) As Single
            Return X - Paper.MarginLeft
        End Function

        Friend Function ToUserY(ByVal Y As Single) As Single
            Return Y - Paper.MarginTop
        End Function

        ''' <summary>
        ''' Returns a marker text instead of the page count, and raises the report data's
        ''' HasUserFunction flag to 1. The AddGridRow and AddMultiLines methods reset that flag to 0
        ''' after they draw their row.
        ''' </summary>
        Public Function PageCountMark() As String
            _ReportManager.ReportData.HasUserFunction = 1
            Return "@PageCount"
        End Function

        ''' <summary>
        ''' Registers itself with the manager so the manager knows its drawer; SyncFrom below only
        ''' swaps the manager reference and does not register.
        ''' </summary>
        Public Sub New(ByVal oReportManager As lbcReportManager)
            MyBase.New()
            _ReportManager = oReportManager
            _ReportManager.AttachReportDrawer(Me)
        End Sub

        Public Sub SyncFrom(ByVal oReportManager As lbcReportManager)
            _ReportManager = oReportManager
        End Sub

#Region "--- Report Objects Series ---"
        ''' <summary>
        ''' The text box runs from X to the right edge of the printable body and is one row tall,
        ''' e.g. body width 180 and X 20 give a box 160 wide. The cursor is not moved.
        ''' </summary>
        Public Function DrawText(ByVal X As Single, ByVal Y As Single, ByVal sText As String) As Shapes.TText
            Dim oData As lbcReportData = ReportManager.ReportData
            Dim oText As Shapes.TText = New Shapes.TText(ReportManager)
            Dim rc As RectangleF = New RectangleF(X, Y, oData.Paper.ActualBodyWidth - X, GetRowHeight())
            ' Shapes keep system (paper) coordinates, so the user rectangle is converted before
            ' being stored.
            oText.Outline.F_SetClientRect(Paper.ToSysRect(rc))
            CurPage.ShapeList.Add(oText, -1)
            oText.Text = sText
            DrawText = oText
        End Function

        ''' <summary>
        ''' Draws at the cursor without moving it or checking for a page break; AddText does both.
        ''' </summary>
        Public Function DrawText(ByVal sText As String) As Shapes.TText
            Dim X As Single = CurrentX
            Dim Y As Single = CurrentY
            Return DrawText(X, Y, sText)
        End Function

        ''' <summary>
        ''' Every Add method follows this pattern. If the item would cross the footer area, it
        ''' starts a new page, restores CurrentX (the new page may reset it), and calls itself
        ''' again. CheckNewPage returns False for items taller than a page's usable height, so the
        ''' retry ends after at most one new page.
        ''' </summary>
        Public Function AddText(ByVal sText As String) As Shapes.TText
            Dim oReportData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oReportData.CurrentY, GetRowHeight()) Then
                Dim CX As Single = CurrentX
                oReportData.NewPage()
                CurrentX = CX
                Return AddText(sText)
            End If
            AddText = DrawText(CurrentX, CurrentY, sText)
            ' Advances the cursor by one row so the next Add lands below this text.
            myMoveToNextRow(GetRowHeight())
        End Function

        Public Function DrawLine(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal tColor As Color) As Shapes.TLine
            Dim AShape As Shapes.TLine = New Shapes.TLine(ReportManager)
            ' The line is stored as the rectangle spanned by its two end points, and its colour
            ' goes on the left-border style as a thin continuous line.
            Dim rc As RectangleF = RectangleF.FromLTRB(X1, Y1, X2, Y2)
            AShape.Outline.F_SetClientRect(Paper.ToSysRect(rc))
            AShape.Style.LeftBorder.SetValues(tColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            CurPage.ShapeList.Add(AShape, -1)
            DrawLine = AShape
        End Function

        Public Function DrawRectangle(ByVal rc As RectangleF, ByVal sText As String) As Shapes.TRectangle
            Dim oRectangle As Shapes.TRectangle = New Shapes.TRectangle(ReportManager)
            oRectangle.Outline.F_SetClientRect(Paper.ToSysRect(rc))
            CurPage.ShapeList.Add(oRectangle, -1)
            oRectangle.Text = sText
            DrawRectangle = oRectangle
        End Function

        ''' <summary>
        ''' The rectangle's top-left corner is the current cursor location, and the cursor moves
        ''' down by tSize.Height afterwards.
        ''' </summary>
        Public Function AddRectangle(ByVal tSize As SizeF, ByVal sText As String) As Shapes.TRectangle
            Dim oReportData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oReportData.CurrentY, tSize.Height) Then
                Dim CX As Single = CurrentX
                oReportData.NewPage()
                CurrentX = CX
                Return AddRectangle(tSize, sText)
            End If
            AddRectangle = DrawRectangle(New RectangleF(oReportData.CurrentLocation, tSize), sText)
            myMoveToNextRow(tSize.Height)
        End Function

        Public Function DrawRoundRectangle(ByVal rc As RectangleF, ByVal Radius As Single, ByVal sText As String) As Shapes.TRoundRectangle
            Dim oRectangle As Shapes.TRoundRectangle = New Shapes.TRoundRectangle(ReportManager)
            oRectangle.Outline.F_SetClientRect(Paper.ToSysRect(rc))
            CurPage.ShapeList.Add(oRectangle, -1)
            oRectangle.Text = sText
            oRectangle.Radius = Radius
            DrawRoundRectangle = oRectangle
        End Function

        Public Function AddRoundRectangle(ByVal tSize As SizeF, ByVal Radius As Single, ByVal sText As String) As Shapes.TRoundRectangle
            Dim oReportData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oReportData.CurrentY, tSize.Height) Then
                Dim CX As Single = CurrentX
                oReportData.NewPage()
                CurrentX = CX
                Return AddRoundRectangle(tSize, Radius, sText)
            End If
            AddRoundRectangle = DrawRoundRectangle(New RectangleF(oReportData.CurrentLocation, tSize), Radius, sText)
            myMoveToNextRow(tSize.Height)
        End Function

        Public Function DrawEllipse(ByVal rc As RectangleF, ByVal sText As String) As Shapes.TEllipse
            Dim oEllipse As Shapes.TEllipse = New Shapes.TEllipse(ReportManager)
            oEllipse.Outline.F_SetClientRect(Paper.ToSysRect(rc))
            CurPage.ShapeList.Add(oEllipse, -1)
            oEllipse.Text = sText
            DrawEllipse = oEllipse
        End Function

        Public Function AddEllipse(ByVal tSize As SizeF, ByVal sText As String) As Shapes.TEllipse
            Dim oReportData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oReportData.CurrentY, tSize.Height) Then
                Dim CX As Single = CurrentX
                oReportData.NewPage()
                CurrentX = CX
                Return AddEllipse(tSize, sText)
            End If
            AddEllipse = DrawEllipse(New RectangleF(oReportData.CurrentLocation, tSize), sText)
            myMoveToNextRow(tSize.Height)
        End Function

        ''' <summary>
        ''' Field names must be unique per manager. A duplicate raises error 1006 before the shape
        ''' is added to the page, but only after the shape object has been built.
        ''' </summary>
        Public Function DrawFormField(ByVal sName As String, ByVal sText As String, ByVal rc As RectangleF) As Shapes.TFormField
            Dim oItem As Shapes.TFormField = New Shapes.TFormField(ReportManager, sName)
            oItem.Outline.F_SetClientRect(Paper.ToSysRect(rc))
            If ReportManager.NameCollection.ContainsKey(sName) Then
                Err.Raise(1006, "AddFormField", sName & " already exist.")
            Else
                ' The name collection keeps the field's initial text under its name.
                ReportManager.NameCollection.Add(sName, sText)
            End If
            CurPage.ShapeList.Add(oItem, -1)
            oItem.Text = sText
            DrawFormField = oItem
        End Function

        Public Function AddFormField(ByVal sName As String, ByVal sText As String, ByVal tSize As SizeF) As Shapes.TFormField
            Dim oReportData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oReportData.CurrentY, tSize.Height) Then
                Dim CX As Single = CurrentX
                oReportData.NewPage()
                CurrentX = CX
                Return AddFormField(sName, sText, tSize)
            End If
            AddFormField = DrawFormField(sName, sText, New RectangleF(oReportData.CurrentLocation, tSize))
            myMoveToNextRow(tSize.Height)
        End Function

        Public Function DrawTextPath(ByVal sText As String, ByVal rc As RectangleF) As Shapes.TTextPath
            Dim oItem As Shapes.TTextPath = New Shapes.TTextPath(ReportManager)
            oItem.Outline.F_SetClientRect(Paper.ToSysRect(rc))
            CurPage.ShapeList.Add(oItem, -1)
            oItem.Text = sText
            DrawTextPath = oItem
        End Function

        Public Function AddTextPath(ByVal sText As String, ByVal tSize As SizeF) As Shapes.TTextPath
            Dim oReportData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oReportData.CurrentY, tSize.Height) Then
                Dim CX As Single = CurrentX
                oReportData.NewPage()
                CurrentX = CX
                Return AddTextPath(sText, tSize)
            End If
            AddTextPath = DrawTextPath(sText, New RectangleF(oReportData.CurrentLocation, tSize))
            myMoveToNextRow(tSize.Height)
        End Function

        Public Function DrawImage(ByVal oImage As System.Drawing.Image, ByVal rc As RectangleF, ByVal sTitle As String) As Shapes.TImage
            Dim oImg As Shapes.TImage = New Shapes.TImage(ReportManager)
            oImg.Outline.F_SetClientRect(Paper.ToSysRect(rc))
            CurPage.ShapeList.Add(oImg, -1)
            oImg.Title = sTitle
            oImg.Image = oImage
            DrawImage = oImg
        End Function

        Public Function AddImage(ByVal oImage As System.Drawing.Image, ByVal tSize As SizeF, ByVal sTitle As String) As Shapes.TImage
            Dim oReportData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oReportData.CurrentY, tSize.Height) Then
                Dim CX As Single = CurrentX
                oReportData.NewPage()
                CurrentX = CX
                Return AddImage(oImage, tSize, sTitle)
            End If
            AddImage = DrawImage(oImage, New RectangleF(oReportData.CurrentLocation, tSize), sTitle)
            myMoveToNextRow(tSize.Height)
        End Function

        ''' <summary>
        ''' The rectangle goes to the container's constructor unconverted, unlike the other Draw
        ''' methods, which convert with ToSysRect first.
        ''' </summary>
        Public Function DrawContainer(ByVal rc As RectangleF) As Shapes.TContainer
            Dim AShape As Shapes.TContainer = New Shapes.TContainer(ReportManager, rc)
            CurPage.ShapeList.Add(AShape, -1)
            DrawContainer = AShape
        End Function

        ''' <summary>
        ''' Columns are built from the format and border strings. With bAutoCalcSize the grid width
        ''' becomes the sum of the column widths, e.g. 30+50+20 gives 100; otherwise it keeps the
        ''' width of rc.
        ''' </summary>
        Public Function DrawGrid(ByVal sColsFormat As String, ByVal sColsBorder As String, ByVal rc As RectangleF, _
        Optional ByVal bAutoCalcSize As Boolean = True) As Shapes.TGrid

            Dim oGrid As Shapes.TGrid = New Shapes.TGrid(ReportManager, Paper.ToSysRect(rc))
            oGrid.Columns.Create(sColsFormat, sColsBorder)
            oGrid.AutoCalcSize = bAutoCalcSize
            If bAutoCalcSize Then  '自動計算 Width
                Dim nWidth As Single = 0
                For i As Integer = 0 To oGrid.Columns.UBound
                    nWidth += oGrid.Columns(i).Width
                Next
                oGrid.Width = nWidth
            End If
            CurPage.ShapeList.Add(oGrid, -1)
            DrawGrid = oGrid
        End Function
#End Region

        Public ReadOnly Property CurPage() As lbcPage
            Get
                Return _ReportManager.ReportData.CurPage
            End Get
        End Property

        Public ReadOnly Property Paper() As lbcDocumentPaper
            Get
                Return _ReportManager.Paper
            End Get
        End Property

        ''' <summary>
        ''' BeginPrintHeader and BeginPrintFooter route following output to the header or footer
        ''' area and turn page breaking off. The matching End call must follow to restore body
        ''' output and paging.
        ''' </summary>
        Public Sub BeginPrintFooter()
            _ReportManager.ReportData.CurReportArea = lbeReportArea.rtReportFooter
            NotBreakDownPage = True
        End Sub

        Public Sub BeginPrintHeader()
            _ReportManager.ReportData.CurReportArea = lbeReportArea.rtReportHeader
            NotBreakDownPage = True
        End Sub

        Public Sub EndPrintFooter()
            NotBreakDownPage = False
            _ReportManager.ReportData.CurReportArea = lbeReportArea.rtReportBody
        End Sub

        ''' <summary>
        ''' If the header content ran past the recorded header bottom, the bottom is pushed down to
        ''' the cursor, so a taller header enlarges its area; a shorter one never shrinks it.
        ''' </summary>
        Public Sub EndPrintHeader()
            NotBreakDownPage = False
            _ReportManager.ReportData.CurReportArea = lbeReportArea.rtReportBody
            If CurrentY > Header.Bottom Then
                Header.Bottom = CurrentY
            End If
        End Sub

        ''' <summary>
        ''' Decides whether an item of height nHeight placed at Y would cross into the footer.
        ''' Example: BodyHeight 250 and FooterHeight 20 give an allowed height of 230. With
        ''' HeaderHeight 30, an item 10 tall at Y 225 reaches 235 and returns True. An item 200 or
        ''' more tall is at least 230-30 and always returns False, because it could not fit below
        ''' the header on any page.
        ''' </summary>
        Friend Overloads Function CheckNewPage(ByVal Y As Single, ByVal nHeight As Single) As Boolean
            Dim nAllowHeight As Single = 0
            If NotBreakDownPage Then
                Return False
            End If
            ' With NotChangeCurrentY on, the cursor never advances, so no break is requested.
            If Not m_NotChangeCurrentY Then
                With _ReportManager.Paper
                    nAllowHeight = .BodyHeight - _ReportManager.ReportData.FooterHeight
                End With
                If nHeight >= nAllowHeight - _ReportManager.ReportData.HeaderHeight Then
                    Return False
                End If
                If Y + nHeight > nAllowHeight Then
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Heights below 1, including the default 0, fall back to the row height, e.g. 0.5 becomes
        ''' 5 with default settings. Nothing moves while NotChangeCurrentY is set.
        ''' </summary>
        Friend Sub myMoveToNextRow(Optional ByVal fCurrentRowHeight As Single = 0)
            Dim fHeight As Single
            If Not m_NotChangeCurrentY Then
                fHeight = fCurrentRowHeight
                If fCurrentRowHeight < 1 Then
                    fHeight = GetRowHeight()
                End If
                _ReportManager.ReportData.CurrentY = _ReportManager.ReportData.CurrentY + fHeight
            End If
        End Sub

        ''' <summary>
        ''' ReportData counts pages from 0; this exposes a 1-based number for printing, e.g. index 0
        ''' reads as page 1.
        ''' </summary>
        Public ReadOnly Property CurPageIndex() As Integer
            Get
                Return _ReportManager.ReportData.CurPageIndex + 1
            End Get
        End Property

        Public Sub RefreshHeaderHeight()
            _ReportManager.ReportData.RefreshHeaderHeight()
        End Sub

        Public Sub RefreshFooterHeight()
            _ReportManager.ReportData.RefreshFooterHeight()
        End Sub

        Public Sub NewPage()
            _ReportManager.ReportData.NewPage()
        End Sub

        ''' <summary>
        ''' Builds one grid row at the cursor's Y, one cell per string, capped at the number of
        ''' visible columns, e.g. 5 strings and 3 visible columns give 3 cells. The i-th string goes
        ''' to the i-th visible column, so hidden columns are skipped. The row outline starts at the
        ''' first cell and ends at the last cell's right edge. An empty list yields a row with no
        ''' cells that is still added to the page.
        ''' </summary>
        Public Function DrawGridRow(ByVal oStringList As TStringList, ByVal oFormatColumns As lbcColumns) As Shapes.TGridRow
            Dim nHeight As Single
            Dim ColIndex As Integer
            Dim UBound As Integer = oStringList.UBound
            Dim count As Integer = oFormatColumns.VisibleCount()
            Dim Y As Single
            Dim i As Integer
            ' Extra strings beyond the visible columns are dropped.
            If UBound > count - 1 Then
                UBound = count - 1
            End If
            With ReportManager.ReportData
                Y = .CurrentY
                nHeight = GetRowHeight()
            End With
            ColIndex = 0
            With Paper
                DrawGridRow = New Shapes.TGridRow(ReportManager)
                For i = 0 To UBound
                    ColIndex = oFormatColumns.GetVisibleColIndex(i)
                    Dim oCell As Shapes.TGridCell = New Shapes.TGridCell(DrawGridRow)
                    DrawGridRow.Items.Add(oCell, -1)
                    oCell.Text = oStringList(i)
                    oCell.Outline.Top = .ToSysY(Y)
                    oCell.Outline.Height = nHeight
                    ' Position, width, indents and style come from the column; cells whose column
                    ' lookup returns Nothing keep their default left and width.
                    BindGridCell(oCell, oFormatColumns.Item(ColIndex), oFormatColumns)
                    If i = 0 Then
                        DrawGridRow.Outline.Top = oCell.Top
                        DrawGridRow.Outline.Left = oCell.Left
                        DrawGridRow.Outline.Height = nHeight
                    End If
                    If i = UBound Then
                        DrawGridRow.Outline.Width = oCell.Outline.Right - DrawGridRow.Left
                    End If
                Next
            End With
            CurPage.ShapeList.Add(DrawGridRow, -1)
        End Function

        ''' <summary>
        ''' Range variant: string i binds to range item i with no visibility mapping. Only the
        ''' cells' outlines are set here, not the row's own outline.
        ''' </summary>
        Public Function DrawGridRow(ByVal oStringList As TStringList, ByVal oColumnsRange As lbcRange) As Shapes.TGridRow
            Dim nHeight As Single
            Dim i As Integer
            Dim count As Integer
            Dim UBound As Integer = oStringList.UBound
            Dim Y As Single
            count = oColumnsRange.Count()
            If UBound > count - 1 Then UBound = count - 1
            With ReportManager.ReportData
                Y = .CurrentY
                nHeight = GetRowHeight()
            End With
            With Paper
                DrawGridRow = New Shapes.TGridRow(ReportManager)
                For i = 0 To UBound
                    Dim oCell As Shapes.TGridCell = New Shapes.TGridCell(DrawGridRow)
                    DrawGridRow.Items.Add(oCell, -1)
                    oCell.Text = oStringList(i)
                    oCell.Outline.Top = .ToSysY(Y)
                    oCell.Outline.Height = nHeight
                    BindGridCell(oCell, oColumnsRange.Item(i))
                Next
            End With
            CurPage.ShapeList.Add(DrawGridRow, -1)
        End Function

        ''' <summary>
        ''' After drawing, the cursor moves by the row's own height; heights below 1 fall back to
        ''' the row height in myMoveToNextRow. The report data's HasUserFunction flag is then reset
        ''' to 0, clearing any mark left by PageCountMark.
        ''' </summary>
        Public Function AddGridRow(ByVal oStringList As TStringList, ByVal oFormatColumns As lbcColumns) As Shapes.TGridRow
            Dim oReportData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oReportData.CurrentY, GetRowHeight()) Then
                Dim CX As Single = CurrentX
                oReportData.NewPage()
                CurrentX = CX
                Return AddGridRow(oStringList, oFormatColumns)
            End If
            AddGridRow = DrawGridRow(oStringList, oFormatColumns)
            myMoveToNextRow(AddGridRow.Height)
            oReportData.HasUserFunction = 0
        End Function

        Public Function AddGridRow(ByVal oStringList As TStringList, ByVal oColumnsRange As lbcRange) As Shapes.TGridRow
            Dim oReportData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oReportData.CurrentY, GetRowHeight()) Then
                Dim CX As Single = CurrentX
                oReportData.NewPage()
                CurrentX = CX
                Return AddGridRow(oStringList, oColumnsRange)
            End If
            AddGridRow = DrawGridRow(oStringList, oColumnsRange)
            myMoveToNextRow(AddGridRow.Height)
            oReportData.HasUserFunction = 0
        End Function

        ''' <summary>
        ''' Builds a throwaway column set from the format and border strings for this one row, then
        ''' adds it like any other grid row.
        ''' </summary>
        Public Function AddTable(ByVal oStringList As TStringList, ByVal sColsFormat As String, ByVal sColsBorder As String) As Shapes.TGridRow
            Dim oFormatColumns As lbcColumns = New lbcColumns(_ReportManager)
            oFormatColumns.SetColsFormatBorder(sColsFormat, sColsBorder)
            Return AddGridRow(oStringList, oFormatColumns)
        End Function

        ''' <summary>One line as a table row; by default one full-width left-aligned column, no borders.</summary>
        Public Function AddTable(ByVal sLine As String, Optional ByVal sColsFormat As String = "<1/1", Optional ByVal sColsBorder As String = "000000") As Shapes.TGridRow
            Dim oStringList As TStringList = New TStringList(sLine)
            Return AddTable(oStringList, sColsFormat, sColsBorder)
        End Function

        ''' <summary>
        ''' Row height for cells that may wrap: the tallest cell, counted in pieces split on
        ''' WordWrapChars, decides. One line keeps the plain row height. With n lines it is (row
        ''' height − paper minimum unit) × n, e.g. row height 5, minimum unit 1 and 3 lines give 12.
        ''' </summary>
        Public Function GetMultiLinesHeight(ByVal oStringList As TStringList) As Single
            Dim nLines As Integer = 1
            For i As Integer = 0 To oStringList.UBound
                Dim aMLines() As String = Split(oStringList(i), WordWrapChars)
                If nLines < aMLines.GetUpperBound(0) + 1 Then
                    nLines = aMLines.GetUpperBound(0) + 1
                End If
            Next
            GetMultiLinesHeight = GetRowHeight()
            If nLines > 1 Then
                GetMultiLinesHeight = (GetRowHeight() - Paper.GetMinUnitLength()) * nLines
            End If
        End Function

        ''' <summary>
        ''' Accepts either a column set (strings mapped to visible columns) or a range (string i to
        ''' item i). Any other type returns Nothing without adding a shape. The row starts at
        ''' CurrentX and the cursor's Y, and its width runs to the last bound cell's right edge.
        ''' </summary>
        Public Function DrawMultiLines(ByVal oStringList As TStringList, ByVal oColumnsOrRange As Object) As Shapes.TGridRow
            Dim nHeight As Single
            Dim i As Integer
            Dim count As Integer
            Dim UBound As Integer = oStringList.UBound
            Dim Y As Single
            Dim nColIndex As Integer = 0
            count = 0
            nHeight = GetMultiLinesHeight(oStringList)
            With ReportManager.ReportData
                Y = .CurrentY
            End With
            With Paper
                DrawMultiLines = New Shapes.TGridRow(ReportManager)
                DrawMultiLines.Left = Paper.ToSysX(CurrentX)
                DrawMultiLines.Top = Paper.ToSysY(Y)
                DrawMultiLines.Height = nHeight
                If TypeOf (oColumnsOrRange) Is lbcColumns Then
                    With DirectCast(oColumnsOrRange, lbcColumns)
                        count = .VisibleCount
                        nColIndex = 0
                        If UBound > count - 1 Then
                            UBound = count - 1
                        End If
                        For i = 0 To UBound
                            nColIndex = .GetVisibleColIndex(i)
                            Dim oCell As Shapes.TGridCell = New Shapes.TGridCell(DrawMultiLines)
                            DrawMultiLines.Items.Add(oCell, -1)
                            oCell.Text = oStringList(i)
                            oCell.Outline.Top = Paper.ToSysY(Y)
                            oCell.Outline.Height = nHeight
                            BindGridCell(oCell, .Item(nColIndex), DirectCast(oColumnsOrRange, lbcColumns))
                            If i = UBound Then
                                DrawMultiLines.Width = oCell.Outline.Right - DrawMultiLines.Left
                            End If
                        Next
                    End With
                ElseIf TypeOf (oColumnsOrRange) Is lbcRange Then
                    With DirectCast(oColumnsOrRange, lbcRange)
                        count = .Count()
                        If UBound > count - 1 Then UBound = count - 1
                        For i = 0 To UBound
                            Dim oCell As Shapes.TGridCell = New Shapes.TGridCell(DrawMultiLines)
                            DrawMultiLines.Items.Add(oCell, -1)
                            oCell.Text = oStringList(i)
                            oCell.Outline.Top = Paper.ToSysY(Y)
                            oCell.Outline.Height = nHeight
                            BindGridCell(oCell, .Item(i))
                            If i = UBound Then
                                DrawMultiLines.Width = oCell.Outline.Right - DrawMultiLines.Left
                            End If
                        Next
                    End With
                Else
                    Exit Function
                End If
                ' Passed to the row so its cells can break text on the same characters that
                ' GetMultiLinesHeight counted.
                DrawMultiLines.WordWrapChars = WordWrapChars
            End With
            CurPage.ShapeList.Add(DrawMultiLines, -1)
        End Function

        ''' <summary>
        ''' The page-break check uses the wrapped height, not a single row, so a tall multi-line row
        ''' moves to a new page as a whole.
        ''' </summary>
        Public Function AddMultiLines(ByVal oStringList As TStringList, ByVal oColumnsOrRange As Object) As Shapes.TGridRow
            Dim nHeight As Single = GetMultiLinesHeight(oStringList)
            Dim oData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oData.CurrentY, nHeight) Then
                Dim CX As Single = CurrentX
                oData.NewPage()
                CurrentX = CX
                Return AddMultiLines(oStringList, oColumnsOrRange)
            End If
            AddMultiLines = DrawMultiLines(oStringList, oColumnsOrRange)
            myMoveToNextRow(AddMultiLines.Height)
            oData.HasUserFunction = 0
        End Function

        ''' <summary>
        ''' Range variant: the cell starts at the column's StartX shifted by the left margin.
        ''' </summary>
        Friend Sub BindGridCell(ByVal oGridCell As Shapes.TGridCell, ByVal oColumn As lbcColumn)
            Dim X As Single
            If oColumn Is Nothing Then
                Exit Sub
            Else
                X = oColumn.StartX
            End If
            oGridCell.Left = ToSystemX(X)
            oGridCell.Width = oColumn.Width
            oGridCell.Indent1 = CShort(oColumn.HIndent)
            oGridCell.Indent2 = CShort(oColumn.VIndent)
            Style.Copy(oColumn.Style, oGridCell.m_Style)
        End Sub

        ''' <summary>
        ''' Column-set variant: the start X is computed from the whole column set at the column's
        ''' index, then converted with Paper.ToSysX.
        ''' </summary>
        Friend Sub BindGridCell(ByVal oGridCell As Shapes.TGridCell, ByVal oColumn As lbcColumn, ByVal oColumns As lbcColumns)
            Dim X As Single
            Dim W As Single
            If oColumn Is Nothing Then
                Exit Sub
            Else
                X = lbcColumn.GetColumnStartX(oColumns, oColumn.Index)
                W = oColumn.Width
            End If
            oGridCell.Left = Paper.ToSysX(X)
            oGridCell.Width = oColumn.Width
            oGridCell.Indent1 = CShort(oColumn.HIndent)
            oGridCell.Indent2 = CShort(oColumn.VIndent)
            Style.Copy(oColumn.Style, oGridCell.m_Style)
        End Sub

        ''' <summary>
        ''' Moves down one row without drawing. On a page break the cursor is placed explicitly just
        ''' below the header, at Header.Height, instead of keeping whatever NewPage set.
        ''' </summary>
        Public Sub NewLine()
            Dim oData As lbcReportData = _ReportManager.ReportData
            If CheckNewPage(oData.CurrentY, GetRowHeight()) Then
                Dim CX As Single = CurrentX
                oData.NewPage()
                CurrentX = CX
                oData.CurrentY = Header.Height
            Else
                oData.CurrentY += GetRowHeight()
            End If
        End Sub
#Region " CurrentLocation"
        ''' <summary>
        ''' CurrentX, CurrentY and CurrentLocation are the shared cursor stored in ReportData in
        ''' user coordinates; the Add methods read and advance it.
        ''' </summary>
        Public Property CurrentY() As Single
            Get
                Return _ReportManager.ReportData.CurrentY
            End Get
            Set(ByVal value As Single)
                _ReportManager.ReportData.CurrentY = value
            End Set
        End Property

        Public Property CurrentX() As Single
            Get
                Return _ReportManager.ReportData.CurrentX
            End Get
            Set(ByVal value As Single)
                _ReportManager.ReportData.CurrentX = value
            End Set
        End Property

        Public Property CurrentLocation() As PointF
            Get
                Return _ReportManager.ReportData.CurrentLocation
            End Get
            Set(ByVal value As PointF)
                _ReportManager.ReportData.CurrentLocation = value
            End Set
        End Property

#End Region

#Region " Columns & Parameter"
        Public ReadOnly Property Columns() As lbcColumns
            Get
                Return _ReportManager.Columns
            End Get
        End Property

        Public ReadOnly Property HeaderColumns() As lbcColumns
            Get
                Return _ReportManager.HeaderColumns
            End Get
        End Property

        Public ReadOnly Property Parameters() As lbcParameters
            Get
                Return _ReportManager.ReportData.Parameters
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Adds a bold centred title row, then a print-info row. Without a subtitle it has two
        ''' columns (print text | page text). With one it has three (print text | subtitle | page
        ''' text). Style 1 prints PrintTimeText; every other style prints today's date.
        ''' </summary>
        Public Sub AddReportTitle(ByVal sTitle As String, Optional ByVal sSubTitle As String = "", Optional ByVal nTitleStyle As Integer = 0)
            Dim oGridRow As Shapes.TGridRow = Me.AddTable(New TStringList(sTitle), "^1/1", "000000")
            oGridRow.Items(0).Style.Font.FontStyle = FontStyle.Bold
            Dim sColsFormat As String, sColsBorder As String
            Dim sTitleText As String = ""
            Dim sPrint As String = ""
            Select Case nTitleStyle
                Case 0
                    sPrint = "PRINT: " & Format(Now, "MM/dd/yyyy")
                Case 1
                    sPrint = "Printed Date/Time: " & PrintTimeText
                Case 2
                    sPrint = "PRINT: " & Format(Now, "MM/dd/yyyy")
                Case Else
                    sPrint = "PRINT: " & Format(Now, "MM/dd/yyyy")
            End Select
            sColsFormat = "<1/2|>1/2"
            sColsBorder = "000000|000000"
            If Len(sSubTitle) > 0 Then
                sColsFormat = "<1/3|^1/3|>1/3"
                sColsBorder = "000000|000000|000000"
                ' The page text embeds PageCountMark, and the cell holding it, which is the last
                ' one, is flagged with HasUserFunction.
                sTitleText = sPrint & "|" & sSubTitle & "|" & "PAGE: " & CurPageIndex & " of " & PageCountMark()
                oGridRow = Me.AddTable(New TStringList(sTitleText), sColsFormat, sColsBorder)
                oGridRow.Items(2).HasUserFunction = True
            Else
                sTitleText = sPrint & "|" & "PAGE: " & CurPageIndex & " of " & PageCountMark()
                oGridRow = Me.AddTable(New TStringList(sTitleText), sColsFormat, sColsBorder)
                oGridRow.Items(1).HasUserFunction = True
            End If
        End Sub

        Public Function CreateColumns(ByVal nColumnCount As Integer) As lbcColumns
            Return ReportManager.CreateColumns(nColumnCount)
        End Function

        Public Function CreateColumns(ByVal sColumnNameList As String, ByVal sColsFormat As String, ByVal sColsBorder As String) As lbcColumns
            Return ReportManager.CreateColumns(sColumnNameList, sColsFormat, sColsBorder)
        End Function

        Public Function CreateColumns(ByVal sColsFormat As String, ByVal sColsBorder As String) As lbcColumns
            Return ReportManager.CreateColumns(sColsFormat, sColsBorder)
        End Function

        ''' <summary>
        ''' Converts a system Y to user coordinates and truncates it to a whole number, e.g. Y 42.7
        ''' with MarginTop 10 gives 32.
        ''' </summary>
        Public Function GetRowOnCurrPage(ByVal Y As Single) As Integer
            Return CInt(Int(ToUserY(Y)))
        End Function

        ''' <summary>
        ''' Finds the column under a cell. The probe point depends on alignment: right-aligned uses
        ''' X2−1, centred or distributed uses the midpoint (X1 30 and X2 70 give 50), anything else
        ''' uses X1. The index of the first column whose [CalculatedX, CalculatedX+Width) holds the
        ''' probe is returned. Right and centred cells get a second try with X1. With no match or no
        ''' columns, oCellIndex is returned unchanged.
        ''' </summary>
        Public Function GetColOnCurrPage(ByVal oEventCell As lbcCellType, ByVal oCellIndex As Integer) As Integer
            With Columns
                If Columns.Count() > 0 Then
                    Dim X As Single
                    Dim bCheckX2 As Boolean = False

                    Select Case oEventCell.Style.Alignment.Horizontal
                        Case Alignment.HorizontalAlignment.RIGHT
                            X = oEventCell.X2 - 1
                            bCheckX2 = True
                        Case Alignment.HorizontalAlignment.CENTER, Alignment.HorizontalAlignment.DISTRIBUTED
                            X = oEventCell.X1 + (oEventCell.X2 - oEventCell.X1) / 2
                            bCheckX2 = True
                        Case Else
                            X = oEventCell.X1
                    End Select
                    X = ToUserX(X)
                    Dim CX As Single
                    For i As Integer = 0 To .Count() - 1
                        CX = .Item(i).CalculatedX
                        If X >= CX AndAlso X < CX + .Item(i).Width Then
                            Return i
                        End If
                    Next
                    If bCheckX2 Then
                        X = ToUserX(oEventCell.X1)
                        For i As Integer = 0 To .Count() - 1
                            CX = .Item(i).CalculatedX
                            If X >= CX AndAlso X < CX + .Item(i).Width Then
                                Return i
                            End If
                        Next
                    End If
                End If
            End With
            Return oCellIndex
        End Function

#Region "Named Style series"
        ''' <summary>
        ''' Each named style is read from the manager on every access, so changes made through the
        ''' manager show up here immediately.
        ''' </summary>
        Public ReadOnly Property Style() As Style
            Get
                Return _ReportManager.Style
            End Get
        End Property

        Public ReadOnly Property StyleHeader() As Style
            Get
                Return _ReportManager.StyleHeader
            End Get
        End Property

        Public ReadOnly Property StyleDetail() As Style
            Get
                Return _ReportManager.StyleDetail
            End Get
        End Property

        Public ReadOnly Property StyleFooter() As Style
            Get
                Return _ReportManager.StyleFooter
            End Get
        End Property

        Public ReadOnly Property StyleShape() As Style
            Get
                Return _ReportManager.StyleShape
            End Get
        End Property
#End Region

        ''' <summary>
        ''' The bottom and right limits come from the paper; left and top are 0 because user
        ''' coordinates start at the margins.
        ''' </summary>
        Public Function theBottomY() As Single
            Return Paper.theBottomY()
        End Function

        Public Function theRightX() As Single
            Return Paper.theRightX()
        End Function

        Public Function theLeftX() As Single
            Return 0
        End Function

        Public Function theTopY() As Single
            Return 0
        End Function

    End Class
End Namespace
