' Plain vertical bar chart that only sets its layout. Both constructors set a 40-pixel bar width
' and the left, top and right margins, and the sizing functions turn these into minimum chart
' sizes. The text and bar-height helpers follow the same rules as in the quantity-amount chart.
Option Explicit

Imports lbDrawEngine
Imports lbDrawEngine.elriRel

Imports System
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes 

Public Class RptVBarChart
    Inherits RptChartBase
    'sum of qty label margin, redefine Me.m_MarginLeft
    Protected Const p_BarLeftRightMargin As Integer = 20
    ''' <summary>
    ''' The bar width that CalcMinWidth assumes when bars auto-resize; this chart uses 22 here.
    ''' </summary>
    Protected Const p_MinBarWidth As Integer = 22
    Public BarItemWidth As Integer

    Public Sub New(ByVal oParentContainer As RptContainerBase, ByVal bAllocID As Boolean, _
                ByVal sName As String)
        MyBase.New(oParentContainer, bAllocID, sName)
        Me.BarItemWidth = 40
        Me.m_MarginLeft = p_BarLeftRightMargin
        Me.m_MarginTop = 100
        Me.m_MarginRight = 50
    End Sub

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        Me.BarItemWidth = 40
        Me.m_MarginLeft = p_BarLeftRightMargin
        Me.m_MarginTop = 100
        Me.m_MarginRight = 50
    End Sub

    ''<summary>
    ''获取CoordSystem的最小高度
    ''</summary>
    Public Overrides Function CalcMinHeight(ByVal nBarItemCount As Integer) As Integer

        ' The minimum height ignores the bar count and is only the top plus the bottom margin.
        Return Me.m_MarginTop + Me.m_MarginBottom

    End Function

    ''<summary>
    ''获取CoordSystem的合适的最小宽度
    ''</summary>
    Public Overrides Function CalcMinWidth(ByVal nBarItemCount As Integer) As Integer
        Dim lBarWidth As Integer

        lBarWidth = p_MinBarWidth
        If Not Me.AutoResizeBarItem Then
            lBarWidth = Me.BarItemWidth
        End If
        ' Example with 5 auto-resized bars: 20 + 50 + 22*5 + 8*4 + 40 = 252, where 8 is the gap
        ' between adjacent bars.
        Return Me.m_MarginLeft + Me.m_MarginRight _
               + (lBarWidth) * nBarItemCount + 8 * (nBarItemCount - 1) + 40

    End Function



    ''<summary>
    '' 画文本，文本高度不够时上移Rect
    Private Sub pDrawCellText(ByVal e As ReportDrawArgs, ByVal sText As String, _
                               ByVal rcText As Rectangle, ByVal oStyle As Style, ByVal fStdTextHeight As Single)
        ' A rect shorter than fStdTextHeight is replaced by one of full height that ends at the
        ' original top.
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
            ' Scales fValue against rtMax; when rtMax is zero or less the result is 0 and no
            ' division is done.
            pGetBarHeight = lTotalHeight * (fValue / rtMax)
        Else
            pGetBarHeight = 0
        End If
    End Function


End Class
End Namespace
