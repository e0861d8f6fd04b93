' Hosts a scrollable, zoomable view of a document paper, with optional millimetre rulers along the
' top and left edges. The shared scroll state in m_ScrollBaseInfo ties the parts together. CoordPt
' is the screen pixel where the paper origin sits, and OffsetX/OffsetY are the scrolled distances
' in zoomed pixels, so every conversion, ruler and paper rectangle uses screen = CoordPt + paper ×
' Zoom − Offset. SetScrollVisible sizes the scroll bars from the paper size and zoom, and their
' ValueChanged handlers copy bar values into the offsets. BeginUpdate/EndUpdate make those
' handlers ignore changes the code makes itself. Mouse input is converted to paper coordinates and
' re-raised as the Client* events, while derived classes draw through OnPaintPaperBackgroud and
' OnPaintOnPaper.
Option Strict On

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports lbDrawEngine.elriRel

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data

Namespace lbDrawEngine
''' <summary>
''' Derived classes must implement OnPaintPaperBackgroud. They may override OnPaintOnPaper, Zoom and
''' the OnClient* mouse hooks to draw and react in paper coordinates.
''' </summary>
Public MustInherit Class NetScrollBase
    Inherits System.Windows.Forms.UserControl

    Const C_Sep As Integer = 1
    ''' <summary>
    ''' Applied as the initial width of both scroll bars when CreateHS_VS builds them.
    ''' </summary>
    Const C_H_VS_Size As Integer = 16 '滚动条缺省宽度
    ''' <summary>
    ''' Ruler thickness in pixels. It becomes the paper's screen origin offset (CoordPt) and is
    ''' subtracted from the view size when the scroll ranges are computed.
    ''' </summary>
    Const C_RulerSize As Integer = 20       '标尺宽度


    ''' <summary>
    ''' These events carry positions already converted by CvtMouseEventArgs into unzoomed,
    ''' unscrolled paper coordinates, not control pixels.
    ''' </summary>
    Public Event ClientMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event ClientMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event ClientMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event ClientMouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event ClientMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)

    ''' <summary>
    ''' Read by every coordinate conversion and ruler. Written by the scroll bar handlers,
    ''' OnMouseWheel, SetScrollVisible and UpdateScrollBaseInfo.
    ''' </summary>
    Private m_ScrollBaseInfo As dorteVel.TScrollBaseInfo  '与Scroll相关的Info，包含偏移坐标及Scroll在nems内的左上坐标

    ''' <summary>
    ''' Shared, so one manager serves every instance of every derived control unless GdiManager() is
    ''' overridden.
    ''' </summary>
    Friend Shared g_GdiManager As lbDrawEngine.elriRel.GdiManager = New lbDrawEngine.elriRel.GdiManager  '外部没有实例化的GDI管理器


    Private WithEvents m_VS As System.Windows.Forms.VScrollBar
    Private WithEvents m_HS As System.Windows.Forms.HScrollBar

    Private m_VisibleOfHRuler As Boolean      '水平标尺显示与否
    Private m_VisibleOfVRuler As Boolean      '垂直标尺显示与否

    Private m_Paper As dorteVel.Shapes.lbcDocumentPaper

    ''' <summary>
    ''' Nesting counter for BeginUpdate/EndUpdate; any value above zero makes IsUpdating true and
    ''' the scroll handlers skip their work.
    ''' </summary>
    Private m_UpdateNbr As Integer
    Private m_IsDrawing As Boolean
    Private m_DrawingRect As Rectangle   '整个绘制图的范围，等于clients的大小，不扣除滚动条宽度及分离条宽度
    Private m_MainDrawingRect As Rectangle '纸张的可视范围，与上面变量的大小关系为上面的包含下面的
    Private m_PaperBackColor As Color '背景纸张颜色
    Private m_ScreenDrawer As RptScreenDrawer   '参考：绘制比例=屏幕分辨率/打印分辨率   
    #Region "Implement PaperRect"
    ''' <summary>
    ''' The Zoom setter keeps this within 0.25 to 5.
    ''' </summary>
    Private m_Zoom As Single  '缩放比例
    #End Region

#Region "implement PaperRect"
    ''' <summary>
    ''' Stored as Single but exposed through PageRadius as a rounded Integer.
    ''' </summary>
    Protected m_PageRadius As Single

#End Region

    ''' <summary>
    ''' Paint Paper's background
    ''' </summary>
    ''' <remarks></remarks>
    Protected MustOverride Sub OnPaintPaperBackgroud(ByVal g As Graphics, ByRef oPaperRect As Rectangle)

    Public Function IsDrawing() As Boolean
        Return Me.m_IsDrawing
    End Function

    ''' <summary>
    ''' 页面倒圆角
    ''' </summary>
    ''' <value>The radius.</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property PageRadius() As Integer
        Get
            Return CInt(Me.m_PageRadius)
        End Get
        Set(ByVal Value As Integer)
            ' A negative radius is clamped to 0, and an unchanged value skips the repaint.
            If Value < 0 Then
                Value = 0
            End If
            If Value <> Me.m_PageRadius Then
                Me.m_PageRadius = Value
                Me.Invalidate()
            End If
        End Set
    End Property




    ''' <summary>
    ''' Replaces the scroll state, and optionally the paper contents, and returns the previous
    ''' scroll state so a caller can restore it with a later call. The new state is applied first,
    ''' then pushed into the bars. The visible bars' accepted values are then copied back so offsets
    ''' and bars agree. Example: a requested OffsetY of 500 against a VS.Maximum of 300 makes the
    ''' Value assignment throw, so both bars fall back to Minimum, and with VS visible OffsetY ends
    ''' as 0.
    ''' </summary>
    Friend Function UpdateScrollBaseInfo(ByVal oNewScrollBaseInfo As lbDrawEngine.dorteVel.TScrollBaseInfo, _
                              ByVal oPaper As dorteVel.Shapes.lbcDocumentPaper) As dorteVel.TScrollBaseInfo

        Me.BeginUpdate()

        Dim oOldScrollBaseInfo As New dorteVel.TScrollBaseInfo(1)
        oOldScrollBaseInfo.CopyFrom(Me.m_ScrollBaseInfo)
        ' The contents are copied into the control's own paper rather than replacing the
        ' reference, so Paper keeps returning the same object. Passing the very same instance
        ' skips the copy.
        If Not oPaper Is Nothing AndAlso (Me.m_Paper Is oPaper) = False Then
            Me.Paper.CopyFrom(oPaper)
        End If

        Me.m_ScrollBaseInfo.CopyFrom(oNewScrollBaseInfo)
        Me.EndUpdate()
        ' Refresh is overridden to only invalidate, so this queues a repaint rather than painting
        ' now.
        Me.Refresh()    '强制刷新

        ' Held in update mode so the bar ValueChanged handlers do not react to these programmatic
        ' assignments.
        Me.BeginUpdate()
        Try
            ' ScrollBar.Value throws ArgumentOutOfRangeException outside Minimum..Maximum, which
            ' the Catch turns into a reset of both bars.
            Me.HS.Value = Me.m_ScrollBaseInfo.OffsetX
            Me.VS.Value = Me.m_ScrollBaseInfo.OffsetY
        Catch ex As Exception
            Me.HS.Value = Me.HS.Minimum
            Me.VS.Value = Me.VS.Minimum
        End Try
        Me.EndUpdate()
        Me.Refresh()    '强制刷新

        ' A hidden bar cannot scroll, so its offset is forced to 0. A visible bar's accepted value
        ' overrides the requested offset.
        If Me.HS.Visible Then
            If Me.HS.Value <> Me.m_ScrollBaseInfo.OffsetX Then
                Me.m_ScrollBaseInfo.OffsetX = Me.HS.Value
            End If
        Else
            Me.m_ScrollBaseInfo.OffsetX = 0
        End If
        If Me.VS.Visible Then
            If Me.VS.Value <> Me.m_ScrollBaseInfo.OffsetY Then
                Me.m_ScrollBaseInfo.OffsetY = Me.VS.Value
            End If
        Else
            Me.m_ScrollBaseInfo.OffsetY = 0
        End If
        Return oOldScrollBaseInfo
    End Function

    ''' <summary>
    ''' Takes a snapshot of the scroll state and paper without changing anything, for a later
    ''' UpdateScrollBaseInfo to restore. ByRef lets the caller pass Nothing and receive a newly
    ''' built copy of the paper, or pass an existing paper to be overwritten.
    ''' </summary>
    Friend Function SaveScrollBaseInfo(ByRef oSavePaper As dorteVel.Shapes.lbcDocumentPaper) As dorteVel.TScrollBaseInfo
        Dim oOldScrollBaseInfo As New dorteVel.TScrollBaseInfo(1)
        oOldScrollBaseInfo.CopyFrom(Me.m_ScrollBaseInfo)

        If oSavePaper Is Nothing Then
            oSavePaper = New dorteVel.Shapes.lbcDocumentPaper(Me.Paper)
        Else
            oSavePaper.CopyFrom(Me.Paper)
        End If
        Return oOldScrollBaseInfo
    End Function


    Public ReadOnly Property ScreenDrawer() As elriRel.RptScreenDrawer
        Get
            ' Created on first use and bound to this control; later calls return the same drawer.
            If m_ScreenDrawer Is Nothing Then
                m_ScreenDrawer = New elriRel.RptScreenDrawer(Me)
            End If
            Return m_ScreenDrawer
        End Get
    End Property

    Public Overridable Function GdiManager() As elriRel.GdiManager
        Return g_GdiManager
    End Function

    Public ReadOnly Property MainDrawingRect() As Rectangle
        Get
            Return m_MainDrawingRect
        End Get
    End Property

    Public Sub BeginUpdate()
        ' Calls nest: each BeginUpdate needs a matching EndUpdate before IsUpdating turns false
        ' again.
        System.Threading.Interlocked.Increment(m_UpdateNbr)
    End Sub

    Public Function IsUpdating() As Boolean
        Return m_UpdateNbr > 0
    End Function

    Public Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False)
        System.Threading.Interlocked.Decrement(m_UpdateNbr)
        ' The optional repaint is only queued (Refresh only invalidates) after the counter is
        ' decremented.
        If bForceRefresh Then
            Me.Refresh()
        End If
    End Sub

    '不允许初始化为NULL，但可以通过赋值来设置，如Me.Paper=New lbcDocumentPaper(Me) 
    Public ReadOnly Property Paper() As dorteVel.Shapes.lbcDocumentPaper
        Get
            If m_Paper Is Nothing Then
                ' A default A4, millimetre-based paper is created on first access, so this
                ' property never returns Nothing.
                m_Paper = New dorteVel.Shapes.lbcDocumentPaper()
                Me.m_Paper.SetPaper(dorteVel.Shapes.lbePaperType.ptA4, dorteVel.Shapes.lbeScaleMode.smMM, New SizeF(300, 400), 1)
            End If
            Return m_Paper
        End Get
    End Property

    Public Property PaperBackColor() As Color
        Get
            Return Me.m_PaperBackColor
        End Get
        Set(ByVal Value As Color)
            ' Repaints only when the colour actually changes.
            If Me.m_PaperBackColor <> Value Then
                Me.m_PaperBackColor = Value
                Me.Invalidate()
            End If
        End Set
    End Property

    '水平标尺是否可见
    Public Property VisibleOfHRuler() As Boolean
        Get
            Return m_VisibleOfHRuler
        End Get
        Set(ByVal Value As Boolean)
            If m_VisibleOfHRuler <> Value Then
                m_VisibleOfHRuler = Value
                Me.Invalidate()
            End If
        End Set
    End Property

    '垂直标尺是否可见
    Public Property VisibleOfVRuler() As Boolean
        Get
            Return m_VisibleOfVRuler
        End Get
        Set(ByVal Value As Boolean)
            If m_VisibleOfVRuler <> Value Then
                m_VisibleOfVRuler = Value
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The ruler sizes feed the scroll ranges and CoordPt in SetScrollVisible and the separator
    ''' lines in the ruler drawing.
    ''' </summary>
    Private Function GetHRulerHeight() As Integer
        If m_VisibleOfHRuler Then
            Return C_RulerSize
        Else
            Return 0
        End If
    End Function

    Private Function GetVRulerWidth() As Integer
        If m_VisibleOfVRuler Then
            Return C_RulerSize
        Else
            Return 0
        End If
    End Function

    Private Function GetVSWidth() As Integer
        Return CInt(IIf(m_VS.Visible, m_VS.Width, 0))
    End Function

    Private Function GetHSHeight() As Integer
        Return CInt(IIf(m_HS.Visible, m_HS.Height, 0))
    End Function

    Private Sub OnVS_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
    End Sub

    Private Sub OnVS_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Ignores value changes made while updating or while the bar is hidden. Code that sets the
        ' bar and the offset itself (OnMouseWheel, UpdateScrollBaseInfo) relies on this.
        If Me.IsUpdating() OrElse Not Me.VS.Visible Then Exit Sub
        If Me.m_ScrollBaseInfo.OffsetY <> Me.VS.Value Then
            Me.m_ScrollBaseInfo.OffsetY = Me.VS.Value
            Me.Invalidate()
        End If
    End Sub

    Private Sub OnHS_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
    End Sub

    Private Sub OnHS_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.IsUpdating() OrElse Not Me.HS.Visible Then Exit Sub
        If Me.m_ScrollBaseInfo.OffsetX <> Me.HS.Value Then
            Me.m_ScrollBaseInfo.OffsetX = Me.HS.Value
            Me.Invalidate()
        End If
    End Sub

    Private Sub OnHS_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        ' Sends focus back to the control so the bars never keep it and wheel and keyboard input
        ' stay here.
        Me.Select()
    End Sub

    Private Sub OnVS_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Me.Select()
    End Sub

    Public ReadOnly Property VS() As System.Windows.Forms.VScrollBar
        Get
            Return Me.m_VS
        End Get
    End Property

    Public ReadOnly Property HS() As System.Windows.Forms.HScrollBar
        Get
            Return Me.m_HS
        End Get
    End Property

    ''' <summary>
    ''' Each bar is created only once, hidden, with a range starting at 0 and unit steps.
    ''' SetScrollVisible later sets the real Maximum, SmallChange and LargeChange.
    ''' </summary>
    Private Sub CreateHS_VS()
        If m_VS Is Nothing Then
            m_VS = New System.Windows.Forms.VScrollBar
            With m_VS
                .Width = C_H_VS_Size
                .Minimum = 0
                .SmallChange = 1
                .LargeChange = 1
                .Visible = False
            End With
            Me.Controls.Add(m_VS)
            AddHandler m_VS.ValueChanged, AddressOf OnVS_ValueChanged
            AddHandler m_VS.Scroll, AddressOf OnVS_Scroll
            AddHandler m_VS.GotFocus, AddressOf OnVS_GotFocus
        End If
        If m_HS Is Nothing Then
            m_HS = New System.Windows.Forms.HScrollBar
            With m_HS
                .Width = C_H_VS_Size
                .Minimum = 0
                .SmallChange = 1
                .LargeChange = 1
                .Visible = False
            End With
            Me.Controls.Add(m_HS)
            AddHandler m_HS.ValueChanged, AddressOf OnHS_ValueChanged
            AddHandler m_HS.Scroll, AddressOf OnHS_Scroll
            AddHandler m_HS.GotFocus, AddressOf OnHS_GotFocus
        End If

    End Sub

    ''' <summary>
    ''' Detaches the handlers and drops both bars, after which OnCanPaint returns False.
    ''' </summary>
    Private Sub RemoveHS_VSHandlers()
        If Not m_VS Is Nothing Then
            RemoveHandler m_VS.ValueChanged, AddressOf OnVS_ValueChanged
            RemoveHandler m_VS.Scroll, AddressOf OnVS_Scroll
            RemoveHandler m_VS.GotFocus, AddressOf OnVS_GotFocus
        End If
        If Not m_HS Is Nothing Then
            RemoveHandler m_HS.ValueChanged, AddressOf OnHS_ValueChanged
            RemoveHandler m_HS.Scroll, AddressOf OnHS_Scroll
            RemoveHandler m_HS.GotFocus, AddressOf OnHS_GotFocus
        End If
        m_VS = Nothing
        m_HS = Nothing
    End Sub

    ''' <summary>
    ''' Mode 0 leaves the styles as they are, 1 turns on optimized double buffering, and 2 makes the
    ''' control opaque and user-painted. Any other value gets the double-buffer styles without
    ''' setting DoubleBuffered.
    ''' </summary>
    Private Sub SetControlBufferType(ByVal nBufferType As Integer)
        ' 0-Paint　Twice　,  1-Double Buffering, 2-OnPaint One time Paint, 3-Paint　Normal
        Select Case nBufferType
            Case 0  'No level change,0
            Case 1
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
                '<suspend> The API user code should invoke the OnPaint() who overrides OnPaint event
                'Set All operation use an background bitmap to draw, then copy it to the backmost bitmap--nBuffer at the OnPaint event stage.
                Me.DoubleBuffered = True
            Case 2
                Me.SetStyle(ControlStyles.UserPaint, True)
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
                '<suspend> The API user code should invoke the OnPaint() who overrides OnPaint event
                Me.SetStyle(ControlStyles.Opaque, True)
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            Case Else
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
                '<suspend> The API user code should invoke the OnPaint() who overrides OnPaint event
        End Select
        ' UpdateStyles applies the new style bits to the existing window.
        Me.UpdateStyles()
    End Sub

    Protected Function GetTextHeight(ByVal g As Graphics) As Object
        ' Returns the Single height of a sample string measured in the control font, boxed as
        ' Object.
        Return g.MeasureString("FADFSAF", Me.Font).Height
    End Function

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' Invalidates because the visible paper area and rulers depend on the client size.
        Me.Invalidate()
    End Sub


    Protected Function OnCanPaint() As Boolean
        ' Painting is only possible once both scroll bars exist.
        If Not Me.m_HS Is Nothing AndAlso Not Me.m_VS Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Computes the on-screen paper area and lets the derived class paint it. The rectangle starts
    ''' at CoordPt and its size is the zoomed paper minus the scrolled-off part. Example: CoordPt.X
    ''' 20, paper width 800, Zoom 0.5 and OffsetX 100 give X 20 and width 300, which is then clipped
    ''' to m_DrawingRect.
    ''' </summary>
    Private Function PaintPaperBackgroud(ByVal g As Graphics) As Rectangle
        Dim oSldBr As New SolidBrush(Me.PaperBackColor)
        Dim oPaper As dorteVel.Shapes.lbcDocumentPaper = Me.Paper
        Dim fZoom As Single = Me.Zoom

        Dim rectPaper As New Rectangle(m_ScrollBaseInfo.CoordPt.X, _
                                       m_ScrollBaseInfo.CoordPt.Y, _
                                       CInt(oPaper.Width * fZoom - m_ScrollBaseInfo.OffsetX), _
                                       CInt(oPaper.Height * fZoom - m_ScrollBaseInfo.OffsetY))

        Me.m_MainDrawingRect = Rectangle.Intersect(rectPaper, m_DrawingRect)
        ' m_MainDrawingRect is a field passed ByRef, so any change the override makes to the
        ' rectangle is stored in the field and returned.
        OnPaintPaperBackgroud(g, m_MainDrawingRect)
        oSldBr.Dispose()

        Return Me.m_MainDrawingRect
    End Function

    ''' <summary>
    ''' Limits drawing to the invalidated area while the override runs. Whatever the override does,
    ''' including throwing, the previous clip is restored and no exception leaves the paint.
    ''' </summary>
    Protected Sub PaintOnPaper(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim rgnOld As System.Drawing.Region = e.Graphics.Clip
        Try
            e.Graphics.SetClip(e.ClipRectangle, CombineMode.Replace)
            OnPaintOnPaper(e)
        Catch ex As Exception
        Finally
            e.Graphics.SetClip(rgnOld, CombineMode.Replace)
        End Try
    End Sub

    Protected Overridable Sub OnPaintOnPaper(ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Millimetres per tick, chosen so ticks do not crowd when zoomed out: Zoom ≥ 1 gives 1, 0.5 up
    ''' to 1 gives 5, and below 0.5 gives 10.
    ''' </summary>
    Private Function GetRulerMMStep() As Integer
        If Me.Zoom >= 1 Then
            Return 1
        Else
            If Zoom >= 0.5 Then
                Return 5
            Else
                Return 10
            End If
        End If
    End Function

    ''' <summary>
    ''' Scales the label font with zoom but never below 6 points. Example: Zoom 0.9 gives CInt(7.2)
    ''' = 7, and Zoom 0.5 gives 4, which is raised to 6.
    ''' </summary>
    Private Function GetRulerFontSize(ByVal fZoom As Single) As Integer
        If fZoom >= 1 Then
            Return 8
        Else
            Dim nSize As Integer = CInt(fZoom * 8)
            If nSize < 6 Then nSize = 6
            Return nSize
        End If
    End Function

    '绘制水平标尺
    Private Sub DrawHRuler(ByVal g As Graphics, _
                           ByVal InterRC As Rectangle)
        If Not Me.VisibleOfHRuler Then Exit Sub
        Dim nStep As Integer = GetRulerMMStep()
        Dim oPaper As dorteVel.Shapes.lbcDocumentPaper = Me.Paper
        Dim fZoom As Single = Me.Zoom

        ' One millimetre in paper units. Unzoomed, it sets the tick lengths; multiplied by Zoom,
        ' it sets the tick spacing on screen.
        Dim nMMWidth As Integer = CInt(oPaper.GetXFrom(1, dorteVel.Shapes.lbeScaleMode.smMM))
        Dim nMMWidth2 As Integer = CInt(nMMWidth * fZoom)
        ' Ticks start at the paper's left edge on screen, which lies left of the ruler once
        ' scrolled. Those ticks are walked but not drawn.
        Dim nXBeg As Single = m_ScrollBaseInfo.CoordPt.X - m_ScrollBaseInfo.OffsetX
        Dim oPen As Pen = Pens.Black
        Dim nYEnd As Single = InterRC.Top
        Dim nYBeg As Single = nYEnd
        ' nCount is the millimetre position of the current tick, advanced by nStep. With nStep 10
        ' every tick is a labelled long tick, and with nStep 5 long and medium ticks alternate.
        Dim nCount As Integer = 0
        Dim nRulerHeight As Single = GetHRulerHeight()
        ' The ruler band lies directly above InterRC, across its full width and GetHRulerHeight
        ' pixels tall.
        Dim oRulerRect As New Rectangle(InterRC.X, CInt(InterRC.Top - nRulerHeight), InterRC.Width, CInt(nRulerHeight))


        Dim nValue As Integer = 0

        Dim oFont As New Font(Me.Font.Name, GetRulerFontSize(fZoom), FontStyle.Regular)

        Dim oSaveClip As Region = g.Clip
        Try
            ' The separator is extended left by the vertical ruler width so it also spans the
            ' corner square.
            g.DrawLine(oPen, oRulerRect.X - GetVRulerWidth(), oRulerRect.Bottom, oRulerRect.Right, oRulerRect.Bottom)      '绘制标尺分隔线    
            g.SetClip(oRulerRect, CombineMode.Replace)  '建立裁剪区域为标尺区域
            Dim oBrush As System.Drawing.Brush = Brushes.Black
            ' The walk stops at the paper's right edge on screen, or earlier when it passes the
            ' ruler's right edge.
            Dim nRightLimit As Integer = CInt(m_ScrollBaseInfo.CoordPt.X + oPaper.Width * fZoom - m_ScrollBaseInfo.OffsetX)
            While nXBeg < nRightLimit
                If nCount Mod 10 = 0 Then
                    '每十个画一个长刻读
                    nYBeg = InterRC.Top - nRulerHeight
                    ' nCount is a multiple of 10 here, so the label is the whole number of
                    ' centimetres from the paper edge.
                    nValue = CInt(nCount / 10)
                    g.DrawString(CStr(nValue), oFont, oBrush, nXBeg + 1, nYBeg)
                Else
                    If nCount Mod 5 = 0 Then
                        '每五个画一个中刻度
                        nYBeg = nYEnd - nMMWidth * 2
                    Else
                        nYBeg = nYEnd - nMMWidth
                    End If
                End If

                ' Only ticks inside the ruler band are drawn. Labels rely on the clip set above.
                If nXBeg >= oRulerRect.Left AndAlso nXBeg <= oRulerRect.Right Then
                    g.DrawLine(oPen, nXBeg, nYBeg, nXBeg, nYEnd)  '只输出需要显示的部分
                End If

                nXBeg += nMMWidth2 * nStep
                ' The exit check comes before nCount is advanced, so nCount always matches the
                ' last tick handled.
                If nXBeg > oRulerRect.Right Then Exit While
                nCount += nStep
            End While
        Catch ex As Exception
        Finally
            oFont.Dispose()
            oFont = Nothing
            ' Restores the caller's clip even if drawing fails.
            g.SetClip(oSaveClip, CombineMode.Replace)  '释放裁剪区域
        End Try

    End Sub

    '绘制垂直标尺
    Private Sub DrawVRuler(ByVal g As Graphics, _
                             ByVal InterRC As Rectangle)
        If Not Me.VisibleOfVRuler Then Exit Sub
        ' Mirrors DrawHRuler along the Y axis: the ruler band is left of InterRC and the ticks
        ' grow leftward from its left edge.
        Dim nStep As Integer = GetRulerMMStep()
        Dim oPaper As dorteVel.Shapes.lbcDocumentPaper = Me.Paper
        Dim fZoom As Single = Me.Zoom

        Dim nMMHeight As Integer = CInt(oPaper.GetXFrom(1, dorteVel.Shapes.lbeScaleMode.smMM))
        Dim nMMHeight2 As Integer = CInt(nMMHeight * fZoom)

        Dim nYBeg As Single = m_ScrollBaseInfo.CoordPt.Y - m_ScrollBaseInfo.OffsetY
        Dim oPen As Pen = Pens.Black
        Dim nXEnd As Single = InterRC.Left
        Dim nXBeg As Single = nXEnd
        Dim nCount As Integer = 0
        Dim nRulerWidth As Single = GetVRulerWidth()
        Dim oRulerRect As New Rectangle(CInt(InterRC.Left - nRulerWidth), InterRC.Y, CInt(nRulerWidth), InterRC.Height)


        Dim nValue As Integer = 0

        Dim oFont As New Font(Me.Font.Name, GetRulerFontSize(fZoom), FontStyle.Regular)

        Dim oSaveClip As Region = g.Clip
        Try
            ' The separator is extended upward by the horizontal ruler height to cover the corner
            ' square.
            g.DrawLine(oPen, oRulerRect.Right, oRulerRect.Y - GetHRulerHeight, oRulerRect.Right, oRulerRect.Bottom)      '绘制标尺分隔线    
            g.SetClip(oRulerRect, CombineMode.Replace)  '建立裁剪区域为标尺区域
            Dim oBrush As System.Drawing.Brush = Brushes.Black
            Dim nLimit As Integer = CInt(m_ScrollBaseInfo.CoordPt.Y + oPaper.Height * fZoom - m_ScrollBaseInfo.OffsetY)
            While nYBeg < nLimit
                If nCount Mod 10 = 0 Then
                    '每十个画一个长刻读
                    nXBeg = InterRC.Left - nRulerWidth
                    nValue = CInt(nCount / 10)
                    g.DrawString(CStr(nValue), oFont, oBrush, nXBeg, nYBeg + 1)
                Else
                    If nCount Mod 5 = 0 Then
                        '每五个画一个中刻度
                        nXBeg = nXEnd - nMMHeight * 2
                    Else
                        nXBeg = nXEnd - nMMHeight
                    End If
                End If

                If nYBeg >= oRulerRect.Top AndAlso nYBeg <= oRulerRect.Bottom Then
                    g.DrawLine(oPen, nXBeg, nYBeg, nXEnd, nYBeg)  '只输出需要显示的部分
                End If

                nYBeg += nMMHeight2 * nStep
                If nYBeg > oRulerRect.Bottom Then Exit While
                nCount += nStep
            End While
        Catch ex As Exception
        Finally
            oFont.Dispose()
            oFont = Nothing
            g.SetClip(oSaveClip, CombineMode.Replace)  '释放裁剪区域
        End Try
    End Sub

    ''' <summary>
    '''  获得缩放比例:实际尺寸698mm,绘制后，如果设置了缩放的比例，则绘制的尺寸等于698*Zoom
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property Zoom() As Single
        Get
            Return m_Zoom
        End Get
        Set(ByVal Value As Single)
            ' Out-of-range values are clamped rather than rejected: 10 becomes 5 and 0.1 becomes
            ' 0.25. An unchanged value does not repaint.
            If Value < 0.25 Then Value = 0.25F
            If Value > 5 Then Value = 5
            If m_Zoom <> Value Then
                m_Zoom = Value
                Me.Refresh() '强制刷新
            End If
        End Set
    End Property

    ''' <summary>
    ''' Replaces the base Refresh, which also forces a synchronous Update, so every Refresh call in
    ''' this class only queues a repaint.
    ''' </summary>
    Public Overrides Sub Refresh()
        Me.Invalidate()
    End Sub

    Public Overridable Sub RefreshMe()
        Me.Invalidate()
    End Sub


    Private Function XToClient(ByVal screenX As Single) As Integer
        Dim fZoom As Single = Me.Zoom
        ' Inverse of XToScreen. Example: CoordPt.X 20, OffsetX 100, Zoom 2 and screen X 60 give
        ' (60 − 20 + 100) / 2 = 70, and XToScreen(70) = 20 + 140 − 100 = 60.
        Return CInt((screenX - m_ScrollBaseInfo.CoordPt.X + m_ScrollBaseInfo.OffsetX) / fZoom)        'Math.Round 是为了缩小象素范围
    End Function

    Public Function XToScreen(ByVal clientX As Single) As Integer
        Dim fZoom As Single = Me.Zoom
        Return CInt(m_ScrollBaseInfo.CoordPt.X + clientX * fZoom - m_ScrollBaseInfo.OffsetX)
    End Function

    Private Function YToClient(ByVal screenY As Single) As Integer
        Dim fZoom As Single = Me.Zoom
        Return CInt((screenY - m_ScrollBaseInfo.CoordPt.Y + m_ScrollBaseInfo.OffsetY) / fZoom)
    End Function

    Public Function YToScreen(ByVal clientY As Single) As Integer
        Dim fZoom As Single = Me.Zoom
        Return CInt(m_ScrollBaseInfo.CoordPt.Y + clientY * fZoom - m_ScrollBaseInfo.OffsetY)
    End Function

    '将屏幕坐标转为图形坐标
    Private Function PtToClient(ByVal screenPt As Point) As Point
        Dim newPt As New Point(XToClient(screenPt.X), YToClient(screenPt.Y))
        Return newPt
    End Function

    Protected Function PtToScreen(ByVal clientPt As Point) As Point
        Dim newPt As New Point(XToScreen(clientPt.X), YToScreen(clientPt.Y))
        Return newPt
    End Function

    Private Function SizeToClient(ByVal screenSz As Size) As Size
        ' Sizes are only scaled by zoom; CoordPt and the scroll offset apply to positions, not
        ' extents.
        Dim newSz As New Size(CInt(screenSz.Width / Zoom), CInt(screenSz.Height / Zoom))
        Return newSz
    End Function

    Public Function SizeToScreen(ByVal clientSz As Size) As Size
        Dim newSz As New Size(CInt(clientSz.Width * Zoom), CInt(clientSz.Height * Zoom))
        Return newSz
    End Function

    Private Function RectToClient(ByVal screenRC As Rectangle) As Rectangle
        ' The corner goes through the full position conversion, while width and height are only
        ' scaled.
        Dim newRC As New Rectangle(XToClient(screenRC.X), YToClient(screenRC.Y), _
                                      CInt(screenRC.Width / Zoom), CInt(screenRC.Height / Zoom))
        Return newRC
    End Function

    Public Function RectToScreen(ByVal clientRC As Rectangle) As Rectangle
        Dim newRC As New Rectangle(XToScreen(clientRC.X), YToScreen(clientRC.Y), _
                                      CInt(clientRC.Width * Zoom), CInt(clientRC.Height * Zoom))
        Return newRC
    End Function

    ''' <summary>
    ''' Builds new arguments with the converted position and keeps the button, click count and wheel
    ''' delta unchanged.
    ''' </summary>
    Private Function CvtMouseEventArgs(ByVal e As MouseEventArgs) As MouseEventArgs
        Dim Clientx As Integer = Me.XToClient(e.X)
        Dim Clienty As Integer = Me.YToClient(e.Y)
        Return New MouseEventArgs(e.Button, e.Clicks, Clientx, Clienty, e.Delta)
    End Function

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        ' The base handler is not called, so the standard MouseMove event is not raised; only
        ' ClientMouseMove is. The same holds for the other mouse overrides below.
        Me.OnClientMouseMove(Me.CvtMouseEventArgs(e))
    End Sub

    Protected Overridable Sub OnClientMouseMove(ByVal e As MouseEventArgs)
        RaiseEvent ClientMouseMove(Me, e)
    End Sub


    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' The client event is raised before the control takes focus.
        Me.OnClientMouseDown(Me.CvtMouseEventArgs(e))
        On Error Resume Next    '避免设置的时候调用Find的Form没有初始化
        Me.Select()
    End Sub


    Protected Overridable Sub OnClientMouseDown(ByVal e As MouseEventArgs)
        RaiseEvent ClientMouseDown(Me, e)
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        Me.OnClientMouseClick(Me.CvtMouseEventArgs(e))
    End Sub

    Protected Overridable Sub OnClientMouseClick(ByVal e As MouseEventArgs)
        RaiseEvent ClientMouseClick(Me, e)
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        Me.OnClientMouseDoubleClick(Me.CvtMouseEventArgs(e))
    End Sub

    Protected Overridable Sub OnClientMouseDoubleClick(ByVal e As MouseEventArgs)
        RaiseEvent ClientMouseDoubleClick(Me, e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        Me.OnClientMouseUp(Me.CvtMouseEventArgs(e))
    End Sub

    Protected Overridable Sub OnClientMouseUp(ByVal e As MouseEventArgs)
        RaiseEvent ClientMouseUp(Me, e)
    End Sub

    ''' <summary>
    ''' Each wheel notch direction moves the vertical bar by one SmallChange, whatever the delta's
    ''' size. Downward movement is capped at Maximum − LargeChange, the highest value the bar's own
    ''' UI reaches. Example: Value 290, SmallChange 20, Maximum 400 and LargeChange 100 give 310,
    ''' which is capped at 300. The wheel does nothing while the bar is hidden.
    ''' </summary>
    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        Dim nDelta As Integer = e.Delta
        If Me.VS.Visible Then
            Dim nNewV As Integer = 0
            Dim nSmallChange As Integer = VS.SmallChange
            Dim bChanged As Boolean = False
            Dim nMaxValue As Integer
            If nDelta < 0 Then
                nNewV = VS.Value + nSmallChange
                nMaxValue = VS.Maximum - VS.LargeChange
                If nNewV > nMaxValue Then nNewV = nMaxValue
                If nNewV <> VS.Value Then bChanged = True
            ElseIf nDelta > 0 Then
                nNewV = VS.Value - nSmallChange
                If nNewV < VS.Minimum Then nNewV = VS.Minimum
                If nNewV <> VS.Value Then bChanged = True
            End If
            If bChanged Then
                ' The offset is set directly inside an update block so the ValueChanged handler
                ' stays silent, and EndUpdate(True) queues the repaint.
                Me.BeginUpdate()
                Me.VS.Value = nNewV
                Me.m_ScrollBaseInfo.OffsetY = nNewV
                EndUpdate(True)
            End If
        End If
    End Sub

    Delegate Sub SetScrollValuesCallback(ByVal vsValue As Integer, ByVal hsValue As Integer)
    ''' <summary>
    ''' Marshals to the UI thread when called from another thread. Only one bar changes per call: a
    ''' vsValue of 0 or more sets VS and hsValue is not examined, and HS is set only when vsValue is
    ''' −1 or less. The assignment raises ValueChanged, which moves the offset unless an update is
    ''' in progress.
    ''' </summary>
    Public Sub SetScrollValues(ByVal vsValue As Integer, ByVal hsValue As Integer)

        If vsValue > -1 Then
            If Me.VS.InvokeRequired Then
                Dim d As New SetScrollValuesCallback(AddressOf SetScrollValues)
                Me.Invoke(d, New Object() {vsValue, hsValue})
            Else
                If Me.VS.Value <> vsValue Then
                    Me.VS.Value = vsValue
                End If
            End If
        ElseIf hsValue > -1 Then
            If HS.InvokeRequired Then
                Dim d As New SetScrollValuesCallback(AddressOf SetScrollValues)
                Me.Invoke(d, New Object() {vsValue, hsValue})
            Else
                If Me.HS.Value <> hsValue Then
                    Me.HS.Value = hsValue
                End If
            End If
        End If
    End Sub

    Delegate Sub SetScrollVisiblesCallback(ByVal VsOrHs As Boolean, ByVal bVisible As Boolean)
    ''' <summary>
    ''' Shows or hides one bar (True means vertical). When showing, it recomputes the range: Maximum
    ''' is the zoomed paper length and SmallChange one zoomed millimetre unit. LargeChange is the
    ''' view length minus the ruler and two millimetre units, but at least SmallChange. The offset
    ''' is clamped into 0..Maximum − LargeChange, and CoordPt is moved past the ruler. Hiding
    ''' changes only visibility.
    ''' </summary>
    Public Sub SetScrollVisible(ByVal VsOrHs As Boolean, ByVal bVisible As Boolean)
        '=============Calc HS/VS's max vsl
        Dim oPaper As dorteVel.Shapes.lbcDocumentPaper = Me.Paper
        Dim dX As Integer = CInt(oPaper.GetXFrom(1, dorteVel.Shapes.lbeScaleMode.smMM))
        Dim fZoom As Single = Me.Zoom

        If VsOrHs Then
            If VS.InvokeRequired Then
                Dim d As New SetScrollVisiblesCallback(AddressOf SetScrollVisible)
                Me.Invoke(d, New Object() {VsOrHs, bVisible})
            Else
                If VS.Visible <> bVisible Then
                    VS.Visible = bVisible
                End If

                If bVisible Then
                    With VS
                        Dim nHTop As Integer = GetHRulerHeight()
                        Dim nDeltaH As Integer
                        ' Example: paper height 1000, Zoom 1, drawing height 400, ruler 20 and dX
                        ' 4 give Maximum 1000 and LargeChange 400 − 20 − 8 = 372, so OffsetY is
                        ' capped at 628.
                        .Maximum = CInt(oPaper.Height * fZoom)
                        nDeltaH = m_DrawingRect.Height - nHTop - dX * 2
                        .SmallChange = CInt(dX * fZoom)
                        If nDeltaH < .SmallChange Then nDeltaH = .SmallChange
                        .LargeChange = nDeltaH
                        If m_ScrollBaseInfo.OffsetY > .Maximum - .LargeChange Then
                            m_ScrollBaseInfo.OffsetY = .Maximum - .LargeChange
                        ElseIf m_ScrollBaseInfo.OffsetY < 0 Then
                            m_ScrollBaseInfo.OffsetY = 0
                        End If

                        ' The paper's top edge on screen starts just below the horizontal ruler,
                        ' or at 0 when that ruler is hidden.
                        m_ScrollBaseInfo.CoordPt.Y = nHTop
                    End With
                End If
            End If
        Else
            If HS.InvokeRequired Then
                Dim d As New SetScrollVisiblesCallback(AddressOf SetScrollVisible)
                Me.Invoke(d, New Object() {VsOrHs, bVisible})
            Else
                If HS.Visible <> bVisible Then
                    HS.Visible = bVisible
                End If

                If bVisible Then
                    With HS
                        Dim nVLeft As Integer = GetVRulerWidth()
                        Dim nDeltaW As Integer
                        .Maximum = CInt(oPaper.Width * fZoom)
                        nDeltaW = m_DrawingRect.Width - nVLeft - dX * 2
                        .SmallChange = CInt(dX * fZoom)
                        If nDeltaW < .SmallChange Then nDeltaW = .SmallChange
                        .LargeChange = nDeltaW
                        If m_ScrollBaseInfo.OffsetX > .Maximum - .LargeChange Then
                            m_ScrollBaseInfo.OffsetX = .Maximum - .LargeChange
                        ElseIf m_ScrollBaseInfo.OffsetX < 0 Then
                            m_ScrollBaseInfo.OffsetX = 0
                        End If

                        ' The paper's left edge on screen starts just right of the vertical ruler,
                        ' or at 0 when that ruler is hidden.
                        m_ScrollBaseInfo.CoordPt.X = nVLeft
                    End With
                End If
            End If
        End If
    End Sub

    Delegate Sub SetScrollBoundsCallback(ByVal VsOrHs As Boolean, ByVal rect As Rectangle)

    ''' <summary>
    ''' Places one bar (True means vertical) at the given client rectangle, marshalled to the UI
    ''' thread when needed. The scroll range is left unchanged.
    ''' </summary>
    Public Sub SetScrollBarBounds(ByVal VsOrHs As Boolean, ByVal rect As Rectangle)
        If VsOrHs Then
            If VS.InvokeRequired Then
                Dim d As New SetScrollBoundsCallback(AddressOf SetScrollBarBounds)
                Me.Invoke(d, New Object() {VsOrHs, rect})
            Else
                VS.Location = rect.Location
                VS.Size = rect.Size
            End If
        Else
            If HS.InvokeRequired Then
                Dim d As New SetScrollBoundsCallback(AddressOf SetScrollBarBounds)
                Me.Invoke(d, New Object() {VsOrHs, rect})
            Else
                HS.Location = rect.Location
                HS.Size = rect.Size
            End If
        End If
    End Sub

End Class
End Namespace
