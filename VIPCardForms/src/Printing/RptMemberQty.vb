' Prints a horizontal bar chart of member counts per shop, limited to the shops the current user
' may select, and opens a per-shop report when a bar is clicked. OnPrintBody runs one grouped
' count query and spreads the result rows over pages, with at most 30 bars per page and a new
' chart on each page. Each bar carries its shop ID in Key, and OnMouseClickChartBarItem reads it
' back to build the drill-down report.
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDrawEngine.dorteVel.Shapes
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary

Namespace Printing
Public Class RptMemberQty
    Inherits CDrawPrintBase

    Private m_ShopTbl As CShopTbl

    Private m_ShopIntKeyVals As TIntKeyValueList
    Public Sub New(ByVal oApp As TVIPCardApplicationLib)
        MyBase.New(oApp, lbePrinterCateg.Sales)
        ' The user's shop list is taken once here, and OnPrintBody turns it into the ShopID IN
        ' list of the query.
        m_ShopIntKeyVals = oApp.UserShopComboBoxFillItems(False)
    End Sub

    Public Overrides Sub OnPrintBody()
        Dim strFilter As String = m_ShopIntKeyVals.GetWhereKeyList()
        Dim strWhere As String = " where RegisterID=" & App.RegisterID & _
        " and DeleteFlag=0 and ShopID in (" & strFilter & ")"
        Dim strSQL As String
        strSQL = "select ShopID,count(*) as CC from Sales_Member" & _
            strWhere & " group by ShopID order by ShopID"
        Dim dtb As DataTable = App.DB.GetDataTable(strSQL)
        Dim nEachPageQty As Integer = 30
        Dim nBarChartItemQty As Integer = 0
        Dim oBarChart As RptHBarChart = Nothing
        Dim oBar As RptBarChartItem
        Dim oDataRow As DataRow
        Dim nBarChartGap As Integer = 20
        Dim nBarChartHei As Integer = 0
        For i As Integer = 0 To dtb.Rows.Count - 1
            ' A chart starts on the first row and whenever the current chart already holds 30
            ' bars. For example, 45 shops give a 30-bar chart on the active page and a 15-bar
            ' chart on a new page. With no rows, no chart is added.
            If i = 0 OrElse nBarChartItemQty >= nEachPageQty Then
                Dim oPage As RptPage
                If i = 0 Then
                    oPage = ActivePage()
                Else
                    oPage = NewPage()
                End If
                oBarChart = NewBarChart(oPage, "C" & i)
                oBarChart.Text = "会员数量"
                ' The height covers only the bars this chart will receive, plus the gap, so the
                ' chart on the last page can be shorter.
                If dtb.Rows.Count - i > nEachPageQty Then
                    nBarChartHei = oBarChart.CalcMinHeight(nEachPageQty) + nBarChartGap
                Else
                    nBarChartHei = oBarChart.CalcMinHeight(dtb.Rows.Count - i) + nBarChartGap
                End If
                oBarChart.SetBounds(nBarChartGap, nBarChartGap, oPage.Width - nBarChartGap * 2, nBarChartHei)
                oPage.Add(oBarChart)
                nBarChartItemQty = 0

            End If
            oDataRow = dtb.Rows(i)
            oBar = New RptBarChartItem(GetShopName(CType(oDataRow("ShopID"), Integer)), CType(oDataRow("CC"), Double))
            ' The shop ID is kept on the bar so the click handler can turn it back into an integer
            ' for RptShopMemberQty.
            oBar.Key = NZN(oDataRow("ShopID"))
            oBarChart.Bars.AddObject(oBar, -1)
            nBarChartItemQty += 1
        Next
    End Sub

    Public Overrides Sub OnPrintPage(ByVal oPage As lbDrawEngine.dorteVel.Shapes.RptPage)

    End Sub

    Public Overrides Sub OnMouseClickChartBarItem(ByVal sender As Object, ByVal eItem As lbDrawEngine.dorteVel.Shapes.RptBarChartItem)
        Dim ofrm As frmCommonPrint
        Dim rpt As New RptShopMemberQty(CInt(TxtToNum(eItem.Key)))
        ofrm = New frmCommonPrint(rpt)
        ofrm.ShowDialog()
    End Sub

End Class


End Namespace
