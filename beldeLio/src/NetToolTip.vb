' Draws a tooltip-style box with a light yellow fill, a black border, an optional blue title bar
' and message lines split on vbNewLine. Setting Title or Message re-measures the text with the
' supplied MeasureText object, resizes the control to fit, then asks for a repaint. Show acts only
' when the row/column pair differs from the last one shown: it applies the title and message,
' keeps the box inside the parent and makes it visible once. Hide clears the remembered cell, so a
' later Show for the same cell takes effect again. The m_redraw counter makes OnPaint and
' RefreshMe skip work while a size change is under way.
<System.ComponentModel.ToolboxItem(False)> _
Partial Class NetToolTip
    Inherits System.Windows.Forms.UserControl

    Private m_redraw As Integer = 0
    ''' <summary>
    ''' Set while OnPaint runs, so a nested paint call does nothing.
    ''' </summary>
    Private m_bDrawing As Boolean = False
    Private m_Title As String = ""
    Private m_Message As String = "Error"
    Private m_RowHeight As Integer = 10
    Private m_Showed As Boolean = False
    Private m_RowIndex As Integer = -1
    Private m_ColumnIndex As Integer = -1
    ''' <summary>
    ''' Supplied by the caller and used for every text size measurement, so it must be set before
    ''' Title or Message change.
    ''' </summary>
    Private m_MeasureText As beldeLio.elriRel.MeasureText
    Public Sub New(ByVal oMeasureText As beldeLio.elriRel.MeasureText)
        MyBase.New()

        m_MeasureText = oMeasureText
        ' Double buffering together with the empty OnPaintBackground lets OnPaint draw the whole
        ' surface in one pass; UpdateStyles applies the styles after InitializeComponent.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        InitializeComponent()
        Me.UpdateStyles()

        ' Add any initialization after the InitializeComponent() call.
    End Sub


    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Friend ReadOnly Property MeasureText() As beldeLio.elriRel.MeasureText
        Get
            Return m_MeasureText
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        If m_redraw <= 0 AndAlso Not m_bDrawing Then
            m_bDrawing = True
            Dim Border As Integer = 2

            Dim g As Graphics = e.Graphics
            Dim p As Pen = Pens.Black
            Dim r As Rectangle = Me.ClientRectangle
            ' Shrinking by one pixel keeps the right and bottom edges of DrawRectangle inside the
            ' client area.
            r.Width = r.Width - 1
            r.Height = r.Height - 1
            Dim b As Brush = Brushes.LightYellow
            Dim BackBrush As Brush
            Dim f As Font = Me.Font
            g.Clear(Color.LightYellow)
            g.DrawRectangle(p, r)
            Dim iGridLeft As Integer = r.Left
            Dim iGridTop As Integer = r.Top

            If Len(m_Title) > 0 Then
                BackBrush = Brushes.Blue
                g.FillRectangle(BackBrush, New Rectangle(r.Left + 1, r.Top + 1, r.Width - 1, m_RowHeight))
                b = Brushes.White
                g.DrawString(m_Title, f, b, iGridLeft + Border, iGridTop + Border)
                ' Text starts one row plus the border gap below the title bar; without a title it
                ' starts 4 pixels lower.
                iGridTop = iGridTop + m_RowHeight + Border
            Else
                iGridTop = iGridTop + Border * 2
            End If

            ' A non-zero length converts to True.
            If Len(m_Message) Then
                Dim sr As Integer
                b = Brushes.Black
                Dim xx() As String = Split(m_Message, vbNewLine)
                For sr = 0 To xx.GetUpperBound(0)
                    g.DrawString(xx(sr), f, b, iGridLeft + Border, iGridTop + Border)
                    iGridTop = iGridTop + m_RowHeight
                Next sr
            End If
            m_bDrawing = False
        End If
    End Sub

    Public Property Message() As String
        Get
            Return m_Message
        End Get
        Set(ByVal Value As String)
            If (Value <> m_Message) Then
                m_Message = Value
                SetControlSize()
                RefreshMe()
            End If
        End Set
    End Property

    Private Sub SetControlSize()
        Dim ss As Size
        Dim f As Font = Me.Font

        ss = MeasureText.GetStringSize("AA", f)

        Dim Border As Integer = 2

        ' Each row is the height of "AA" plus 2 pixels, with a floor of 5. For example, a text
        ' height of 13 gives rows of 15.
        m_RowHeight = ss.Height + Border
        If m_RowHeight < 5 Then
            m_RowHeight = 5
        End If
        ' An empty message still splits into one empty line, so one row is always reserved.
        Dim xx() As String = Split(m_Message, vbNewLine)
        Dim iHeight As Integer
        Dim iWidth As Integer
        Dim sr As Integer
        iHeight = m_RowHeight * (xx.GetUpperBound(0) + 1)
        iWidth = 0
        For sr = 0 To xx.GetUpperBound(0)
            ss = MeasureText.GetStringSize(xx(sr), f)
            If iWidth < ss.Width Then
                iWidth = ss.Width
            End If
        Next sr
        If Len(m_Title) > 0 Then
            ss = MeasureText.GetStringSize(m_Title, f)
            If iWidth < ss.Width Then
                iWidth = ss.Width
            End If
            iHeight = iHeight + m_RowHeight
        End If
        ' Adds 60 pixels of padding to the widest line or title, with a floor of 50. With two
        ' lines, a title and 15-pixel rows, the height is 15*2 + 15 + 8 = 53.
        iWidth = iWidth + Border * 30
        If iWidth < 50 Then
            iWidth = 50
        End If
        iHeight = iHeight + Border * 4
        ' The counter is raised around the resize so OnPaint and RefreshMe skip work, then reset
        ' to zero.
        m_redraw = m_redraw + 1
        Me.Size = New System.Drawing.Size(iWidth, iHeight)
        m_redraw = 0
    End Sub

    Public Property Title() As String
        Get
            Return m_Title
        End Get
        Set(ByVal Value As String)
            If (Value <> m_Title) Then
                m_Title = Value
                SetControlSize()
                RefreshMe()
            End If
        End Set
    End Property
    Public Sub RefreshMe()
        If m_redraw <= 0 AndAlso Me.Visible Then
            Me.Invalidate(False)
        End If
    End Sub
    Private Sub AdjustLocation(ByVal newLocation As Point)
        ' Only overflow past the parent's right or bottom edge is corrected, leaving a 10-pixel
        ' margin. For example, a parent 400 wide, a tip 160 wide and a requested X of 300 give X =
        ' 400 - 160 - 10 = 230.
        If Not Me.Parent Is Nothing Then
            Dim oRectContainer As New Rectangle(0, 0, Me.Parent.Width, Me.Parent.Height)
            Dim oRect As New Rectangle(newLocation.X, newLocation.Y, Me.Width, Me.Height)
            Dim BorderRight As Integer = 10

            If oRect.Right > oRectContainer.Right Then
                oRect.X = oRectContainer.Right - oRect.Width - BorderRight
            End If
            If oRect.Bottom > oRectContainer.Bottom Then
                oRect.Y = oRectContainer.Bottom - oRect.Height - BorderRight
            End If
            Me.Location = oRect.Location
        Else
            Me.Location = newLocation
        End If
    End Sub
    Public Sub Show(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer, ByVal ShowAt As Point, ByVal sMsg As String, Optional ByVal sTitle As String = "")
        ' Repeated calls for the same cell are ignored, which stops mouse-move traffic from
        ' rebuilding the tip.
        If m_RowIndex <> RowIndex OrElse m_ColumnIndex <> ColumnIndex Then
            m_redraw = m_redraw + 1
            Me.Title = sTitle
            Me.Message = sMsg
            AdjustLocation(ShowAt)
            m_redraw = 0
            If Not m_Showed Then
                MyBase.Show()
                m_Showed = True
            End If
            m_RowIndex = RowIndex
            m_ColumnIndex = ColumnIndex
        End If
    End Sub
    Public Sub Hide()
        If m_Showed Then
            m_Showed = False
            MyBase.Hide()
            ' Resetting the indices to -1 lets the next Show for the same cell go through.
            m_RowIndex = -1
            m_ColumnIndex = -1
        End If
    End Sub
    Public ReadOnly Property Showed() As Boolean
        Get
            Return m_Showed
        End Get
    End Property
End Class
