Imports System.Windows.Forms
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums

Namespace lbDrawEngine.dorteVel.Shapes

    Partial Public Class RptLine
        ''' <summary>
        ''' The line itself, without its text; connectors draw their own shape here.
        ''' </summary>
        Public Overridable Sub DrawConnectorNoText(ByVal e As ReportDrawArgs)
            e.ExtendedDrawing.DrawLine(e, e.DrawingRect, Me.Style)
        End Sub
    End Class

    Partial Public Class RptMouseMoveShape
        ''' <summary>
        ''' Starts a move: remembers where the press was and where it sits on the shape.
        ''' </summary>
        Public Overrides Sub MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            m_MouseDownPt = e.Location
            m_OldPoint = e.Location
            If m_BeMovedItem Is Nothing Then Return
            m_OldShapeLocation = m_BeMovedItem.Location
            Dim ptShape As Point = m_BeMovedItem.Location
            If m_BeMovedItem.HasParent Then ptShape = m_BeMovedItem.ParentContainer.PointToScreen(ptShape)
            m_MouseOffsetPoint = New Point(e.Location.X - ptShape.X, e.Location.Y - ptShape.Y)
        End Sub
    End Class

    ''' <summary>
    ''' The rich text box a RptRichTextBox shape hosts.
    ''' </summary>
    Public Class NetRichTextBox
        Inherits RichTextBox
    End Class

    Partial Public MustInherit Class RptChartBase
        ''' <summary>
        ''' Draws title, axes and one bar per item (vertical or horizontal); with a second value
        ''' (qty/amount items) a second bar in oSecondColor stands beside the first. Each bar's
        ''' screen rectangle goes to its ClipRect for clicks.
        ''' </summary>
        Protected Sub DrawBars(ByVal e As ReportDrawArgs, ByVal bVertical As Boolean, ByVal nBarThickness As Integer,
                               ByVal fMax As Double, ByVal fMax2 As Double, ByVal oSecondColor As Color)
            Dim rc As Rectangle = GetScreenRect(e)
            m_ScreenRect = rc
            Dim oFont As Font = e.GdiManager.GetFont(Style.Font)
            Dim nTitle As Integer = OnDrawTitle(e, rc, oFont)
            Dim rcCore As Rectangle = Rectangle.FromLTRB(rc.Left + m_MarginLeft, rc.Top + Math.Max(m_MarginTop, nTitle), rc.Right - m_MarginRight, rc.Bottom - m_MarginBottom)
            If rcCore.Width <= 0 OrElse rcCore.Height <= 0 Then Return

            Dim oAxis As Border = Style.LeftBorder
            e.ExtendedDrawing.DrawLine(e, New Point(rcCore.Left, rcCore.Top), New Point(rcCore.Left, rcCore.Bottom), oAxis)
            e.ExtendedDrawing.DrawLine(e, New Point(rcCore.Left, rcCore.Bottom), New Point(rcCore.Right, rcCore.Bottom), oAxis)
            For i As Integer = 1 To m_CoordColumnCount
                If bVertical Then
                    Dim y As Integer = rcCore.Bottom - CInt(rcCore.Height * i / m_CoordColumnCount)
                    e.ExtendedDrawing.DrawLine(e, New Point(rcCore.Left, y), New Point(rcCore.Right, y), oAxis)
                Else
                    Dim x As Integer = rcCore.Left + CInt(rcCore.Width * i / m_CoordColumnCount)
                    e.ExtendedDrawing.DrawLine(e, New Point(x, rcCore.Top), New Point(x, rcCore.Bottom), oAxis)
                End If
            Next

            Dim nCount As Integer = Bars.Count
            If nCount = 0 Then Return
            Dim nSlot As Integer = CInt(If(bVertical, rcCore.Width, rcCore.Height) / nCount)
            Dim nThick As Integer = If(AutoResizeBarItem, Math.Max(4, nSlot - p_MinBarSep), Math.Min(nBarThickness, nSlot))
            Dim oLabelStyle As New Style(m_BarStyle)
            oLabelStyle.ForeColor = Style.ForeColor
            For i As Integer = 0 To nCount - 1
                Dim oItem As RptBarChartItem = Bars(i)
                Dim oSecond As RptBarQtyAmountItem = TryCast(oItem, RptBarQtyAmountItem)
                Dim nThick1 As Integer = If(oSecond Is Nothing, nThick, Math.Max(2, nThick \ 2))
                Dim nPos As Integer = If(bVertical, rcCore.Left, rcCore.Top) + i * nSlot + (nSlot - nThick) \ 2
                Dim rcBar As Rectangle = BarRect(rcCore, bVertical, nPos, nThick1, oItem.Value, fMax)
                oItem.ClipRect = rcBar
                Dim oInterior As New Interior
                oInterior.CopyFrom(m_BarStyle.Interior)
                If oItem.FillColor <> Color.Transparent Then oInterior.Color = oItem.FillColor
                e.ExtendedDrawing.FillRect(e, rcBar, oInterior)
                If oSecond IsNot Nothing Then
                    Dim rcAmount As Rectangle = BarRect(rcCore, bVertical, nPos + nThick1, nThick1, oSecond.Amount, fMax2)
                    oSecond.ClipRectAmount = rcAmount
                    Dim oInterior2 As New Interior
                    oInterior2.CopyFrom(oInterior)
                    oInterior2.Color = oSecondColor
                    e.ExtendedDrawing.FillRect(e, rcAmount, oInterior2)
                End If
                Dim rcName As Rectangle
                If bVertical Then
                    rcName = New Rectangle(nPos - 4, rcCore.Bottom + 2, nThick + 8, m_MarginBottom)
                Else
                    rcName = New Rectangle(rc.Left, nPos, m_MarginLeft - 2, nThick)
                End If
                e.ExtendedDrawing.DrawCellText(e, oItem.Name, rcName, oLabelStyle, "")
                e.ExtendedDrawing.DrawCellText(e, oItem.GetValueLabel(), rcBar, m_BarStyle, "")
            Next
        End Sub

        Private Shared Function BarRect(ByVal rcCore As Rectangle, ByVal bVertical As Boolean, ByVal nPos As Integer, ByVal nThick As Integer, ByVal fValue As Double, ByVal fMax As Double) As Rectangle
            Dim fShare As Double = If(fMax > 0, Math.Max(0, Math.Min(1, fValue / fMax)), 0)
            If bVertical Then
                Dim h As Integer = CInt(rcCore.Height * fShare)
                Return New Rectangle(nPos, rcCore.Bottom - h, nThick, h)
            End If
            Return New Rectangle(rcCore.Left, nPos, CInt(rcCore.Width * fShare), nThick)
        End Function

        Protected Function MaxValue() As Double
            Dim fMin, fMax As Double
            OnGetMinMax(fMin, fMax)
            Return fMax
        End Function
    End Class

    Partial Public Class RptVBarChart
        Protected Overrides Sub OnCalcAndDraw(ByVal e As ReportDrawArgs)
            DrawBars(e, True, BarItemWidth, MaxValue(), 0, Color.Empty)
        End Sub
    End Class

    Partial Public Class RptHBarChart
        Protected Overrides Sub OnCalcAndDraw(ByVal e As ReportDrawArgs)
            DrawBars(e, False, BarItemHeight, MaxValue(), 0, Color.Empty)
        End Sub
    End Class

    Partial Public Class RptQtyAmountVBarChart
        Protected Overrides Sub OnCalcAndDraw(ByVal e As ReportDrawArgs)
            Dim fMaxQty, fMaxAmount As Double
            OnGetMax(fMaxQty, fMaxAmount)
            DrawBars(e, True, BarItemWidth, fMaxQty, fMaxAmount, BarItemAmountColor)
        End Sub
    End Class
End Namespace

Namespace lbDrawEngine.elriRel
    ' papers of dorteVel.Shapes
    ''' <summary>
    ''' Draws on the control: shapes arrive already in control pixels.
    ''' </summary>
    Public Class RptScreenDrawer
        Inherits RptDrawerBase
        Private m_ParentCtl As NetScrollBase
        Private m_DrawingPaper As dorteVel.Shapes.lbcScreenPaper

        Public Sub New(ByVal oParentCtl As NetScrollBase)
            m_ParentCtl = oParentCtl
            m_DrawingPaper = New dorteVel.Shapes.lbcScreenPaper(oParentCtl.Paper)
        End Sub
        Public Overrides Function Zoom() As Single
            Return m_ParentCtl.Zoom
        End Function
        Public Overrides Function ToPrinter() As Boolean
            Return False
        End Function
        Public Overrides Function GetDrawingPoint(ByVal dr As ReportDrawArgs, ByVal pt As Point) As Point
            Return pt
        End Function
        Public Overrides Function GetDrawingRect(ByVal dr As ReportDrawArgs, ByVal rc As Rectangle) As Rectangle
            Return rc
        End Function
        Public Overrides ReadOnly Property Paper() As dorteVel.Shapes.lbcDrawingPaper
            Get
                Return m_DrawingPaper
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Draws on a printer or image page: shapes arrive in document units and are scaled to the
    ''' paper's unit.
    ''' </summary>
    Public Class RptPrinterDrawer
        Inherits RptDrawerBase
        Private m_ParentCtl As NetScrollBase
        Private m_DrawingPaper As dorteVel.Shapes.lbcPrinterPaper

        Public Sub New(ByVal oParentCtl As NetScrollBase)
            m_ParentCtl = oParentCtl
            m_DrawingPaper = New dorteVel.Shapes.lbcPrinterPaper(oParentCtl.Paper)
        End Sub
        Public Overrides Function Zoom() As Single
            Return 1
        End Function
        Public Overrides Function ToPrinter() As Boolean
            Return True
        End Function
        Public Overrides Function GetDrawingPoint(ByVal dr As ReportDrawArgs, ByVal pt As Point) As Point
            If m_DrawingPaper.UnitSameAsDocument Then Return pt
            Return m_DrawingPaper.GetPointFrom(pt)
        End Function
        Public Overrides Function GetDrawingRect(ByVal dr As ReportDrawArgs, ByVal rc As Rectangle) As Rectangle
            If m_DrawingPaper.UnitSameAsDocument Then Return rc
            Return m_DrawingPaper.GetRectFrom(rc)
        End Function
        Public Overrides ReadOnly Property Paper() As dorteVel.Shapes.lbcDrawingPaper
            Get
                Return m_DrawingPaper
            End Get
        End Property
    End Class
End Namespace

Namespace lbDrawEngine
    ''' <summary>
    ''' The "common" page of the shape properties dialog: name and text of the shape.
    ''' </summary>
    Friend Class InnerCtl_Common
        Inherits UserControl
        Private WithEvents txtName As New TextBox With {.Left = 8, .Top = 8, .Width = 200}
        Private WithEvents txtText As New TextBox With {.Left = 8, .Top = 40, .Width = 200, .Height = 80, .Multiline = True}
        Private m_Shape As dorteVel.Shapes.RptShapeBase

        Public Sub New()
            Controls.Add(txtName)
            Controls.Add(txtText)
        End Sub

        Public Sub UpdateData(ByVal oShape As dorteVel.Shapes.RptShapeBase, ByVal bTrue As Boolean)
            If bTrue Then
                m_Shape = oShape
                txtName.Text = oShape.Name
                txtText.Text = oShape.Text
            ElseIf m_Shape IsNot Nothing Then
                m_Shape.Name = txtName.Text
                m_Shape.Text = txtText.Text
            End If
        End Sub
    End Class
End Namespace

Namespace lbDrawEngine.dorteVel.Shapes
    Partial Public Class RptQtyAmountHBarChart
        Protected Overrides Sub OnCalcAndDraw(ByVal e As ReportDrawArgs)
            Dim fMaxQty, fMaxAmount As Double
            OnGetMax(fMaxQty, fMaxAmount)
            DrawBars(e, False, p_MinBarHeight * 2, fMaxQty, fMaxAmount, BarItemAmountColor)
        End Sub
    End Class
End Namespace
