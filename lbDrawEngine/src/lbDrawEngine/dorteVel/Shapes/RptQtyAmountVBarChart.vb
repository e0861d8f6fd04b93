' Vertical bar chart that shows a quantity and an amount for every bar item, each item carrying
' Qty, Amount and a clip rectangle for each. The constructors set the margins that the
' minimum-size functions add up. OnGetMax fills both maxima from user caps or by scanning the
' bars, and OnDrawCoordLines pads such maxima and draws gridlines with quantity labels on the left
' and amount labels on the right. The title draws a two-swatch legend before the chart text, and
' the mouse handlers hit-test both clip rectangles of each bar.
Option Explicit

Imports lbDrawEngine
Imports lbDrawEngine.elriRel

Imports System
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes

Public Class RptQtyAmountVBarChart

    Inherits RptChartBase

    Public Sub New(ByVal oParentContainer As RptContainerBase, ByVal bAllocID As Boolean, _
                ByVal sName As String)
        MyBase.New(oParentContainer, bAllocID, sName)
        ' The left margin uses p_BarLeftRightMargin (20), while top and right are fixed at 100 and
        ' 50; the bottom margin keeps the base value.
        Me.m_MarginLeft = p_BarLeftRightMargin
        Me.m_MarginTop = 100
        Me.m_MarginRight = 50

        ' Only this constructor copies the name into Text, which OnDrawTitle draws after the
        ' legend.
        Me.Text = sName
    End Sub

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)

        Me.m_MarginLeft = p_BarLeftRightMargin
        Me.m_MarginTop = 100
        Me.m_MarginRight = 50
    End Sub

    ''<summary>
    ''获取CoordSystem的最小高度
    ''</summary>
    Public Overrides Function CalcMinHeight(ByVal nBarItemCount As Integer) As Integer

        ' The minimum height does not depend on nBarItemCount; it is only the top plus the bottom
        ' margin.
        Return Me.m_MarginTop + Me.m_MarginBottom

    End Function

    ''<summary>
    ''获取CoordSystem的合适的最小宽度
    ''</summary>
    Public Overrides Function CalcMinWidth(ByVal nBarItemCount As Integer) As Integer
        Dim lBarWidth As Integer

        ' Auto-resizing charts assume the 30-pixel minimum bar width; otherwise the fixed
        ' BarItemWidth is used.
        lBarWidth = p_MinBarWidth
        If Not Me.AutoResizeBarItem Then
            lBarWidth = Me.BarItemWidth
        End If
        ' Each gap between adjacent bars adds 8, plus a constant 40; with the default margins and
        ' 3 fixed 40-pixel bars this gives 20 + 50 + 40*3 + 8*2 + 40 = 246.
        Return Me.m_MarginLeft + Me.m_MarginRight _
               + (lBarWidth) * nBarItemCount + 8 * (nBarItemCount - 1) + 40

    End Function

    ''<summary>
    '' 返回数量和金额最大值
    ''</summary>
    Protected Function OnGetMax(ByRef rtMaxQty As Double, ByRef rtMaxAmount As Double) As Boolean
        ' Fills each maximum from its user cap when that cap is positive, otherwise by scanning
        ' every bar; returns True when at least one bar exists.
        Dim i As Integer
        Dim oBar As RptBarQtyAmountItem

        If Me.Bars.Count > 0 Then
            ' A positive m_UserMaxValue, which is exposed as UserMaxQty, replaces the scan of Qty
            ' values.
            If Me.m_UserMaxValue > 0 Then
                rtMaxQty = Me.m_UserMaxValue
            Else
                'get max item
                oBar = Me.Bars.Items(0)
                rtMaxQty = oBar.Qty
                For i = 1 To Me.Bars.UBound
                    oBar = Me.Bars.Items(i)
                    If oBar.Qty > rtMaxQty Then
                        rtMaxQty = oBar.Qty

                    End If

                Next i
            End If
            If Me.UserMaxAmount > 0 Then
                rtMaxAmount = Me.UserMaxAmount
            Else
                oBar = Me.Bars.Items(0)
                rtMaxAmount = oBar.Amount

                For i = 1 To Me.Bars.UBound
                    oBar = Me.Bars.Items(i)
                    If oBar.Amount > rtMaxAmount Then
                        rtMaxAmount = oBar.Amount

                    End If

                Next i
            End If

            Return True
        Else
            ' With no bars, the ByRef maxima are written only when their cap is positive;
            ' otherwise they keep the caller's values, and False is returned.
            If Me.m_UserMaxValue > 0 Then
                rtMaxQty = Me.UserMaxQty
            End If
            If Me.UserMaxAmount > 0 Then
                rtMaxAmount = Me.UserMaxAmount
            End If
            Return False
        End If
    End Function

    ''<summary>
    '' 画标题，如果标题太长可能返回的高度就大
    ''</summary>
    Protected Overrides Function OnDrawTitle(ByVal e As ReportDrawArgs, ByVal rcScreen As Rectangle, ByVal oFont As Font) As Integer
        ' Draws a framed legend with a quantity swatch, an amount swatch and the chart text on one
        ' line. It returns the vertical space used, counting the same gap below the text as above
        ' it.
        Dim sText As String
        Dim rect As Rectangle
        Dim szText As SizeF
        Dim oBarInterior As Interior
        Dim lBarWidth As Integer

        sText = Me.Text
        ' An empty title is measured as "a" so the legend box still gets one line of height.
        If Len(sText) < 1 Then sText = "a"
        szText = e.Graphics.MeasureString(sText, oFont)
        'calc bar width
        oBarInterior = New Interior
        ' The swatches are filled from a separate Interior set by CopyFrom, and only that Interior
        ' is recolored for the amount swatch.
        oBarInterior.CopyFrom(Me.BarStyle.Interior)

        ' Each swatch is as wide as the measured "数量" label plus 2 pixels; the amount swatch
        ' reuses this width.
        lBarWidth = e.Graphics.MeasureString("数量", oFont).Width + 2
        ' The box width holds two swatches, a 3-pixel gap, the text width and 15 pixels of
        ' padding; the height is the text height plus 10.
        rect = New Rectangle(rcScreen.Left + 5, rcScreen.Top + 3, lBarWidth * 2 + 3 + szText.Width + 5 + 10, szText.Height + 10)
        e.ExtendedDrawing.DrawRectangle(e, rect, Me.m_BarStyle)
        'draw bar legend
        rect = New Rectangle(rect.Left + 3, rect.Top + (rect.Height - szText.Height) / 2 + 1, lBarWidth, szText.Height)
        e.ExtendedDrawing.FillRect(e, rect, oBarInterior)
        e.ExtendedDrawing.DrawCellText(e, "数量", rect, Me.BarStyle, "")


        ' The amount swatch keeps the same size and sits 3 pixels to the right of the quantity
        ' swatch.
        rect.X += rect.Width + 3
        oBarInterior.Color = Me.BarItemAmountColor
        e.ExtendedDrawing.FillRect(e, rect, oBarInterior)
        e.ExtendedDrawing.DrawCellText(e, "金额", rect, Me.BarStyle, "")


        '文本只占一行
        rect = New Rectangle(rect.Right + 3, rect.Top - 1, szText.Width + 4, szText.Height + 4)
        e.ExtendedDrawing.DrawCellText(e, Text, rect, Me.Style, "")

        ' Example: with rcScreen.Top 0 and text 16 high, the box has Top 3 and is 26 high. The
        ' swatches have Top 9, and the text rect has Top 8 and is 20 high, which returns 20 + (8 -
        ' 0 - 1) * 2 = 34.
        Return rect.Height + (rect.Top - rcScreen.Top - 1) * 2
    End Function


    ''<summary>
    '' 画坐标点和坐标线
    ''</summary>
    Protected Function OnDrawCoordLines(ByVal e As ReportDrawArgs, ByVal tCoreRect As Rectangle, ByVal oFont As Font, ByRef rtMaxQty As Double, ByRef rtMaxAmount As Double) As Integer
        ' Pads both maxima by 10 percent, rounds them and writes them back through ByRef. It then
        ' draws m_CoordColumnCount gridlines at even quantity steps, each labeled with its
        ' quantity on the left and the matching amount on the right.
        Dim i As Integer
        Dim qtyValStep As Double
        Dim amountValStep As Double
        Dim dblval As Double
        Dim dblQtyVal As Double
        Dim pta As Point
        Dim ptb As Point
        Dim old_color As Color
        Dim sLable As String
        Dim szLable As SizeF
        Dim rect As Rectangle
        Dim itmp As Integer
        Dim itmp2 As Integer
        Dim oStyle As Style

        If rtMaxQty > 0 Then
            ' The test uses the Integer conversion, which rounds, so a maximum of 1.6 already
            ' counts as 2. Values of 2 or more round to whole numbers and smaller ones to one
            ' decimal; for example, 47 becomes 51.7 and then 52, and 0.3 becomes 0.33 and then
            ' 0.3.
            itmp = rtMaxQty
            rtMaxQty = rtMaxQty * 1.1
            If itmp >= 2 Then
                rtMaxQty = Math.Round(rtMaxQty)
            Else
                rtMaxQty = Math.Round(rtMaxQty, 1)
            End If

        Else
            ' A maximum of zero or less falls back to 1, so the step divisions below work on a
            ' positive scale.
            rtMaxQty = 1
        End If
        If rtMaxAmount > 0 Then
            itmp2 = rtMaxAmount
            rtMaxAmount = rtMaxAmount * 1.1


            If itmp2 >= 2 Then
                rtMaxAmount = Math.Round(rtMaxAmount)
            Else
                rtMaxAmount = Math.Round(rtMaxAmount, 1)
            End If

        Else
            rtMaxAmount = 1
        End If

        qtyValStep = (rtMaxQty) / Me.m_CoordColumnCount
        ' Quantity steps keep full precision, while amount steps are rounded to one decimal; with
        ' an amount maximum of 52 and 3 columns the step is 17.3, so the top amount label reads
        ' 51.9.
        amountValStep = Math.Round((rtMaxAmount) / Me.m_CoordColumnCount, 1)

        dblval = 0
        sLable = ""
        oStyle = Me.Style
        ' The label color is changed on the shared Style for each label and restored after the
        ' loop.
        old_color = oStyle.ForeColor

        'draw coordinator points and lines
        For i = 1 To Me.m_CoordColumnCount
            dblQtyVal = qtyValStep * i
            dblval = amountValStep * i

            ' The gridline height comes only from the quantity scale; the amount label is placed
            ' on the same line.
            If dblQtyVal <= rtMaxQty Then
                pta.X = tCoreRect.Left
                pta.Y = tCoreRect.Bottom - Me.pGetBarHeight(dblQtyVal, rtMaxQty, tCoreRect.Height)
                ptb.X = tCoreRect.Right
                ptb.Y = pta.Y
                sLable = RptBarChartItem.gGetValueLable(dblQtyVal)
                e.ExtendedDrawing.DrawLine(e, pta, ptb, Me.m_BarStyle.LeftBorder)
                szLable = e.Graphics.MeasureString(sLable, oFont)
                oStyle.ForeColor = Me.BarStyle.Interior.Color
                ' The quantity label is right-aligned against the core rect's left edge and
                ' centered vertically on the line.
                rect = New Rectangle(tCoreRect.Left - szLable.Width - 1, pta.Y - szLable.Height / 2.0, szLable.Width + 2, szLable.Height)
                e.ExtendedDrawing.DrawCellText(e, sLable, rect, oStyle, "")
                sLable = RptBarChartItem.gGetValueLable(dblval)
                szLable = e.Graphics.MeasureString(sLable, oFont)
                rect = New Rectangle(tCoreRect.Right + 1, pta.Y - szLable.Height / 2.0, szLable.Width + 2, szLable.Height)
                oStyle.ForeColor = Me.BarItemAmountColor
                e.ExtendedDrawing.DrawCellText(e, sLable, rect, oStyle, "")

            End If
        Next i
        oStyle.ForeColor = old_color
    End Function

    ''<summary>
    '' 画文本，文本高度不够时上移Rect
    Private Sub pDrawCellText(ByVal e As ReportDrawArgs, ByVal sText As String, _
                               ByVal rcText As Rectangle, ByVal oStyle As Style, ByVal fStdTextHeight As Single)
        ' When the rect is shorter than the standard text height, a rect of full height is used
        ' instead, placed so that it ends at the original top, which puts the text just above the
        ' original rect.
        If rcText.Height < fStdTextHeight Then
            Dim rect As Rectangle
            rect = New Rectangle(rcText.X, rcText.Y - fStdTextHeight, rcText.Width, fStdTextHeight)
            e.ExtendedDrawing.DrawCellText(e, sText, rect, oStyle, "")
        Else
            e.ExtendedDrawing.DrawCellText(e, sText, rcText, oStyle, "")
        End If
    End Sub

    Private Function pGetBarHeight(ByVal fValue As Double, ByVal rtMax As Double, _
                            ByVal lTotalHeight As Integer) As Integer
        '计算rtmax应该得到的柱子的高度
        If rtMax > 0 Then
            ' The height is proportional to the value; for example, a value of 26 with a maximum
            ' of 52 in 200 pixels gives 100.
            pGetBarHeight = lTotalHeight * (fValue / rtMax)
        Else
            pGetBarHeight = 0
        End If
    End Function

    Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim pt As Point
        Dim rect As Rectangle
        Dim oBar As RptBarQtyAmountItem
        Dim i As Integer

        ' The mouse location is turned into client coordinates, and each clip rect is shifted by
        ' m_ScreenRect so both use the same origin.
        pt = PointToClient(e.Location)

        For i = 0 To Me.Bars.UBound
            oBar = Me.Bars.Items(i)
            rect = oBar.ClipRect
            rect.X = rect.Left - m_ScreenRect.Left
            rect.Y = rect.Top - m_ScreenRect.Top

            If rect.Contains(pt) Then
                Me.Root.UpdateCursor(System.Windows.Forms.Cursors.Hand)
                Return
            End If
            rect = oBar.ClipRectAmount
            rect.X = rect.Left - m_ScreenRect.Left
            rect.Y = rect.Top - m_ScreenRect.Top

            If rect.Contains(pt) Then
                Me.Root.UpdateCursor(System.Windows.Forms.Cursors.Hand)
                Return
            End If
            ' The default cursor is set after each bar that misses, so it remains when no bar is
            ' hit.
            Me.Root.UpdateCursor(System.Windows.Forms.Cursors.Default)

        Next i

    End Sub

    Public Overrides Sub OnMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim oBar As RptBarQtyAmountItem
        Dim rect As Rectangle
        Dim pt As Point
        Dim i As Integer

        ' Clicks are ignored when there is no root, because the hit is reported through Root.
        If Not Me.HasRoot Then Exit Sub
        pt = PointToClient(e.Location)

        For i = 0 To Me.Bars.UBound
            oBar = Me.Bars.Items(i)
            rect = oBar.ClipRect
            rect.X = rect.Left - m_ScreenRect.Left
            rect.Y = rect.Top - m_ScreenRect.Top

            ' The first bar whose quantity or amount rect contains the point is reported, and the
            ' search then stops.
            If rect.Contains(pt) Then
                Me.Root.OnMouseClickChartBarItem(Me, oBar)
                Exit Sub
            End If

            rect = oBar.ClipRectAmount
            rect.X = rect.Left - m_ScreenRect.Left
            rect.Y = rect.Top - m_ScreenRect.Top

            If rect.Contains(pt) Then
                Me.Root.OnMouseClickChartBarItem(Me, oBar)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' UserMaxQty reads and writes the same m_UserMaxValue that OnGetMax checks as the quantity
    ''' cap.
    ''' </summary>
    Public Property UserMaxQty() As Double
        Get
            UserMaxQty = Me.m_UserMaxValue
        End Get
        Set(ByVal Value As Double)
            Me.m_UserMaxValue = Value
        End Set
    End Property

    'sum of qty label margin, redefine Me.m_MarginLeft
    Protected Const p_BarLeftRightMargin As Integer = 20
    ''' <summary>
    ''' The bar width that CalcMinWidth assumes when bars auto-resize.
    ''' </summary>
    Protected Const p_MinBarWidth As Integer = 30
    ''' <summary>
    ''' A positive value caps the amount scale in OnGetMax; 0 makes it scan the bars instead.
    ''' </summary>
    Public UserMaxAmount As Double = 0
    ''' <summary>
    ''' Used by CalcMinWidth only when AutoResizeBarItem is off.
    ''' </summary>
    Public BarItemWidth As Integer = 40
    ''' <summary>
    ''' Fills the amount legend swatch and colors the amount labels on the right-hand side.
    ''' </summary>
    Public BarItemAmountColor As Color = Color.Red

End Class
End Namespace
