' Hosts a scrollable, zoomable report preview on a UserControl and routes printing through the
' same report manager. After SetReportManger hands it a manager, the control handles events from
' that manager's preview and print drawers. OnPaint asks the preview drawer to draw, and the
' BeginDraw callback draws every shape of the current page before re-raising BeginDraw to the
' host. Scrollbars VS and HS, the mouse wheel and the arrow keys move the drawer's origin, while
' PageUp and PageDown only raise events for the host to change pages. Print callbacks set the
' resolution and page units, then draw the current page's shapes onto the printer page, and a
' counter set by BeginUpdating and EndUpdating suppresses painting during batch changes.
Imports System.Drawing.Printing
Imports NetPreview.lbnReport.Graph


Partial Class lbDrawerCtl
    Inherits System.Windows.Forms.UserControl
    Private m_vsSize As Integer = 22
    ''' <summary>
    ''' Raised from OnDrawer_BeginDraw after the current page's shapes are drawn and before the clip
    ''' is restored, so anything the host draws here is clipped like the page shapes.
    ''' </summary>
    Public Event BeginDraw(ByVal e As DrawerArgs)
    ''' <summary>
    ''' Forwarded from the print drawer's RequestHasMorePages with the same parameter object.
    ''' </summary>
    Public Event RequestHasMorePages(ByVal e As lbnReport.lbcPrintParam)
    Public Event EndPrint()

    Public Event RowHeightChanged(ByVal oldRowHeight As Single, ByVal newRowHeight As Single)
    ''' <summary>
    ''' ToNextPage and ToPreviousPage are raised only by PageDown and PageUp in lbDrawerCtl_KeyDown;
    ''' the control itself does not switch pages.
    ''' </summary>
    Public Event ToNextPage()
    Public Event ToPreviousPage()
    Protected Enum LineDrawPosition
        Left = 0
        Top = 1
        Right = 2
        Bottom = 3
        DiagonalLeft = 4
        DiagonalRight = 5
    End Enum

    Protected m_MeasureGraphics As System.Drawing.Graphics
    Protected m_RowHeight As Single = 0.0F
    Protected m_ClipRect As RectangleF
    Private m_ReportManager As lbnReport.lbcReportManager
    ''' <summary>
    ''' DrawProgress does its work only while this is True.
    ''' </summary>
    Private m_bRedraw As Boolean = True
    ''' <summary>
    ''' Zero means normal preview mode. DrawProgress sets it to 1, and from then on the BeginDraw
    ''' page drawing, both scrollbar handlers, the Zoom setter and Refresh skip their work.
    ''' </summary>
    Private m_UserDrawOption As Byte = 0
    ''' <summary>
    ''' Set by DrawProgress and shown by OnDrawer_DrawProgress, both as a wrapped percentage and as
    ''' a raw count.
    ''' </summary>
    Private m_tmrPassedTime As Int32 = 0
    ''' <summary>
    ''' Records the mode last passed to SetControlBufferType.
    ''' </summary>
    Private m_BufferType As Int32 = 0
    Public Sub New()
        MyBase.New()

        ' Mode 1 turns on Windows Forms double buffering before the designer code builds the child
        ' controls.
        SetControlBufferType(1)
        InitializeComponent()

        m_bRedraw = True
    End Sub

    ''' <summary>
    ''' Mode 0 keeps the default styles, and mode 1 uses the framework double buffer. Mode 2 makes
    ''' the control paint itself as opaque with no background erase, so OnPaint must cover the whole
    ''' area. Any other value sets the double-buffer styles without DoubleBuffered. UpdateStyles
    ''' applies the chosen flags at once.
    ''' </summary>
    Private Sub SetControlBufferType(ByVal nBufferType As Int32)
        m_BufferType = nBufferType
        '建立自己的绘图缓冲, 但使用Control的行为.

        Select Case nBufferType
            Case 0
            Case 1
                Me.DoubleBuffered = True
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            Case 2
                Me.SetStyle(ControlStyles.UserPaint, True)
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
                Me.SetStyle(ControlStyles.Opaque, True)
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            Case Else
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Select

        Me.UpdateStyles()

    End Sub


    ''' <summary>
    ''' A negative Delta scrolls down. Each notch moves 5 units, and the upper limit is Maximum - 5.
    ''' Example: Maximum 100, Value 93 gives 98, which is clamped to 95; a Value already past 95 does
    ''' not move down. Nothing happens while VS
    ''' is hidden.
    ''' </summary>
    Private Sub lbDrawer_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim lNewValue As Integer
        If Not VS.Visible Then
            Exit Sub
        End If
        If (e.Delta < 0) Then

            lNewValue = VS.Value + 5
            If lNewValue > VS.Maximum - 5 Then
                lNewValue = Math.Max(VS.Value, VS.Maximum - 5)
            End If
            If lNewValue <> VS.Value Then
                VS.Value = lNewValue
            End If

        ElseIf e.Delta > 0 Then

            ' Upward notches subtract 5 and clamp at Minimum; for example, Minimum 0 and Value 3
            ' give -2, which becomes 0.
            lNewValue = VS.Value - 5
            If lNewValue < VS.Minimum Then
                lNewValue = VS.Minimum
            End If
            If lNewValue <> VS.Value Then
                VS.Value = lNewValue
            End If

        End If
    End Sub
    Private Sub lbDrawer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If m_ReportManager Is Nothing Then

        End If

    End Sub
    ''' <summary>
    ''' Returns Nothing until SetReportManger has run, which is why most members test IsOK or check
    ''' for Nothing before using it.
    ''' </summary>
    Public ReadOnly Property Drawer() As lbnReport.lbcDrawerPreview
        Get
            If Not m_ReportManager Is Nothing Then
                Return m_ReportManager.DrawerPreview
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' True once a report manager is set; Resize, painting, scrolling, Zoom and Refresh all use it
    ''' as their gate.
    ''' </summary>
    Friend Function IsOK() As Boolean
        Return Not (m_ReportManager Is Nothing)
    End Function
    Public ReadOnly Property ReportManager() As lbnReport.lbcReportManager
        Get
            Return m_ReportManager
        End Get
    End Property
    ''' <summary>
    ''' Before a manager is set there is nothing to lay out, so resizing is ignored.
    ''' </summary>
    Private Sub lbDrawer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Not IsOK() Then Exit Sub
        ResizeControl()

        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Assigning the drawers to WithEvents fields is what connects this control's Handles clauses
    ''' to them. A later call moves those handlers to the new manager's drawers. oReportManager must
    ''' not be Nothing, because its drawers are read at once.
    ''' </summary>
    Public Sub SetReportManger(ByVal oReportManager As lbnReport.lbcReportManager)
        m_ReportManager = oReportManager
        m_DrawerPreview = oReportManager.DrawerPreview
        m_DrawerPrint = oReportManager.DrawerPrint
        ResizeControl()
    End Sub

    ''' <summary>
    ''' The report paper's orientation is copied onto the print drawer's paper before printing
    ''' starts, and PageIndex is passed through unchanged.
    ''' </summary>
    Public Sub StartPrint(ByVal PageIndex As Integer)
        m_ReportManager.DrawerPrint.Paper.Orientation = m_ReportManager.Paper.Orientation
        m_ReportManager.DrawerPrint.StartPrint(PageIndex)
    End Sub
    ''' <summary>
    ''' Needs a report manager to be set. OnDrawer_BeforeRedraw reads it to cancel preview redraws
    ''' while a print job runs.
    ''' </summary>
    Public ReadOnly Property IsPrinting() As Boolean
        Get
            Return m_ReportManager.DrawerPrint.IsPrinting
        End Get
    End Property
    Private WithEvents m_DrawerPreview As lbnReport.lbcDrawerPreview
    Private Sub m_DrawerPreview_AfterRepaint(ByVal e As NetPreview.lbnReport.Graph.DrawerArgs) Handles m_DrawerPreview.AfterRepaint
    End Sub
    Private Sub OnDrawer_BeforeRedraw(ByRef bCancel As Boolean) Handles m_DrawerPreview.BeforeRedraw
        '不能在打印过程中直接绘图，否者返回没有任何东西
        If Me.IsPrinting Then
            ' Setting the ByRef flag tells the preview drawer to skip this redraw.
            bCancel = True
        End If
    End Sub

    ''' <summary>
    ''' Converts the clip rectangle from user to system coordinates and installs it. It then draws
    ''' each shape of the current page with screen-paper metrics and lets the host draw through
    ''' BeginDraw. Only after that does it restore the clip. In progress mode it returns before
    ''' touching the clip, so neither the page shapes nor the host event run.
    ''' </summary>
    Private Sub OnDrawer_BeginDraw(ByVal e As NetPreview.lbnReport.Graph.DrawerArgs) Handles m_DrawerPreview.BeginDraw
        If m_UserDrawOption > 0 Then Exit Sub

        Dim oBaseDrawer As lbnReport.lbcDrawerBase
        oBaseDrawer = e.DrawerBase
        Dim rectSys As RectangleF = oBaseDrawer.UserToSysRect(e.ClipRect)

        oBaseDrawer.SetClipSystemCoord(e, rectSys)
        If m_ReportManager Is Nothing Then
        Else
            ' 画背景

            Dim ePaper As New NetPreview.lbnReport.lbcScreenPaper(m_ReportManager.Paper)
            Dim DrawArgs As New ShapeDrawArgs(e, e.ClipRect, ePaper)
            Dim ReportData As lbnReport.lbcReportData = m_ReportManager.ReportData
            With ReportData.CurPage
                Dim fs As lbnReport.Shapes.TShapeList = .ShapeList

                Dim i As Integer
                ' Shapes are drawn in list order, so a later shape paints over an earlier one
                ' where they overlap.
                For i = 0 To fs.UBound
                    fs(i).Draw(DrawArgs)
                Next
                fs = Nothing
            End With
        End If
        RaiseEvent BeginDraw(e)
        Drawer.RestoreClip(e)

    End Sub

    Private WithEvents m_DrawerPrint As lbnReport.lbcDrawerPrint
    ''' <summary>
    ''' Stores the printer measurement graphics' resolution and the report's orientation on the
    ''' print drawer's paper. It also keeps that graphics as the print drawer's ControlGraphics.
    ''' </summary>
    Private Sub OnDrawerPrint_BeforePrint(ByVal MeasureGraphics As System.Drawing.Graphics) Handles m_DrawerPrint.BeforePrint
        Dim dpiX As Single = 100.0F
        Dim dpiY As Single = 100.0F

        Select Case m_ReportManager.DrawerPrint.Paper.PageUnit
            Case NetPreview.lbnReport.lbePageUnit.ByCellCount, NetPreview.lbnReport.lbePageUnit.ByLineCount
                dpiX = 100.0F
                dpiY = 100.0F
            Case NetPreview.lbnReport.lbePageUnit.Point
                dpiX = 72.0F
                dpiY = 72.0F
        End Select
        dpiX = MeasureGraphics.DpiX
        dpiY = MeasureGraphics.DpiY
        With m_ReportManager.DrawerPrint.Paper
            .DpiX = dpiX
            .DpiY = dpiY
            .Orientation = m_ReportManager.Paper.Orientation
        End With
        m_ReportManager.DrawerPrint.ControlGraphics = MeasureGraphics
    End Sub
    ''' <summary>
    ''' Runs before each printed page and maps the paper's page unit onto the GDI+ PageUnit of the
    ''' printer graphics. Cell-count and line-count layouts use Display units.
    ''' </summary>
    Private Sub OnDrawerPrint_BeforePrintPage(ByVal PageIndex As Integer, ByVal MyE As NetPreview.lbnReport.Graph.DrawerArgs, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_DrawerPrint.BeforePrintPage
        '重设坐标系
        Select Case m_ReportManager.DrawerPrint.Paper.PageUnit
            Case NetPreview.lbnReport.lbePageUnit.Inch
                e.Graphics.PageUnit = GraphicsUnit.Inch
            Case NetPreview.lbnReport.lbePageUnit.Millimeter
                e.Graphics.PageUnit = GraphicsUnit.Millimeter
            Case NetPreview.lbnReport.lbePageUnit.Point
                e.Graphics.PageUnit = GraphicsUnit.Point
            Case NetPreview.lbnReport.lbePageUnit.ByCellCount, NetPreview.lbnReport.lbePageUnit.ByLineCount
                e.Graphics.PageUnit = GraphicsUnit.Display
            Case Else
                e.Graphics.PageUnit = e.Graphics.PageUnit
        End Select

        ' For printers, the GDI+ Display unit is 1/100 inch and Point is 1/72 inch. So for these
        ' units the device DPI stored in BeforePrint is replaced with 100 or 72 to match the unit
        ' just chosen. Inch and Millimeter keep the device DPI.
        Select Case m_ReportManager.DrawerPrint.Paper.PageUnit
            Case NetPreview.lbnReport.lbePageUnit.ByCellCount, NetPreview.lbnReport.lbePageUnit.ByLineCount
                m_ReportManager.DrawerPrint.Paper.DpiX = 100.0F
                m_ReportManager.DrawerPrint.Paper.DpiY = 100.0F
            Case NetPreview.lbnReport.lbePageUnit.Point
                m_ReportManager.DrawerPrint.Paper.DpiX = 72.0F
                m_ReportManager.DrawerPrint.Paper.DpiY = 72.0F
        End Select
    End Sub

    ''' <summary>
    ''' Relays the print drawer's end of printing to the host.
    ''' </summary>
    Private Sub OnDrawerPrint_EndPrint() Handles m_DrawerPrint.EndPrint
        RaiseEvent EndPrint()
    End Sub

    ''' <summary>
    ''' Clips to the whole paper rectangle and draws every shape of ReportData.CurPage with
    ''' printer-paper metrics, then restores the clip. The shapes come from whatever page is current
    ''' when the callback runs.
    ''' </summary>
    Private Sub OnDrawerPrint_MyPrintPage(ByVal PageIndex As Integer, ByVal MyE As NetPreview.lbnReport.Graph.DrawerArgs, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_DrawerPrint.MyPrintPage

        m_ReportManager.DrawerPrint.SetClipSystemCoord(MyE, MyE.PaperRect)
        If m_ReportManager Is Nothing Then
        Else
            Dim ReportData As lbnReport.lbcReportData = m_ReportManager.ReportData
            With ReportData.CurPage
                ' 画背景

                Dim DrawArgs As New ShapeDrawArgs(MyE, MyE.ClipRect, New NetPreview.lbnReport.lbcPrinterPaper(m_ReportManager.Paper))

                Dim fs As lbnReport.Shapes.TShapeList = ReportData.CurPage.ShapeList
                Dim i As Integer
                For i = 0 To fs.UBound
                    fs(i).Draw(DrawArgs)
                Next
                fs = Nothing
            End With

        End If
        m_ReportManager.DrawerPrint.RestoreClip(MyE)
    End Sub

    Private Sub OnDrawerPrint_RequestHasMorePages(ByVal e As NetPreview.lbnReport.lbcPrintParam) Handles m_DrawerPrint.RequestHasMorePages
        RaiseEvent RequestHasMorePages(e)
    End Sub

    ''' <summary>
    ''' Paints a progress cell in the drawer's cell clip area. It draws a thin orange border around
    ''' the cell, a centred percentage, and a "PASS:" line with the raw count starting one unit
    ''' inside the left edge on the same row.
    ''' </summary>
    Private Sub OnDrawer_DrawProgress(ByVal e As NetPreview.lbnReport.Graph.DrawerArgs) Handles m_DrawerPreview.DrawProgress
        Dim sText As String = ""
        If Not IsOK() Then Exit Sub

        Dim Pen As New NetPreview.lbnReport.Border(NetPreview.lbnReport.Border.LineStyle.Continuous, Color.Orange, NetPreview.lbnReport.Border.LineWeight.Thin)
        ' The percentage wraps: a count of 250 shows "50 %".
        Dim iCalcedProg As Integer = Me.m_tmrPassedTime Mod 100
        sText = iCalcedProg & " %"
        Dim rectSize As SizeF = e.Graphics.MeasureString(sText, Me.Font)
        Dim fLeft As Single, fTop As Single
        ' Centring example: a cell at Left 10 and 200 wide, with text 40 wide, gives fLeft = 10 +
        ' (200 - 40) / 2 = 90.
        fLeft = e.CellClipRect.Left + (e.CellClipRect.Width - rectSize.Width) / 2.0F
        fTop = e.CellClipRect.Top + (e.CellClipRect.Height - rectSize.Height) / 2.0F

        '画进度条
        Dim nWidth As Integer
        nWidth = CInt(e.CellClipRect.Width * iCalcedProg / 100.0#)
        Dim rectProgressCell As RectangleF = New RectangleF(e.CellClipRect.X, e.CellClipRect.Y, nWidth, e.CellClipRect.Height)
        Dim oDrawer As lbnReport.lbcDrawerPreview = Drawer

        Dim peng As Pen = e.GdiManager.GetBorderPen(Pen)
        rectProgressCell = e.CellClipRect
        e.Graphics.DrawRectangle(peng, rectProgressCell.X, rectProgressCell.Y, rectProgressCell.Width, rectProgressCell.Height)

        '文字：
        oDrawer.DrawString(e, sText, Me.Font, Brushes.Navy, fLeft, fTop)

        'marquee
        fLeft = e.CellClipRect.Left + 1
        sText = "PASS: " & m_tmrPassedTime
        oDrawer.DrawString(e, sText, Me.Font, Brushes.Navy, fLeft, fTop)

    End Sub

    ''' <summary>
    ''' Arrow and page keys are marked SuppressKeyPress and handed to lbDrawerCtl_KeyDown. This
    ''' replaces the scrollbar's own keyboard scrolling with the control's step sizes and page
    ''' events. Other keys reach the scrollbar unchanged.
    ''' </summary>
    Private Sub VS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VS.KeyDown

        Select Case e.KeyCode
            Case Keys.Down, Keys.PageDown, Keys.Up, Keys.PageUp
                e.SuppressKeyPress = True
            Case Keys.Right, Keys.Left
                e.SuppressKeyPress = True
        End Select

        If e.SuppressKeyPress Then
            lbDrawerCtl_KeyDown(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' A scroll value of n moves the drawer origin to -n, so the content shifts up as the bar moves
    ''' down. The change is ignored in progress mode or before a manager is set.
    ''' </summary>
    Private Sub VS_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VS.ValueChanged
        If m_UserDrawOption <= 0 AndAlso IsOK() Then
        Else
            Exit Sub
        End If
        If VS.Visible Then
            Drawer.CoordY = -VS.Value
            Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Out-of-range values are dropped, not clamped: with Maximum 100 and Value 98, a request for
    ''' 101 leaves the bar at 98. Setting Value raises ValueChanged, and that handler moves the
    ''' drawer.
    ''' </summary>
    Public Sub OnVSValueChanged(ByVal newValue As Long)
        If VS.Value = newValue Then Exit Sub
        If newValue > VS.Maximum Then Exit Sub
        If newValue < VS.Minimum Then Exit Sub

        VS.Value = CInt(newValue)
    End Sub
    ''' <summary>
    ''' Horizontal counterpart of OnVSValueChanged, with the same drop-if-out-of-range rule.
    ''' </summary>
    Public Sub OnHSValueChanged(ByVal newValue As Long)
        If HS.Value = newValue Then Exit Sub
        If newValue > HS.Maximum Then Exit Sub
        If newValue < HS.Minimum Then Exit Sub

        HS.Value = CInt(newValue)
    End Sub
    Private Sub HS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HS.KeyDown

        Select Case e.KeyCode
            Case Keys.Down, Keys.PageDown, Keys.Up, Keys.PageUp
                e.SuppressKeyPress = True
            Case Keys.Right, Keys.Left
                e.SuppressKeyPress = True
        End Select

        If e.SuppressKeyPress Then
            lbDrawerCtl_KeyDown(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Horizontal counterpart of VS_ValueChanged, driving CoordX.
    ''' </summary>
    Private Sub HS_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HS.ValueChanged
        If m_UserDrawOption <= 0 AndAlso IsOK() Then
        Else
            Exit Sub
        End If
        If HS.Visible Then
            Drawer.CoordX = -HS.Value
            Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Switches the control into progress mode and stores the count before asking the preview
    ''' drawer to draw progress info on e.Graphics. The handled DrawProgress event then reads the
    ''' stored count.
    ''' </summary>
    Public Sub DrawProgress(ByVal tmrPassedTime As Int32, ByVal e As DrawerArgs)
        Dim oDrawer As lbnReport.lbcDrawerPreview = Drawer
        If m_bRedraw AndAlso Not (oDrawer Is Nothing) Then
        Else
            Exit Sub
        End If
        m_UserDrawOption = 1
        m_tmrPassedTime = tmrPassedTime
        oDrawer.DrawProgressInfo(e.Graphics)

    End Sub
    Public Sub UpdateControlStatus(ByVal bEnabled As Boolean)
        VS.Enabled = bEnabled
        HS.Enabled = bEnabled
    End Sub
    ''' <summary>
    ''' The getter reads 1.0 before a manager is set. The setter is ignored in progress mode or
    ''' without a manager, and an unchanged value skips the resize. Otherwise it changes the
    ''' drawer's zoom, runs ResizeControl and repaints.
    ''' </summary>
    Public Property Zoom() As Double
        Get
            Dim oDrawer As lbnReport.lbcDrawerPreview = Drawer
            If oDrawer Is Nothing Then
                Return 1.0#
            Else
                Return oDrawer.Zoom
            End If
        End Get
        Set(ByVal Value As Double)
            If m_UserDrawOption <= 0 AndAlso IsOK() Then
            Else
                Exit Property
            End If
            Dim oDrawer As lbnReport.lbcDrawerPreview = Drawer
            If Value = oDrawer.Zoom Then Exit Property
            oDrawer.Zoom = Value
            ResizeControl()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The base Refresh repaints straight away. The extra ResizeControl and Invalidate run only in
    ''' normal mode with a manager set, and they queue a second paint.
    ''' </summary>
    Public Overrides Sub Refresh()
        MyBase.Refresh()
        If m_UserDrawOption <= 0 AndAlso IsOK() Then
        Else
            Exit Sub
        End If

        ResizeControl()
        Invalidate()
    End Sub
    ''' <summary>
    ''' Arrow keys step by one percent of the scrollbar's Maximum, with a minimum of 1. Maximum 1000
    ''' gives steps of 10; Maximum 50 gives 0.5, which CLng rounds to 0 and the minimum raises to 1.
    ''' Steps go through OnVSValueChanged or OnHSValueChanged, so a step past either end is dropped.
    ''' </summary>
    Private Sub lbDrawerCtl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim iNewValue As Long
        Dim iStep As Long = 1

        Select Case e.KeyCode
            Case Keys.Down, Keys.Up
                iStep = CLng(VS.Maximum / 100.0#)
                If iStep < 1 Then iStep = 1
                If e.KeyCode = Keys.Up Then
                    iNewValue = VS.Value - iStep
                Else
                    iNewValue = VS.Value + iStep
                End If

                OnVSValueChanged(iNewValue)
            Case Keys.Right, Keys.Left
                iStep = CLng(HS.Maximum / 100.0#)
                If iStep < 1 Then iStep = 1

                If e.KeyCode = Keys.Left Then
                    iNewValue = HS.Value - iStep
                Else
                    iNewValue = HS.Value + iStep
                End If
                OnHSValueChanged(iNewValue)

            Case Keys.PageDown
                RaiseEvent ToNextPage()
            Case Keys.PageUp
                RaiseEvent ToPreviousPage()
        End Select
    End Sub

    ''' <summary>
    ''' Nesting depth of BeginUpdating calls; OnPaint draws nothing while it is above zero.
    ''' </summary>
    Private m_Updating As Int32
    ''' <summary>
    ''' While updating, painting is skipped and the screen keeps its old content. Without a manager
    ''' the control just clears to BackColor. Otherwise the preview drawer does all painting on the
    ''' supplied Graphics.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If m_Updating > 0 Then
            Exit Sub
        End If
        If Not IsOK() Then
            e.Graphics.Clear(Me.BackColor)
            Exit Sub
        End If

        Me.Drawer.Draw(e.Graphics)

    End Sub

    Friend Sub BeginUpdating()
        m_Updating += 1
    End Sub

    ''' <summary>
    ''' Each call should pair with a BeginUpdating call. Only the outermost call can repaint, and
    ''' only when bForceRefresh is True: after two nested BeginUpdating calls, the first EndUpdating
    ''' leaves the count at 1 and returns.
    ''' </summary>
    Friend Sub EndUpdating(Optional ByVal bForceRefresh As Boolean = False)
        m_Updating -= 1
        If m_Updating > 0 Then
            Exit Sub
        End If
        If Not bForceRefresh Then Exit Sub
        Me.Invalidate()
    End Sub
End Class
