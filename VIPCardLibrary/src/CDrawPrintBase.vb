Imports lbDrawEngine
Imports lbDrawEngine.dorteVel.Shapes
Imports VIPCardLibrary.Enums

''' <summary>
''' A chart report drawn on the drawing engine's pages: the host window hands over its page
''' control (PageCtl) and calls OnPrintBody; the subclasses add charts to pages (NewPage,
''' NewBarChart), the condition lines (AddCondtionText) head the pages, and a click on a bar goes
''' to OnMouseClickChartBarItem.
''' </summary>
Public Class CDrawPrintBase
    Protected ReadOnly m_App As TVIPCardApplicationLib
    Private ReadOnly m_PrinterCateg As lbePrinterCateg
    Private WithEvents m_PageCtl As NetPageCtl
    Private ReadOnly m_Conditions As New List(Of String)
    Protected Const C_ConditionLineHeight As Integer = 20

    Public MarginTop As Integer = 10
    Public MarginLeft As Integer = 20

    Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal ePrinterCateg As lbePrinterCateg)
        m_App = oApp
        m_PrinterCateg = ePrinterCateg
    End Sub

    Public ReadOnly Property App() As TVIPCardApplicationLib
        Get
            Return m_App
        End Get
    End Property

    ''' <summary>The page control the report is drawn on (set by the host window).</summary>
    Public Property PageCtl() As NetPageCtl
        Get
            Return m_PageCtl
        End Get
        Set(ByVal value As NetPageCtl)
            m_PageCtl = value
        End Set
    End Property

    ''' <summary>A line telling the user the report's conditions (date range, shop…).</summary>
    Public Sub AddCondtionText(ByVal sText As String)
        m_Conditions.Add(sText)
    End Sub

    Public Function ActivePage() As RptPage
        Return m_PageCtl.ActivePage
    End Function

    Public Function NewPage() As RptPage
        Dim oPage As RptPage = m_PageCtl.CreatePage()
        m_PageCtl.AttachPage(oPage)
        OnPrintPage(oPage)
        Return oPage
    End Function

    ''' <summary>
    ''' Sizes the active page to its content: as wide as the content ending at ptLocation + szContent
    ''' with the left margin again on the right, and at least as high as the content.
    ''' </summary>
    Public Sub AdjustCurPageSize(ByVal ptLocation As Point, ByVal szContent As Size)
        Dim oPage As RptPage = ActivePage()
        If oPage Is Nothing Then Return
        Dim fWidth As Single = ptLocation.X + szContent.Width + MarginLeft
        Dim fHeight As Single = Math.Max(oPage.Paper.PageSize.Height, ptLocation.Y + szContent.Height + MarginTop)
        oPage.Paper.SetPaper(lbDrawEngine.dorteVel.Shapes.lbePaperType.USER, fWidth, fHeight)
    End Sub

    Public Function NewBarChart(ByVal oPage As RptPage, ByVal sName As String) As RptHBarChart
        Dim oChart As New RptHBarChart(oPage, True, sName)
        OnFormatBarChart(oChart)
        Return oChart
    End Function

    Protected Function GetShopName(ByVal nShopID As Integer) As String
        Return m_App.AllShopComboBoxFillItems.GetValue(nShopID)
    End Function

    Public Overridable Sub OnPrintBody()
    End Sub

    ''' <summary>A page was added to the report.</summary>
    Public Overridable Sub OnPrintPage(ByVal oPage As RptPage)
    End Sub

    Public Overridable Sub OnMouseClickChartBarItem(ByVal sender As Object, ByVal eItem As RptBarChartItem)
    End Sub

    ''' <summary>The chart colours of the core parameters.</summary>
    Protected Overridable Sub OnFormatBarChart(ByVal oChart As RptChartBase)
        With m_App.CoreParameter.OutlineParams
            oChart.BarStyle.Interior.Color = .金额图表柱颜色
            oChart.Style.Interior.Color = .图表背景颜色
            oChart.Style.ForeColor = .图表前景颜色
        End With
    End Sub

    ''' <summary>The height the condition lines take at the top of a page.</summary>
    Protected Overridable Function OnGetConditionsHeight() As Integer
        Return m_Conditions.Count * C_ConditionLineHeight
    End Function

    ''' <summary>Writes the condition lines at the top of the page.</summary>
    Protected Overridable Sub OnDrawConditions(ByVal oPage As RptPage)
        For i As Integer = 0 To m_Conditions.Count - 1
            Dim oText As New RptTextBox(m_PageCtl, True)
            oText.Text = m_Conditions(i)
            oText.SetBounds(MarginLeft, MarginTop + i * C_ConditionLineHeight, CInt(oPage.Paper.Width) - MarginLeft * 2, C_ConditionLineHeight)
            oPage.Add(oText)
        Next
    End Sub

    Private Sub m_PageCtl_MouseClickChartBarItem(ByVal sender As Object, ByVal eItem As RptBarChartItem) Handles m_PageCtl.MouseClickChartBarItem
        OnMouseClickChartBarItem(sender, eItem)
    End Sub
End Class
