' Draws an intraday chart as a grid with time labels along the top and bottom edges and levels
' from +MaxUpLtd to -MaxUpLtd down both sides, plus one candlestick summarising the container's
' line shapes. Each background paint first sizes the margins from the font and draws the grid,
' which also sets the unit row height. GenDayData then orders the RptLine children by horizontal
' position, recolours each line by direction and collects open, high, low and close. These start
' as Y positions and are converted to levels using that row height. OnPaintKNode finally draws the
' candle in the left margin. Besides the base container data, only MaxUpLtd is persisted, and
' setting or reading it rebuilds the axis lists.
Imports System.IO
Imports System.Runtime.InteropServices
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.lbnUtilities

Namespace lbDrawEngine.dorteVel.Shapes
''' <summary>
''' Filled by GenDayData, first with Y coordinates and then with axis levels.
''' </summary>
Public Class TDayData
    Public DOpen As Single
    Public DHigh As Single = 0
    Public DLow As Single = 0
    Public DClose As Single = 0
    Public DVol As Single = 0
    Public DAmount As Single = 0
End Class

End Namespace

Namespace lbDrawEngine.dorteVel.Shapes.FormControls
Public Class RptStockMinuteChart
    Inherits RptContainer
    Private m_XList As New List(Of XNode)
    Private m_YList As New List(Of YNode)

    ''' <summary>
    ''' Number of levels on each side of zero; the property clamps it to 1..20.
    ''' </summary>
    Protected m_MaxUpLtd As Integer = 5
    Protected m_UpColor As Color = color.Red
    Protected m_DownColor As Color = Color.Blue
    ''' <summary>
    ''' Both are recomputed on every background paint. YToPercent reads m_UnitHeight, so GenDayData
    ''' is only called after it is set.
    ''' </summary>
    Private m_UnitWidth As Integer = 0
    Private m_UnitHeight As Integer = 0

    ''' <summary>
    ''' Assigns the field, not the property: no clamping and no change event, but the axis rows are
    ''' rebuilt. The value follows the base data, as Write puts it.
    ''' </summary>
    Public Overrides Sub Read(ByVal rd As BinaryReader)
        MyBase.Read(rd)
        m_MaxUpLtd = rd.ReadInt32
        Call CreateXYList()
    End Sub
    Public Overrides Sub Write(ByVal wt As BinaryWriter)
        Call MyBase.Write(wt)
        wt.Write(m_MaxUpLtd)
    End Sub
    Public Overrides Function GetIconKey() As String
        Return "StockMinuteLine"
    End Function
    Sub New(ByVal oParentContainer As RptContainerBase, ByVal bAllocID As Boolean, ByVal sName As String)
        MyBase.New(oParentContainer, bAllocID)
        InitForNew()
        Root.BeginUpdate()
        Name = sName
        Root.EndUpdate(False)
    End Sub
    Public Property MaxUpLtd() As Integer
        Get
            Return m_MaxUpLtd
        End Get
        Set(value As Integer)
            ' Example: 0 is stored as 1 and 25 as 20. The grid is rebuilt before the change event,
            ' and the event is raised only when the value actually changed and the root is not in
            ' an update.
            If value < 1 Then value = 1
            If value > 20 Then value = 20
            If m_MaxUpLtd <> value Then
                Dim nOld As Integer = m_MaxUpLtd
                m_MaxUpLtd = value
                Call CreateXYList()
                If HasRoot() AndAlso Not IsUpdating() Then
                    Dim sa As New RptPropertyChangedArgs(Me, "MaxUpLtd", nOld, value)
                    Root.OnShapePropertyChanged(sa)
                End If
            End If
        End Set
    End Property

    Sub New(ByVal oRoot As lbDrawEngine.dorteVel.Shapes.IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        InitForNew()
    End Sub
    ''' <summary>
    ''' Top, bottom and right are overwritten from the font on each background paint; the left
    ''' margin is kept and scaled by zoom.
    ''' </summary>
    Private m_Margin As New CMargin(50, 15, 15, 15)
    Private Sub InitForNew()
        Root.BeginUpdate()
        ' The dashed light-gray hairline is also the pen for every grid line drawn in
        ' OnPaintBackgroud.
        Style.LeftBorder.SetValues(Color.LightGray, Border.LineStyle.Dash, Border.LineWeight.Hairline)
        Style.TopBorder.CopyFrom(Style.LeftBorder)
        Style.RightBorder.CopyFrom(Style.LeftBorder)
        Style.BottomBorder.CopyFrom(Style.LeftBorder)
        Name = "TableLayoutPanel"
        CreateXYList()
        Root.EndUpdate(False)
    End Sub
    Private Sub CreateXYList()
        With m_XList
            .Clear()

            ' The painter spaces these evenly by list count, so Value is only read by CalcSep.
            .Add(New XNode("0900", 1.0))
            .Add(New XNode("0930", 1.5))
            .Add(New XNode("1000", 2.5))
            .Add(New XNode("1030", 2.5))
            .Add(New XNode("1100", 3.0))

            .Add(New XNode("1330", 3.5))
            .Add(New XNode("1400", 4.0))
            .Add(New XNode("1430", 4.5))
            .Add(New XNode("1500", 5.0))

        End With
        With m_YList
            .Clear()
            ' Example: MaxUpLtd 5 gives 5,4,3,2,1,0,-1,...,-5, which is 11 rows from top to
            ' bottom. In general there are 2*MaxUpLtd+1 rows.
            Dim i As Integer = MaxUpLtd
            Do While i >= 0
                .Add(New YNode(i))
                i -= 1
            Loop
            For i = 1 To MaxUpLtd
                .Add(New YNode(-i))
            Next
        End With
    End Sub
    Private Class XNode
        Public Time As String
        Public Value As Single
        Sub New(ByVal sTime As String, ByVal tValue As Single)
            Time = sTime
            Value = tValue
        End Sub
        ''' <summary>
        ''' Distance in Value from this node to the given one; Nothing gives 0.
        ''' </summary>
        Public Function CalcSep(ByVal oXNode As XNode) As Single
            If oXNode Is Nothing Then
                Return 0
            End If
            Return oXNode.Value - Me.Value
        End Function
        Public Function GetText() As String
            Return Time
        End Function
    End Class
    Private Class YNode
        Sub New(ByVal tValue As Single)
            Value = tValue
        End Sub
        Public Value As Single
        Public Function GetText() As String
            ' Relies on implicit Single-to-String conversion, so a level of 5 is shown as "5".
            Return Value
        End Function
    End Class

    ''' <summary>
    ''' Maps a level into the rectangle with zero at its vertical centre. Example: Y=100,
    ''' Height=110, MaxUpLtd 5 gives a unit of 10 and a centre of 155, so level 3 maps to 125 and
    ''' level -2 maps to 175.
    ''' </summary>
    Private Function PercentToY(ByVal fPrice As Single, ByVal tMeasureRect As Rectangle) As Integer
        Dim nBottom As Single = tMeasureRect.Y + tMeasureRect.Height / 2
        Dim UnitHeight As Single = tMeasureRect.Height / (m_MaxUpLtd * 2 + 1)
        If fPrice < 0 Then
            Return nBottom + UnitHeight * Math.Abs(fPrice)
        Else
            Return nBottom - fPrice * UnitHeight
        End If
    End Function
    ''' <summary>
    ''' Counts rows down from the grid's top edge and subtracts them from MaxUpLtd. Example:
    ''' MarginTop 15, row height 20, MaxUpLtd 5: Y=75 is 3 rows down, giving level 2, and Y=215 is
    ''' 10 rows down, giving -5.
    ''' </summary>
    Private Function YToPercent(ByVal fY As Single) As Single
        Dim fBottom As Single = fY - m_Margin.MarginTop
        Dim UnitHeight As Single = (m_MaxUpLtd * 2)
        Dim nQ As Single = fBottom / m_UnitHeight
        If nQ > m_MaxUpLtd Then
            Return -(nQ - m_MaxUpLtd)
        Else
            Return m_MaxUpLtd - nQ
        End If
    End Function

    Private m_DayData As New TDayData
    Private Sub GenDayData()
        Dim fTempHigh As Single
        Dim fTempLow As Single = 0

        Dim nMinuteCount As Integer = ShapeList.Count
        Dim nMinuteCount2 As Integer = 0

        Dim ttline(), tline As RptLine
        Dim toRptShapeBase As RptShapeBase
        Dim nIndex As Integer
        If nMinuteCount > 0 Then
            ' Sized for every child but filled only with RptLine entries up to nMinuteCount2.
            ' ReDim(0) keeps the array usable when there are no children.
            ReDim ttline(nMinuteCount - 1)
        Else
            ReDim ttline(0)
        End If
        For nIndex = 0 To ShapeList.UBound
            toRptShapeBase = ShapeList(nIndex)
            If TypeOf toRptShapeBase Is RptLine Then
                tline = CType(toRptShapeBase, RptLine)
                ttline(nMinuteCount2) = tline
                nMinuteCount2 += 1
            End If
        Next
        Dim p1 As Integer
        Dim p2 As Integer
        ' Exchange sort on AbsLeft so index 0 is the leftmost line and the last index is the
        ' rightmost.
        For p1 = 0 To nMinuteCount2 - 1
            For p2 = p1 + 1 To nMinuteCount2 - 1
                If ttline(p1).AbsLeft > ttline(p2).AbsLeft Then
                    tline = ttline(p1)
                    ttline(p1) = ttline(p2)
                    ttline(p2) = tline
                End If
            Next
        Next
        For nIndex = 0 To nMinuteCount2 - 1
            tline = ttline(nIndex)
            fTempLow = tline.AbsTop
            fTempHigh = tline.AbsBottom
            If nIndex = 0 Then
                ' The Y of the leftmost endpoint is taken as the open. Left/Top and Right/Bottom
                ' act as the two endpoints, and IIf returns Object, which is converted to Single.
                m_DayData.DOpen = IIf(tline.Left <= tline.Right, tline.Top, tline.Bottom)
                m_DayData.DLow = tline.AbsTop
                m_DayData.DHigh = tline.AbsBottom
            End If
            ' DHigh collects the largest AbsBottom and DLow the smallest AbsTop. The swap after
            ' the loop puts the higher screen point, the smaller Y, into DHigh.
            If m_DayData.DHigh < fTempHigh Then
                m_DayData.DHigh = fTempHigh
            End If
            If m_DayData.DLow > fTempLow Then
                m_DayData.DLow = fTempLow
            End If
            If nIndex = nMinuteCount2 - 1 Then
                m_DayData.DClose = IIf(tline.Left <= tline.Right, tline.Bottom, tline.Top)
            End If
            ' A line whose right end is lower on screen than its left end gets the down colour;
            ' otherwise it gets the up colour. This holds for either endpoint order.
            If tline.Right > tline.Left Then '1:涨
                If tline.Bottom > tline.Top Then
                    tline.Style.LeftBorder.Color = m_DownColor
                Else
                    tline.Style.LeftBorder.Color = m_UpColor
                End If
            Else '1:跌
                If tline.Bottom < tline.Top Then
                    tline.Style.LeftBorder.Color = m_DownColor
                Else
                    tline.Style.LeftBorder.Color = m_UpColor
                End If
            End If
        Next
        ' With no lines everything is reset to 0. The candle then draws as a flat up-coloured tick
        ' at the zero level.
        If nMinuteCount2 = 0 Then
            m_DayData = New TDayData
            Exit Sub
        End If
        With m_DayData
            If .DHigh > .DLow Then
                Dim t As Single = .DHigh
                .DHigh = .DLow
                .DLow = t
            End If
            ' Converts each value from a Y position to a level using the row height and top margin
            ' from the current paint.
            .DOpen = YToPercent(.DOpen)
            .DClose = YToPercent(.DClose)
            .DLow = YToPercent(.DLow)
            .DHigh = YToPercent(.DHigh)
        End With
    End Sub

    Public Overrides Sub OnPaint(sender As Object, e As ReportDrawArgs)
        MyBase.OnPaint(sender, e)
    End Sub
    ''' <summary>
    ''' The candle is 10x80 times zoom, centred in the left margin and vertically in the shape.
    ''' Levels map into the candle's own height, not the grid: at zoom 1 with MaxUpLtd 5, one level
    ''' is 80/11, about 7.3 pixels.
    ''' </summary>
    Private Sub OnPaintKNode(ByVal ScreenRC As Rectangle, ByVal e As ReportDrawArgs)
        Dim f As Single = Me.Root.Zoom
        Dim pTopLeft As Point, pBottomRight As Point, rcPos1 As Rectangle
        Dim CandleSize As New Size(CInt(10.0F * f), CInt(80.0F * f))
        Dim XMargin As Single = (m_Margin.MarginLeft * f)
        Dim YMargin As Single = (m_Margin.MarginTop)
        Try
            Dim rc As Rectangle = New Rectangle(CInt(ScreenRC.Left + (XMargin - CandleSize.Width) / 2.0F), _
                                                ScreenRC.Y + (ScreenRC.Height - CandleSize.Height) / 2, _
                                                CandleSize.Width, CandleSize.Height)
            With m_DayData
                Dim fHigh As Single = PercentToY(.DHigh, rc)
                Dim fLow As Single = PercentToY(.DLow, rc)
                Dim fOpen As Single = PercentToY(.DOpen, rc)
                Dim fClose As Single = PercentToY(.DClose, rc)
                ' Up candle when close is at or above open. Wicks run from high down to close and
                ' from low up to open, and a body of 1 pixel or less is drawn as a line.
                If .DClose >= .DOpen Then
                    Dim oBorder As New Border(m_UpColor, CType(1, Byte), CType(1, Byte))
                    pTopLeft = New Point(CInt(rc.X + rc.Width / 2), CInt(fHigh))
                    pBottomRight = New Point(pTopLeft.X, CInt(fClose))
                    e.ExtendedDrawing.DrawLine(e, pTopLeft, pBottomRight, oBorder)
                    pTopLeft = New Point(CInt(rc.X + rc.Width / 2), CInt(fLow))
                    pBottomRight = New Point(pTopLeft.X, CInt(fOpen))
                    e.ExtendedDrawing.DrawLine(e, pTopLeft, pBottomRight, oBorder)
                    If Math.Abs(fClose - fOpen) <= 1.0! Then
                        pTopLeft = New Point(rc.X, CInt(fClose))
                        pBottomRight = New Point(rc.Right, CInt(fClose))
                        e.ExtendedDrawing.DrawLine(e, pTopLeft, pBottomRight, oBorder)
                    Else
                        rcPos1 = Rectangle.FromLTRB(rc.X, CInt(fClose), rc.Right, CInt(fOpen))
                        Dim oInter As New Interior(m_UpColor, m_UpColor, Interior.PatternStyle.Solid)
                        e.ExtendedDrawing.FillRect(e, rcPos1, oInter)
                    End If
                Else
                    ' Down candle: wicks reach open and close the other way round, and the body
                    ' spans open to close.
                    Dim oBorder As New Border(m_DownColor, CType(1, Byte), CType(1, Byte))
                    pTopLeft = New Point(CInt(rc.X + rc.Width / 2), CInt(fHigh))
                    pBottomRight = New Point(pTopLeft.X, CInt(fOpen))
                    e.ExtendedDrawing.DrawLine(e, pTopLeft, pBottomRight, oBorder)

                    pTopLeft = New Point(CInt(rc.X + rc.Width / 2), CInt(fLow))
                    pBottomRight = New Point(pTopLeft.X, CInt(fClose))
                    e.ExtendedDrawing.DrawLine(e, pTopLeft, pBottomRight, oBorder)
                    If Math.Abs(fClose - fOpen) <= 1.0F Then
                        pTopLeft = New Point(rc.X, CInt(fOpen))
                        pBottomRight = New Point(rc.Right, CInt(fOpen))
                        e.ExtendedDrawing.DrawLine(e, pTopLeft, pBottomRight, oBorder)
                    Else
                        rcPos1 = Rectangle.FromLTRB(rc.X, CInt(fOpen), rc.Right, CInt(fClose))
                        Dim oInter As New Interior(m_DownColor, m_DownColor, Interior.PatternStyle.Solid)
                        e.ExtendedDrawing.FillRect(e, rcPos1, oInter)
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Order matters here. Margins and unit sizes are set while the grid is drawn, and only then
    ''' are GenDayData and the candle run. Any exception ends the drawing silently.
    ''' </summary>
    Public Overrides Sub OnPaintBackgroud(ByVal sender As Object, ByVal e As ReportDrawArgs)
        MyBase.OnPaintBackgroud(sender, e)
        Try
            With e.ExtendedDrawing

                Dim rcRect As Rectangle = GetScreenRect(e)
                Dim oStyle As Style = Me.Style
                Dim oFont As Font = e.GdiManager.GetFont(oStyle.Font)
                Dim f As SizeF = e.Graphics.MeasureString("09:00", oFont)

                ' Margins follow the font: top and bottom are the height of "09:00", and the right
                ' margin is three quarters of its width.
                m_Margin.MarginTop = f.Height
                m_Margin.MarginBottom = m_Margin.MarginTop
                m_Margin.MarginRight = f.Width * 3 / 4.0F
                Dim fRate As Single = Root.Zoom
                Dim XMargin As Single = (m_Margin.MarginLeft) * fRate
                Dim YMargin As Single = (m_Margin.MarginTop)
                Dim rcCell As Rectangle = Rectangle.FromLTRB(rcRect.X + XMargin, rcRect.Y, rcRect.Right, rcRect.Y + YMargin)

                Dim oxl As Point
                Dim oxh As Point

                ' Example: width 500, scaled left margin 50, right margin 30 gives 420/9 = 46.7,
                ' stored as 47.
                m_UnitWidth = (rcRect.Width - XMargin - m_Margin.MarginRight) / m_XList.Count
                Dim nOldY As Integer = -1
                Dim xt As XNode
                Dim nIndex As Integer
                For nIndex = 0 To m_XList.Count - 1
                    xt = m_XList(nIndex)
                    ' nOldY remembers the top row's Y so that each label is drawn first at the top
                    ' and then at the bottom. Each vertical line falls at the boundary after the
                    ' label.
                    If nOldY < 0 Then
                        nOldY = rcCell.Y
                    Else
                        rcCell.Y = nOldY
                    End If
                    .DrawCellText(e, xt.GetText, rcCell, oStyle, "")
                    rcCell.Y = rcRect.Bottom - YMargin
                    .DrawCellText(e, xt.GetText, rcCell, oStyle, "")
                    rcCell.Offset(m_UnitWidth, 0)

                    oxl = New Point(rcCell.X, rcRect.Y)
                    oxh = New Point(oxl.X, rcRect.Bottom)
                    .DrawLine(e, oxl, oxh, oStyle.LeftBorder)
                Next
                ' Example: height 250 with 15 top and bottom margins and 11 rows gives 220/11 = 20
                ' per row.
                m_UnitHeight = (rcRect.Height - YMargin - YMargin) / m_YList.Count
                rcCell = New Rectangle(rcRect.X + XMargin, rcRect.Y + YMargin, XMargin, m_UnitHeight)
                Dim yt As YNode
                For nIndex = 0 To m_YList.Count - 1
                    yt = m_YList(nIndex)
                    Dim rcMeasure As SizeF = e.Graphics.MeasureString(yt.GetText(), oFont)

                    ' Subtracting the measured text width right-aligns the label against the
                    ' grid's left edge; the second copy sits 2 pixels inside the right edge.
                    rcCell.X = rcRect.X + XMargin - rcMeasure.Width
                    .DrawCellText(e, yt.GetText, rcCell, oStyle, "")

                    rcCell.X = rcRect.Right - rcMeasure.Width - 2.0F
                    .DrawCellText(e, yt.GetText, rcCell, oStyle, "")

                    rcCell.Offset(0, m_UnitHeight)
                    ' Lines go only between rows, so none is drawn below the last row.
                    If nIndex < m_YList.Count - 1 Then
                        oxl = New Point(rcRect.X + XMargin, rcCell.Y)
                        oxh = New Point(rcRect.Right, oxl.Y)
                        .DrawLine(e, oxl, oxh, oStyle.LeftBorder)
                    End If
                Next
                ' Left axis, then the lines under the top labels and above the bottom labels.
                oxl = New Point(rcRect.X + XMargin, rcRect.Y)
                oxh = New Point(oxl.X, rcRect.Bottom)
                .DrawLine(e, oxl, oxh, oStyle.LeftBorder)

                oxl = New Point(rcRect.X, rcRect.Y + YMargin)
                oxh = New Point(rcRect.Right, oxl.Y)
                .DrawLine(e, oxl, oxh, oStyle.LeftBorder)


                oxl = New Point(rcRect.X, rcRect.Bottom - m_Margin.MarginBottom)
                oxh = New Point(rcRect.Right, oxl.Y)
                .DrawLine(e, oxl, oxh, oStyle.LeftBorder)
                ' Runs after m_UnitHeight is set, because YToPercent divides by it.
                GenDayData()
                OnPaintKNode(rcRect, e)

            End With

        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
