' Two-series horizontal bar chart whose items each carry a quantity and an amount, each on its own
' scale. OnGetMax finds the two maxima. OnDrawCoordLines pads them and draws shared vertical grid
' lines, with quantity labels above the plot and amount labels below. OnDrawTitle draws a
' two-swatch legend. Every member here casts bars to RptBarQtyAmountItem, so only that subtype may
' be stored in Bars.
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.lbnUtilities

Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptQtyAmountHBarChart
        Inherits lbDrawEngine.dorteVel.Shapes.RptChartBase
        Protected Const p_BarTopBottomMargin As Integer = 20
        Protected Const p_MinBarHeight As Integer = 22

        ''' <summary>
        ''' Same formula as the plain horizontal chart; with no bars the gap term becomes -8, giving
        ''' 30 + 22 + 0 - 8 + 40 = 84 with default margins.
        ''' </summary>
        Public Overrides Function CalcMinHeight(ByVal nBarItemCount As Integer) As Integer
            Dim liBarHeight As Integer = p_MinBarHeight

            If Not AutoResizeBarItem Then
                liBarHeight = BarItemHeight
            End If

            Return m_MarginTop + m_MarginBottom + (liBarHeight * nBarItemCount) + 8 * (nBarItemCount - 1) + p_BarTopBottomMargin * 2
        End Function
        Public Overrides Function CalcMinWidth(ByVal nBarItemCount As Integer) As Integer
            Return m_MarginLeft + m_MarginRight
        End Function


        ''' <summary>
        ''' Re-sets the margins and copies sName into Text, which the legend displays.
        ''' </summary>
        Public Sub New(ByVal oParentContainer As lbDrawEngine.dorteVel.Shapes.RptContainerBase, _
                       ByVal bAllocID As Boolean, ByVal sName As String)

            MyBase.New(oParentContainer, bAllocID, sName)
            m_MarginLeft = 100
            m_MarginTop = 30
            m_MarginRight = 30
            Text = sName
        End Sub

        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            m_MarginLeft = 100
            m_MarginTop = 30
            m_MarginRight = 30
        End Sub

        ''' <summary>
        ''' Alias for the base UserMaxValue used as the quantity ceiling; the setter writes the
        ''' field directly rather than going through UserMaxValue.
        ''' </summary>
        Public Property UserMaxQty() As Double
            Get
                Return m_UserMaxValue
            End Get
            Set(ByVal value As Double)
                m_UserMaxValue = value
            End Set
        End Property
        ''' <summary>
        ''' A positive value fixes the amount scale; zero or less lets OnGetMax use the largest item
        ''' amount.
        ''' </summary>
        Public UserMaxAmount As Double = 0
        Public BarItemHeight As Integer = 40
        ''' <summary>
        ''' Fill of the amount legend swatch and text color of the amount axis labels.
        ''' </summary>
        Public BarItemAmountColor As Color = Color.Red

#Region " Draw & Calc "
        ''' <summary>
        ''' Fills the two maxima independently: a positive user ceiling wins, otherwise the largest
        ''' item value is used, starting from item 0, so all-negative data yields a negative
        ''' maximum. Returns True when bars exist. With no bars, only positive user ceilings are
        ''' written; otherwise the ByRef arguments keep what the caller passed and the result is
        ''' False.
        ''' </summary>
        Protected Overloads Function OnGetMax(ByRef rtMaxQty As Double, _
                                              ByRef rtMaxAmount As Double) As Boolean
            Dim tItem As RptBarQtyAmountItem

            If Bars.Count > 0 Then
                If m_UserMaxValue > 0 Then
                    rtMaxQty = m_UserMaxValue
                Else
                    tItem = DirectCast(Bars(0), RptBarQtyAmountItem)
                    rtMaxQty = tItem.Qty
                    For i As Integer = 1 To Bars.UBound
                        tItem = DirectCast(Bars(i), RptBarQtyAmountItem)
                        If tItem.Qty > rtMaxQty Then
                            rtMaxQty = tItem.Qty
                        End If
                    Next
                End If

                If UserMaxAmount > 0 Then
                    rtMaxAmount = UserMaxAmount
                Else
                    tItem = DirectCast(Bars(0), RptBarQtyAmountItem)
                    rtMaxAmount = tItem.Amount
                    For i As Integer = 1 To Bars.UBound
                        tItem = DirectCast(Bars(i), RptBarQtyAmountItem)
                        If tItem.Amount > rtMaxAmount Then
                            rtMaxAmount = tItem.Amount
                        End If
                    Next
                End If
                Return True
            Else
                If m_UserMaxValue > 0 Then
                    rtMaxQty = UserMaxQty
                End If
                If UserMaxAmount > 0 Then
                    rtMaxAmount = UserMaxAmount
                End If
                Return False
            End If

        End Function

        ''' <summary>
        ''' Draws a legend of two swatches, each as wide as the first label plus 2, followed by the
        ''' chart Text. Unlike the base, the frame height is the text height plus 10 rather than
        ''' being derived from MarginTop. For a 14-pixel text the frame is 24 high, the swatches sit
        ''' 9 below rcScreen.Top and the text box at 8 with height 18. The function returns 18 + (8
        ''' - 1) * 2 = 32.
        ''' </summary>
        Protected Overloads Overrides Function OnDrawTitle(ByVal e As ReportDrawArgs, _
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

            lnBarWidth = CInt(e.Graphics.MeasureString("数量", oFont).Width + 2)

            Dim rcCaptionFrame As Rectangle = _
                New Rectangle(rcScreen.Left + 5, rcScreen.Top + 3, _
                              CInt(lnBarWidth * 2 + 3 + szTitle.Width + 5 + 10), _
                              CInt(szTitle.Height + 10))


            e.ExtendedDrawing.DrawRectangle(e, rcCaptionFrame, m_BarStyle)


            Dim rcBar As New Rectangle(rcCaptionFrame.Left + 3, _
                                       CInt(rcCaptionFrame.Top + (rcCaptionFrame.Height - szTitle.Height) / 2 + 1), _
                                       lnBarWidth, _
                                       CInt(szTitle.Height))
            e.ExtendedDrawing.FillRect(e, rcBar, tBarInterior)
            e.ExtendedDrawing.DrawCellText(e, "数量", rcBar, BarStyle, "")

            ' The second swatch keeps the first one's size and row, shifted right by its width
            ' plus 3 pixels; only the fill color changes.
            rcBar.X = rcBar.Left + rcBar.Width + 3
            tBarInterior.Color = BarItemAmountColor
            e.ExtendedDrawing.FillRect(e, rcBar, tBarInterior)
            e.ExtendedDrawing.DrawCellText(e, "金额", rcBar, BarStyle, "")

            rcBar = New Rectangle(rcBar.Right + 3, rcBar.Top - 1, _
                CInt(szTitle.Width + 4), _
                CInt(szTitle.Height + 4))
            e.ExtendedDrawing.DrawCellText(e, Text, rcBar, Style, "")

            Return rcBar.Height + (rcBar.Top - rcScreen.Top - 1) * 2
        End Function

        ''' <summary>
        ''' Pads each maximum by 10% and rounds it, to a whole number when the unpadded value
        ''' converts to 2 or more, otherwise to one decimal. A non-positive maximum becomes 1. The
        ''' padded values return to the caller through ByRef. For quantity 37, 40.7 rounds to 41,
        ''' and with 4 columns the lines fall at 10.25, 20.5, 30.75 and 41. Line positions come from
        ''' the quantity scale only; amount labels reuse them, stepping by the padded amount over
        ''' the column count, rounded to one decimal.
        ''' </summary>
        Protected Function OnDrawCoordLines(ByVal e As ReportDrawArgs, _
                                                ByVal tCoreRect As Rectangle, _
                                                ByVal oFont As System.Drawing.Font, _
                                                ByRef rtMaxQty As Double, _
                                                ByRef rtMaxAmount As Double) As Integer
            Dim nMaxQty As Integer
            Dim nMaxAmount As Integer
            Dim dCoordStep As Double
            Dim sngAmountStep As Double
            Dim sngAmount As Double

            If rtMaxQty > 0 Then

                nMaxQty = CInt(rtMaxQty)
                rtMaxQty = rtMaxQty * 1.1
                If nMaxQty >= 2 Then
                    rtMaxQty = Math.Round(rtMaxQty, 0)
                Else
                    rtMaxQty = Math.Round(rtMaxQty, 1)
                End If
            Else
                rtMaxQty = 1
            End If

            If rtMaxAmount > 0 Then
                nMaxAmount = CInt(rtMaxAmount)
                rtMaxAmount = rtMaxAmount * 1.1
                If nMaxAmount >= 2 Then
                    rtMaxAmount = Math.Round(rtMaxAmount, 0)
                Else
                    rtMaxAmount = Math.Round(rtMaxAmount, 1)
                End If
            Else
                rtMaxAmount = 1
            End If

            dCoordStep = rtMaxQty / m_CoordColumnCount
            sngAmountStep = Math.Round(rtMaxAmount / m_CoordColumnCount, 1)
            sngAmount = 0
            Dim fVal As Double
            Dim ptBegin As Point
            Dim ptEnd As Point
            Dim sLbl As String = ""
            Dim tStyle As lbDrawEngine.elriRel.Style
            Dim szLbl As SizeF
            Dim rcLbl As Rectangle
            tStyle = Style
            ' ForeColor is switched per label between the bar interior color and
            ' BarItemAmountColor, so the starting color is kept and restored after the loop.
            Dim oldColor As Color = tStyle.ForeColor
            For i As Integer = 1 To m_CoordColumnCount
                fVal = dCoordStep * i
                sngAmount = sngAmountStep * i
                If fVal <= rtMaxQty Then
                    ptBegin.X = tCoreRect.Left + pGetBarWidth(fVal, rtMaxQty, tCoreRect.Width)
                    ptBegin.Y = tCoreRect.Top
                    ptEnd.X = ptBegin.X
                    ptEnd.Y = tCoreRect.Bottom

                    sLbl = RptBarChartItem.gGetValueLable(fVal)
                    e.ExtendedDrawing.DrawLine(e, ptBegin, ptEnd, m_BarStyle.LeftBorder)

                    szLbl = e.Graphics.MeasureString(sLbl, oFont)
                    tStyle.ForeColor = Me.BarStyle.Interior.Color
                    ' Quantity labels are centered on the line just above the plot's top edge; the
                    ' amount labels mirror this under the bottom edge.
                    rcLbl = New Rectangle(CInt(ptBegin.X - szLbl.Width / 2.0), _
                                          CInt(tCoreRect.Top - szLbl.Height - 1), _
                                          CInt(szLbl.Width + 2), CInt(szLbl.Height))
                    e.ExtendedDrawing.DrawCellText(e, sLbl, rcLbl, tStyle, "")

                    sLbl = RptBarChartItem.gGetValueLable(sngAmount)
                    szLbl = e.Graphics.MeasureString(sLbl, oFont)
                    rcLbl = New Rectangle(CInt(ptBegin.X - szLbl.Width / 2.0), _
                                          tCoreRect.Bottom + 1, _
                                          CInt(szLbl.Width + 2), CInt(szLbl.Height))

                    tStyle.ForeColor = Me.BarItemAmountColor
                    e.ExtendedDrawing.DrawCellText(e, sLbl, rcLbl, tStyle, "")
                End If
            Next

            tStyle.ForeColor = oldColor
        End Function
#End Region

        ''' <summary>
        ''' A rectangle narrower than one standard character is replaced by a one-character-wide
        ''' rectangle starting at its right edge.
        ''' </summary>
        Private Sub pDrawCellText(ByVal e As ReportDrawArgs, _
                                        ByVal sText As String, _
                                            ByVal rcText As System.Drawing.Rectangle, _
                                                ByVal oStyle As lbDrawEngine.elriRel.Style, _
                                                    ByVal fStdCharWidth As Single)
            If rcText.Width < fStdCharWidth Then
                Dim rcDraw As New Rectangle(rcText.Right, rcText.Y, CInt(fStdCharWidth), rcText.Height)
                e.ExtendedDrawing.DrawCellText(e, sText, rcDraw, oStyle, "")
            Else
                e.ExtendedDrawing.DrawCellText(e, sText, rcText, oStyle, "")
            End If
        End Sub

        ''' <summary>
        ''' Returns 0 when rtMax is not positive; the padding in OnDrawCoordLines keeps its grid
        ''' maximum at 1 or more.
        ''' </summary>
        Private Function pGetBarWidth(ByVal fValue As Double, ByVal rtMax As Double, ByVal lTotalWidth As Integer) As Integer
            If rtMax > 0 Then
                Return CInt(lTotalWidth * (fValue / rtMax))
            Else
                Return 0
            End If
        End Function
        ''' <summary>
        ''' Shows the hand cursor when either the quantity or the amount rectangle of any item
        ''' contains the pointer; the first hit returns, and each earlier miss resets the default
        ''' cursor.
        ''' </summary>
        Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim ptMouse As Point = PointToClient(e.Location)

            For i As Integer = 0 To Bars.UBound
                Dim tItem As RptBarQtyAmountItem = DirectCast(Bars(i), RptBarQtyAmountItem)
                Dim rcItem As Rectangle = tItem.ClipRect
                Dim rcItemAmount As Rectangle = tItem.ClipRectAmount
                ' Both rectangles are shifted by the screen rectangle origin to match the
                ' client-space pointer.
                rcItem.X = rcItem.Left - m_ScreenRect.Left
                rcItem.Y = rcItem.Top - m_ScreenRect.Top
                rcItemAmount.X = rcItemAmount.Left - m_ScreenRect.Left
                rcItemAmount.Y = rcItemAmount.Top - m_ScreenRect.Top

                If rcItem.Contains(ptMouse) Then
                    Root.UpdateCursor(System.Windows.Forms.Cursors.Hand)
                    Return
                ElseIf rcItemAmount.Contains(ptMouse) Then
                    Root.UpdateCursor(System.Windows.Forms.Cursors.Hand)
                    Return
                Else
                    Root.UpdateCursor(System.Windows.Forms.Cursors.Default)
                End If
            Next

        End Sub
        ''' <summary>
        ''' Either rectangle reports the same item to the root, with the quantity rectangle tested
        ''' first, and the loop stops at the first hit; no base click handler runs here.
        ''' </summary>
        Public Overrides Sub OnMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            If Not HasRoot() Then
                Exit Sub
            End If

            Dim ptMouse As Point = PointToClient(e.Location)

            For i As Integer = 0 To Bars.UBound
                Dim tItem As RptBarQtyAmountItem = DirectCast(Bars(i), RptBarQtyAmountItem)
                Dim rcItem As Rectangle = tItem.ClipRect
                rcItem.X = rcItem.Left - m_ScreenRect.Left
                rcItem.Y = rcItem.Top - m_ScreenRect.Top
                If rcItem.Contains(ptMouse) Then
                    Root.OnMouseClickChartBarItem(Me, tItem)
                    Exit For
                End If

                Dim rcItemAmount As Rectangle = tItem.ClipRectAmount
                rcItemAmount.X = rcItemAmount.Left - m_ScreenRect.Left
                rcItemAmount.Y = rcItemAmount.Top - m_ScreenRect.Top

                If rcItemAmount.Contains(ptMouse) Then
                    Root.OnMouseClickChartBarItem(Me, tItem)
                    Exit For
                End If
            Next

        End Sub
    End Class
End Namespace
