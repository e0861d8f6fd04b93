' Supplies the shared base for bar-style report charts: margins, grid column count, an optional
' user maximum, the bar list and bar style, binary persistence, a default title legend, and mouse
' hit-testing of bars. The property setters clamp or compare the new value and call RefreshMe only
' when it actually changes. Painting is forwarded to the abstract OnCalcAndDraw, which subclasses
' implement. Hit-testing relies on each bar's ClipRect and m_ScreenRect sharing one coordinate
' space. Write and Read must keep the same field order so that a saved chart loads back.
Option Strict On
Option Explicit On

Imports lbDrawEngine.elriRel
Imports lbDrawEngine.lbnUtilities
Imports System.IO

Namespace lbDrawEngine.dorteVel.Shapes
    Public MustInherit Class RptChartBase
        Inherits lbDrawEngine.dorteVel.Shapes.RptContainer

        ''' <summary>
        ''' Bars in display order; index 0 seeds the min/max scans and every loop runs from 0 to
        ''' UBound.
        ''' </summary>
        Protected m_Bars As New MyListBase(Of RptBarChartItem)
        Protected m_BarStyle As lbDrawEngine.elriRel.Style
        ''' <summary>
        ''' Number of grid columns the value range is split into; derived drawing divides the scale
        ''' maximum by it to get the grid step.
        ''' </summary>
        Protected m_CoordColumnCount As Integer = 4


        ''' <summary>
        ''' Left and top defaults leave room for axis labels and the title legend; bottom and right
        ''' start at p_MinMargin.
        ''' </summary>
        Protected m_MarginLeft As Integer = 100
        Protected m_MarginTop As Integer = 30
        Protected m_MarginBottom As Integer = p_MinMargin
        Protected m_MarginRight As Integer = p_MinMargin

        Protected Const p_MinMargin As Integer = 22
        Protected Const p_MinBarSep As Integer = 8

        Public Property MarginLeft() As Integer
            Get
                Return m_MarginLeft
            End Get
            Set(ByVal value As Integer)
                ' Negative margins are clamped to zero, and an unchanged value skips RefreshMe, so
                ' repeated assignments of the same value cause no redraw; the other margin setters
                ' follow the same rule.
                If value < 0 Then
                    value = 0
                End If

                If m_MarginLeft <> value Then
                    m_MarginLeft = value
                    RefreshMe()
                End If
            End Set
        End Property

        Public Property MarginTop() As Integer
            Get
                Return m_MarginTop
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then
                    value = 0
                End If

                If m_MarginTop <> value Then
                    m_MarginTop = value
                    RefreshMe()
                End If
            End Set
        End Property
        Public Property MarginRight() As Integer
            Get
                Return m_MarginRight
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then
                    value = 0
                End If

                If m_MarginRight <> value Then
                    m_MarginRight = value
                    RefreshMe()
                End If
            End Set
        End Property

        Public Property MarginBottom() As Integer
            Get
                Return m_MarginBottom
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then
                    value = 0
                End If

                If m_MarginBottom <> value Then
                    m_MarginBottom = value
                    RefreshMe()
                End If
            End Set
        End Property

        Public Property CoordColumnCount() As Integer
            Get
                Return m_CoordColumnCount
            End Get
            Set(ByVal value As Integer)
                If m_CoordColumnCount <> value Then
                    m_CoordColumnCount = value
                    RefreshMe()
                End If
            End Set
        End Property


        ''' <summary>
        ''' Chart rectangle in screen coordinates; the mouse handlers subtract its origin from each
        ''' bar's ClipRect to compare it with a client-space point.
        ''' </summary>
        Protected m_ScreenRect As Rectangle 'Screen coords

        ''' <summary>
        ''' Zero or below means no user maximum, so the scale comes from the bar values instead.
        ''' </summary>
        Protected m_UserMaxValue As Double = 0.0

        Public Property UserMaxValue() As Double
            Get
                Return m_UserMaxValue
            End Get
            Set(ByVal value As Double)
                If m_UserMaxValue <> value Then
                    m_UserMaxValue = value
                    RefreshMe()
                End If
            End Set
        End Property

        ''' <summary>
        ''' When False, derived height calculations use BarItemHeight instead of their minimum bar
        ''' height.
        ''' </summary>
        Public AutoResizeBarItem As Boolean = True
#Region " Draw & Calc "
        Public MustOverride Function CalcMinHeight(ByVal nBarItemCount As Integer) As Integer

        Public MustOverride Function CalcMinWidth(ByVal nBarItemCount As Integer) As Integer

        ''' <summary>
        ''' Computes the value range into rtMin and rtMax and returns True only when bars exist. A
        ''' positive UserMaxValue overrides the data and fixes the range at 0 to that value, e.g. 50
        ''' gives (0, 50) whether or not there are bars. Otherwise the bars are scanned starting
        ''' from item 0. With no bars and no user maximum, both outputs become -1 and the result is
        ''' False.
        ''' </summary>
        Protected Overridable Function OnGetMinMax(ByRef rtMin As Double, ByRef rtMax As Double) As Boolean
            Dim tItem As RptBarChartItem
            If Bars.Count > 0 Then
                If m_UserMaxValue > 0 Then
                    rtMin = 0
                    rtMax = m_UserMaxValue
                Else
                    tItem = Bars(0)
                    rtMin = tItem.Value
                    rtMax = tItem.Value
                    For i As Integer = 1 To Bars.UBound
                        tItem = Bars(i)
                        If tItem.Value < rtMin Then
                            rtMin = tItem.Value
                        End If
                        If tItem.Value > rtMax Then
                            rtMax = tItem.Value
                        End If
                    Next
                End If
                Return True
            Else
                If m_UserMaxValue > 0 Then
                    rtMin = 0
                    rtMax = m_UserMaxValue
                Else
                    rtMin = -1
                    rtMax = -1
                End If
                Return False
            End If
        End Function

        Protected MustOverride Sub OnCalcAndDraw(ByVal e As ReportDrawArgs)


        ''' <summary>
        ''' Uses the current bar count, so adding or removing bars changes the minimum size the
        ''' derived chart reports.
        ''' </summary>
        Public Function CalcMinHeight() As Integer
            Return CalcMinHeight(Bars.Count)
        End Function

        Public Function CalcMinWidth() As Integer
            Return CalcMinWidth(Bars.Count)
        End Function

        Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            OnCalcAndDraw(e)
        End Sub

        ''' <summary>
        ''' Stops at the first bar containing the pointer and shows the hand cursor; each miss
        ''' before that resets the default cursor, and with no bars the cursor is left unchanged.
        ''' </summary>
        Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

            Dim ptMouse As Point = Me.PointToClient(e.Location)

            For i As Integer = 0 To Bars.UBound
                Dim tItem As RptBarChartItem = Bars(i)
                Dim rcItem As Rectangle = tItem.ClipRect
                ' Shifting by the screen rectangle origin puts the bar rectangle into the same
                ' space as ptMouse.
                rcItem.X = rcItem.Left - m_ScreenRect.Left
                rcItem.Y = rcItem.Top - m_ScreenRect.Top

                If rcItem.Contains(ptMouse) Then
                    Root.UpdateCursor(System.Windows.Forms.Cursors.Hand)
                    Return
                Else
                    Root.UpdateCursor(System.Windows.Forms.Cursors.Default)
                End If

            Next
        End Sub

        ''' <summary>
        ''' Runs the base click handler first, then reports only the first bar under the pointer to
        ''' the root; without a root nothing is reported.
        ''' </summary>
        Public Overrides Sub OnMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseClick(sender, e)
            If Not HasRoot() Then
                Exit Sub
            End If

            Dim ptMouse As Point = Me.PointToClient(e.Location)

            For i As Integer = 0 To Bars.UBound
                Dim tItem As RptBarChartItem = Bars(i)
                Dim rcItem As Rectangle = tItem.ClipRect
                rcItem.X = rcItem.Left - m_ScreenRect.Left
                rcItem.Y = rcItem.Top - m_ScreenRect.Top
                If rcItem.Contains(ptMouse) Then
                    Root.OnMouseClickChartBarItem(Me, tItem)
                    Exit For
                End If
            Next
        End Sub

#End Region

        Public Overrides Function GetIconKey() As String
            Return "BarChartIcon"
        End Function

        ''' <summary>
        ''' InitForNew names the shape "RptBarChart", so this constructor assigns sName afterwards,
        ''' inside its own update bracket, so that the caller's name wins.
        ''' </summary>
        Public Sub New(ByVal oParentContainer As RptContainerBase, _
                       ByVal bAllocID As Boolean, ByVal sName As String)

            MyBase.New(oParentContainer, bAllocID, sName)
            InitForNew()
            Root.BeginUpdate()
            Name = sName
            Root.EndUpdate(False)
        End Sub

        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            InitForNew()
        End Sub

        ''' <summary>
        ''' Gives all four sides of the chart Style dashed light-gray hairline borders. It then
        ''' builds m_BarStyle from that Style and overrides it with centered white text, a green
        ''' fill and black hairline borders. Both constructors run this, so m_BarStyle always exists
        ''' before Read uses it. The changes sit between BeginUpdate and EndUpdate(False), grouping
        ''' them in one update bracket on the root.
        ''' </summary>
        Private Sub InitForNew()

            Root.BeginUpdate()

            With Style
                .LeftBorder.SetValues(System.Drawing.Color.LightGray, _
                                      lbDrawEngine.elriRel.Border.LineStyle.Dash, _
                                      lbDrawEngine.elriRel.Border.LineWeight.Hairline)
                .TopBorder.CopyFrom(.LeftBorder)
                .RightBorder.CopyFrom(.LeftBorder)
                .BottomBorder.CopyFrom(.LeftBorder)
            End With
            m_BarStyle = New lbDrawEngine.elriRel.Style(Style)
            With m_BarStyle
                With .Alignment
                    .Horizontal = Enums.HorizontalAlignment.Center
                    .Vertical = Enums.VerticalAlignment.Center
                End With
                .ForeColor = System.Drawing.Color.White
                With .Interior
                    .Color = System.Drawing.Color.Green
                End With
                .SetBorders(System.Drawing.Color.Black, lbDrawEngine.elriRel.Border.LineStyle.Continuous, _
                            lbDrawEngine.elriRel.Border.LineWeight.Hairline)

            End With


            Name = "RptBarChart"
            Root.EndUpdate(False)

        End Sub

        Public ReadOnly Property BarStyle() As lbDrawEngine.elriRel.Style
            Get
                Return m_BarStyle
            End Get
        End Property

        Public ReadOnly Property Bars() As lbDrawEngine.lbnUtilities.MyListBase(Of RptBarChartItem)
            Get
                Return m_Bars
            End Get
        End Property

        ''' <summary>
        ''' Writes, after the base data, the grid column count, the bar style, the bar count and
        ''' then each bar; Read consumes exactly this sequence, so any change here must be mirrored
        ''' there.
        ''' </summary>
        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)

            With wt
                .Write(m_CoordColumnCount)
                m_BarStyle.Write(wt)

                Dim nBars As Integer = Bars.Count
                .Write(nBars)
                For i As Integer = 0 To nBars - 1
                    Bars(i).Write(wt)
                Next
            End With

        End Sub

        ''' <summary>
        ''' Existing bars are cleared first, so reading into a used chart replaces its bars rather
        ''' than appending to them; a count of zero or less leaves the list empty.
        ''' </summary>
        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            MyBase.Read(rd)
            With rd
                m_CoordColumnCount = .ReadInt32
                m_BarStyle.Read(rd)
                Dim nBar As Integer = .ReadInt32

                m_Bars.Clear()

                If nBar > 0 Then
                    For i As Integer = 0 To nBar - 1
                        ' Each bar is built with placeholder values and then filled from the
                        ' stream before being added.
                        Dim tItem As New RptBarChartItem("", 0)
                        tItem.Read(rd)
                        m_Bars.AddObject(tItem, -1)
                    Next
                End If

            End With

        End Sub


        ''' <summary>
        ''' Draws a legend at the top-left: a frame in the bar style, a swatch filled with the bar
        ''' interior, then the chart Text to its right. An empty Text is measured as "a", so the
        ''' swatch still gets a one-line height. The swatch is 1.5 text heights wide and the frame
        ''' is m_MarginTop - 10 high. For a 14-pixel text with MarginTop 30, the swatch top lands 7
        ''' below rcScreen.Top and the text box at 6 with height 18. The function returns 18 + (6 -
        ''' 1) * 2 = 28.
        ''' </summary>
        Protected Overridable Function OnDrawTitle(ByVal e As ReportDrawArgs, _
                                                   ByVal rcScreen As Rectangle, _
                                                           ByVal oFont As System.Drawing.Font) As Integer
            Dim lnBarWidth As Integer
            Dim sTitle As String = Text

            If Len(sTitle) < 1 Then
                sTitle = "a"
            End If

            Dim szTitle As SizeF = e.Graphics.MeasureString(sTitle, oFont)

            Dim tBarInterior As New elriRel.Interior
            tBarInterior.CopyFrom(BarStyle.Interior)

            lnBarWidth = CInt(szTitle.Height * 1.5)

            Dim rcCaptionFrame As Rectangle = _
            New Rectangle(rcScreen.Left + 5, rcScreen.Top + 3, _
                          CInt(lnBarWidth + szTitle.Width + 5 + 10), _
                          m_MarginTop - 10)

            e.ExtendedDrawing.DrawRectangle(e, rcCaptionFrame, m_BarStyle)

            Dim rcBar As New Rectangle(rcCaptionFrame.Left + 3, _
                                       CInt(rcCaptionFrame.Top + (rcCaptionFrame.Height - szTitle.Height) / 2 + 1), _
                                       lnBarWidth, _
                                       CInt(szTitle.Height))
            e.ExtendedDrawing.FillRect(e, rcBar, tBarInterior)

            rcBar = New Rectangle(rcBar.Right + 3, rcBar.Top - 1, _
                CInt(szTitle.Width + 4), _
                CInt(szTitle.Height + 4))
            e.ExtendedDrawing.DrawCellText(e, Text, rcBar, Style, "")

            Return rcBar.Height + (rcBar.Top - rcScreen.Top - 1) * 2
        End Function

    End Class
End Namespace
