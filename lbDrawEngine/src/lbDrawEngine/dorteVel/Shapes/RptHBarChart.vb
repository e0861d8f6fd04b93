' Horizontal bar chart that reports its minimum size from the bar count and scales bar lengths
' against a maximum value.
Option Strict On
Option Explicit On

Imports lbDrawEngine.elriRel
Imports lbDrawEngine.lbnUtilities

Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptHBarChart
        Inherits lbDrawEngine.dorteVel.Shapes.RptChartBase

        Protected Const p_BarTopBottomMargin As Integer = 20
        Public BarItemHeight As Integer = 40


        Public Sub New(ByVal oParentContainer As lbDrawEngine.dorteVel.Shapes.RptContainerBase, _
                       ByVal bAllocID As Boolean, ByVal sName As String)

            MyBase.New(oParentContainer, bAllocID, sName)
            ' Assigned to the field directly, so no RefreshMe runs during construction.
            m_MarginRight = 30
        End Sub

        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            m_MarginRight = 30
        End Sub


        Protected Const p_MinBarHeight As Integer = 22


        ''' <summary>
        ''' Sums both margins, every bar, an 8-pixel gap between neighbors and 20 pixels above and
        ''' below; with margins 30 and 22 and three 22-pixel bars: 30 + 22 + 66 + 16 + 40 = 174.
        ''' </summary>
        Public Overrides Function CalcMinHeight(ByVal nBarItemCount As Integer) As Integer
            Dim liBarHeight As Integer = p_MinBarHeight

            If Not AutoResizeBarItem Then
                liBarHeight = BarItemHeight
            End If

            Return m_MarginTop + m_MarginBottom + (liBarHeight * nBarItemCount) + 8 * (nBarItemCount - 1) + p_BarTopBottomMargin * 2
        End Function

        ''' <summary>
        ''' Width ignores the bar count; only the left and right margins are reserved.
        ''' </summary>
        Public Overrides Function CalcMinWidth(ByVal nBarItemCount As Integer) As Integer
            Return m_MarginLeft + m_MarginRight
        End Function

        ''' <summary>
        ''' When rcText is narrower than one standard character, the text goes in a rectangle
        ''' starting at its right edge, so a label on a short bar sits beside the bar.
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
        ''' Scales a value to a pixel length, e.g. value 30 with max 120 across width 200 gives 50;
        ''' a non-positive max returns 0 instead of dividing.
        ''' </summary>
        Private Function pGetBarWidth(ByVal fValue As Double, ByVal rtMax As Double, ByVal lTotalWidth As Integer) As Integer
            If rtMax > 0 Then
                Return CInt(lTotalWidth * (fValue / rtMax))
            Else
                Return 0
            End If
        End Function

    End Class
End Namespace
