' Draws a small tooltip box with an optional blue title row and a message in black text. The box
' fills light yellow and sizes itself to fit its text. Show loads the title and message, keeps the
' box inside the parent, and makes the control visible the first time. Repeated Show calls for the
' same row and column pair do nothing until Hide resets the pair to -1. Setting Title or Message
' first remeasures the box through SetControlSize and then asks for a repaint through RefreshMe.
' While m_redraw is above zero, both OnPaint and RefreshMe return at once, so Show can change
' several values without painting between them.
Imports lbDrawEngine.lbnUtilities

Namespace lbDrawEngine
Friend Class NetToolTip
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Suppression counter. While it is positive, painting and invalidation are skipped.
    ''' SetControlSize raises and lowers it by one, but Show sets it straight back to 0.
    ''' </summary>
    Private m_redraw As Integer
    ''' <summary>
    ''' Re-entry guard for OnPaint, so a paint that starts during another paint returns at once.
    ''' </summary>
    Private m_bDrawing As Boolean
    Private m_Title As String
    Private m_Message As String
    ''' <summary>
    ''' Pixel height of one text line. SetControlSize sets it to the measured height of "AA" plus 2,
    ''' with a floor of 5. The value 10 is used only until the first measurement.
    ''' </summary>
    Private m_RowHeight As Integer
    ''' <summary>
    ''' True between a Show that displayed the control and the next Hide. It is kept apart from
    ''' Visible.
    ''' </summary>
    Private m_Showed As Boolean
    ''' <summary>
    ''' Cell most recently shown, with -1 for none, so the first Show for any real cell always goes
    ''' ahead.
    ''' </summary>
    Private m_RowIndex As Integer
    Private m_ColumnIndex As Integer

    ''' <summary>
    ''' 创建新的实例
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
 
        m_redraw = 0
        m_bDrawing = False
        m_Title = ""
        m_Message = "Error"
        m_RowHeight = 10
        m_Showed = False
        m_RowIndex = -1
        m_ColumnIndex = -1

        ' Double-buffered painting done entirely in WM_PAINT. Together with the empty
        ' OnPaintBackground, this stops the background from being erased separately, which would
        ' flicker. UpdateStyles then applies the styles after InitializeComponent.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        UpdateStyles()
    End Sub


    ''' <summary>
    ''' 重写OnPaintBackground虚方法防止重画背景，优化性能
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
    End Sub

    ''' <summary>
    ''' 绘制提示
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        ' Skips painting during a batched update or while a paint is already running.
        If m_redraw > 0 OrElse m_bDrawing Then Return
        m_bDrawing = True

        Dim Ox As Integer = 2
        Dim rc As Rectangle

        Dim g As Graphics = e.Graphics
        Dim pen As Pen = System.Drawing.Pens.Black
        ' The rectangle shrinks by one pixel so that DrawRectangle, which draws the right and
        ' bottom edges on the last coordinate, keeps the border inside the client area.
        rc = ClientRectangle
        rc.Width -= 1
        rc.Height -= 1

        Dim b As System.Drawing.Brush = System.Drawing.Brushes.LightYellow
        Dim font As Font = Me.Font
        ' Clear paints the background here because OnPaintBackground does nothing.
        g.Clear(Color.LightYellow)

        g.DrawRectangle(pen, rc)

        Dim nowL As Integer = rc.Left
        Dim nowT As Integer = rc.Top

        ' With a title, a blue band one row tall is filled just inside the border and the title is
        ' drawn in white. The message then starts m_RowHeight + 2 pixels down. Without a title,
        ' the message starts 4 pixels down.
        If Len(m_Title) > 0 Then
            Dim fill As System.Drawing.Brush = System.Drawing.Brushes.Blue
            Dim rcfill As Rectangle = New Rectangle(rc.Left + 1, rc.Top + 1, rc.Width - 1, m_RowHeight)
            g.FillRectangle(fill, rcfill)
            b = System.Drawing.Brushes.White
            g.DrawString(m_Title, font, b, nowL + Ox, nowT + Ox)
            nowT += m_RowHeight + Ox
        Else
            nowT += Ox * 2
        End If

        If Len(m_Message) <> 0 Then
            b = System.Drawing.Brushes.Black
            ' The message is split on CRLF only, and each line is drawn one row lower than the
            ' last. Example: with a row height of 18 and a title, nowT becomes 20, so lines are
            ' drawn at y 22, 40, 58 and so on.
            Dim aryMsg() As String = Split(m_Message, vbCrLf)
            For i As Integer = 0 To aryMsg.GetUpperBound(0)
                g.DrawString(aryMsg(i), font, b, nowL + Ox, nowT + Ox)
                nowT += m_RowHeight
            Next
        End If

        m_bDrawing = False
    End Sub


    ''' <summary>
    ''' 设置提示内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Property Message() As String
        Get
            Return m_Message
        End Get
        Set(ByVal Value As String)
            ' Assigning the same text does nothing, so no remeasure or repaint happens.
            If Value <> m_Message Then
                m_Message = Value
                SetControlSize()
                RefreshMe()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 自适应窗体大小
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControlSize()
        ' 获取具体的字符
        Dim Font As Font = Me.Font
        ' The height of "AA" in the control's font is used as the line height for every row.
        Dim sizet As Size = MeasureString.GetStringSize("AA", Font)
        Dim Ox As Integer = 2
        m_RowHeight = sizet.Height + Ox
        If m_RowHeight < 5 Then m_RowHeight = 5

        '行高
        Dim aryMsg() As String = Split(m_Message, vbCrLf)
        ' Height is the row count times the row height, plus one row for a title and 8 pixels of
        ' padding. Width is the widest line or the title, plus 60, with a floor of 50. Example: 3
        ' lines, a title and row height 18 give 72 + 8 = 80 high. A widest line of 100 gives 160
        ' wide.
        Dim nHeight As Integer = m_RowHeight * (aryMsg.GetUpperBound(0) + 1)
        Dim nWidth As Integer = 0
        For i As Integer = 0 To aryMsg.GetUpperBound(0)
            sizet = MeasureString.GetStringSize(aryMsg(i), Font)
            If nWidth < sizet.Width Then nWidth = sizet.Width
        Next
        If Len(m_Title) > 0 Then
            sizet = MeasureString.GetStringSize(m_Title, Font)
            If nWidth < sizet.Width Then nWidth = sizet.Width
            nHeight += m_RowHeight
        End If

        nWidth += Ox * 30
        If nWidth < 50 Then nWidth = 50
        nHeight += Ox * 4

        ' The counter is raised around the Size assignment so that any paint or refresh caused by
        ' the resize is skipped.
        m_redraw += 1
        Me.Size = New Size(nWidth, nHeight)
        m_redraw -= 1
    End Sub

    Property Title() As String
        Get
            Return m_Title
        End Get
        Set(ByVal Value As String)
            If Value <> m_Title Then
                m_Title = Value
                SetControlSize()
                RefreshMe()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 刷新
    ''' </summary>
    ''' <remarks></remarks>
    Sub RefreshMe()
        ' Invalidates only this control, not its children. Nothing happens while hidden or while
        ' updates are suppressed.
        If m_redraw > 0 OrElse Not Visible Then Return
        Invalidate(False)
    End Sub

    ''' <summary>
    ''' 移动到该点
    ''' </summary>
    ''' <param name="newLocation"></param>
    ''' <remarks></remarks>
    Private Sub AdjustLocation(ByVal newLocation As Point)
        ' When the box would cross the parent's right or bottom edge, it moves so that its far
        ' edge sits 10 pixels inside. Left and top overflow are not adjusted. Example: parent
        ' width 300, box width 120 at X 250 gives a right edge of 370, so X becomes 300 − 120 − 10
        ' = 170.
        If Not Me.Parent Is Nothing Then
            Dim rcContainer As Rectangle = New Rectangle(0, 0, Parent.Width, Parent.Height)
            Dim rc As Rectangle = New Rectangle(newLocation.X, newLocation.Y, Width, Height)
            Dim nGap As Integer = 10
            If rc.Right > rcContainer.Right Then
                rc.X = rcContainer.Right - rc.Width - nGap
            End If
            If rc.Bottom > rcContainer.Bottom Then
                rc.Y = rcContainer.Bottom - rc.Height - nGap
            End If
            Me.Location = rc.Location
        Else
            Me.Location = newLocation
        End If
    End Sub

    ''' <summary>
    ''' 显示Message在客户区位置
    ''' </summary>
    ''' <param name="RowIndex"></param>
    ''' <param name="ColumnIndex"></param>
    ''' <param name="ShowAt"></param>
    ''' <param name="sMsg"></param>
    ''' <param name="sTitle"></param>
    ''' <remarks></remarks>
    Public Sub Show(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer, ByVal ShowAt As Point, _
         ByVal sMsg As String, Optional ByVal sTitle As String = "")

        ' A Show for the same cell returns at once, so the tooltip stays still while the pointer
        ' moves within one cell.
        If m_RowIndex = RowIndex AndAlso m_ColumnIndex = ColumnIndex Then Return

        ' Painting is suppressed while title, message and location change. The counter is then set
        ' to 0 rather than decremented.
        m_redraw += 1
        Title = sTitle
        Message = sMsg
        AdjustLocation(ShowAt)
        m_redraw = 0

        ' The base Show is called only on first display. Later calls just update the content and
        ' location.
        If Not m_Showed Then
            MyBase.Show()
            m_Showed = True
        End If

        m_RowIndex = RowIndex
        m_ColumnIndex = ColumnIndex
    End Sub

    ''' <summary>
    ''' 隐藏Tooltips
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Hide()
        ' Clearing the cell lets the next Show go ahead even for the same cell.
        If m_Showed Then
            m_Showed = False
            MyBase.Hide()
            m_RowIndex = -1
            m_ColumnIndex = -1
        End If
    End Sub

    ReadOnly Property Showed() As Boolean
        Get
            Return m_Showed
        End Get
    End Property

End Class
End Namespace
