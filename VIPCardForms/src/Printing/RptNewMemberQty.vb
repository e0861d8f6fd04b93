' Prints per-shop counts of members registered within a given period, as bar charts with up to 30
' bars per page, limited to the user's shops. It pages bars the same way as the plain member count
' report and adds a RegisterDate condition taken from the period record to the query. Clicking a
' bar opens the per-shop report for that shop and the same period.
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDrawEngine.dorteVel.Shapes
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sys

Namespace Printing

Public Class RptNewMemberQty
    Inherits CDrawPrintBase

    Private m_ShopTbl As CShopTbl
    ''' <summary>
    ''' This period filters RegisterDate and is handed on to the drill-down report. OnPrintBody
    ''' calls into it, so a period must be supplied.
    ''' </summary>
    Private m_Period As CPerioTbl.CPerioRecord = Nothing
    Private m_ShopIntKeyVals As TIntKeyValueList
    Public Sub New(ByVal oApp As TVIPCardApplication, ByVal oPeriod As CPerioTbl.CPerioRecord)
        MyBase.New(oApp, lbePrinterCateg.Sales)
        m_Period = oPeriod
        m_ShopIntKeyVals = oApp.UserShopComboBoxFillItems(False)
    End Sub

    Public ReadOnly Property Period() As CPerioTbl.CPerioRecord
        Get
            Return m_Period
        End Get
    End Property

    Public Overrides Sub OnPrintBody()
        Dim strFilter As String = m_ShopIntKeyVals.GetWhereKeyList()
        ' The period's segment follows RegisterDate inside parentheses, so whatever it returns is
        ' combined with the other conditions as one condition.
        Dim strWhere As String = " where RegisterID=" & App.RegisterID & _
          " and DeleteFlag=0 and (RegisterDate " & m_Period.GetBetweenAndSegment() & _
          ") and ShopID in (" & strFilter & ")"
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
            ' A new chart starts every 30 bars, and the first chart goes on the active page. When
            ' the query returns no rows, nothing is drawn.
            If i = 0 OrElse nBarChartItemQty >= nEachPageQty Then
                Dim oPage As RptPage
                If i = 0 Then
                    oPage = ActivePage()
                Else
                    oPage = NewPage()
                End If
                oBarChart = NewBarChart(oPage, "C" & i)
                oBarChart.Text = "新增会员数量"
                ' Sizes the chart for the bars left on this page, so the last page's chart fits
                ' fewer bars.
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
            oBar.Key = NZN(oDataRow("ShopID"))
            oBarChart.Bars.AddObject(oBar, -1)
            nBarChartItemQty += 1
        Next
    End Sub

    Public Overrides Sub OnPrintPage(ByVal oPage As lbDrawEngine.dorteVel.Shapes.RptPage)

    End Sub

    Public Overrides Sub OnMouseClickChartBarItem(ByVal sender As Object, ByVal eItem As lbDrawEngine.dorteVel.Shapes.RptBarChartItem)
        Dim ofrm As frmCommonPrint
        ' The shop ID comes back from the bar's Key. The form is disposed in Finally even if the
        ' dialog throws.
        Dim rpt As New RptShopMemberQty(CInt(TxtToNum(eItem.Key)), m_Period)
        ofrm = New frmCommonPrint(rpt)
        Try
            ofrm.ShowDialog()
        Finally
            ofrm.Dispose()
        End Try
    End Sub
End Class

End Namespace
