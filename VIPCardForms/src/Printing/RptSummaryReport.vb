' Lays out one summary record as a report page: three stacked full-width vertical bar charts, then
' two half-width charts side by side, then a small read-only table of counts. OnPrintBody drives
' the whole layout. It calls CreateNewChart or CreateNewChartEx to place each chart below the
' previous one, and pAddBarItem to turn each child result into a bar. Every bar keeps its child
' result in Tag, so the click handler can open an enquiry dialog for the records behind that bar.
' The first three charts share one value scale from GetMaxValue, so their bar heights can be
' compared.
Imports lbBasicFunctions_V1.TBasicFunctions
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDrawEngine.dorteVel.Shapes
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Summary

Namespace Printing
Public Class RptSummaryReport
    Inherits CDrawPrintBase

    ''' <summary>
    ''' Set once by the constructor; every chart, bar and table line in OnPrintBody and GetMaxValue
    ''' reads from it, so it must not be Nothing when printing.
    ''' </summary>
    Dim m_SummaryReportRecord As VIPCardLibrary.Summary.CSummaryReportTbl.CSummaryReportRecord

    Public Sub New(ByVal oApp As VIPCardLibrary.TCommonApplicationLib, ByVal oSummaryReportRecord As VIPCardLibrary.Summary.CSummaryReportTbl.CSummaryReportRecord)
        MyBase.New(oApp, lbePrinterCateg.言标汇总表)
        m_SummaryReportRecord = oSummaryReportRecord
    End Sub

    ''' <summary>
    ''' Relies on pAddBarItem having stored a TChildResultBase in Tag; a bar with no tag is ignored.
    ''' </summary>
    Public Overrides Sub OnMouseClickChartBarItem(ByVal sender As Object, _
                       ByVal eItem As lbDrawEngine.dorteVel.Shapes.RptBarChartItem)
        Dim fChildItem As VIPCardLibrary.Summary.TChildResultBase
        With eItem
            fChildItem = .Tag
        End With
        If fChildItem Is Nothing Then Return
        Dim oNavigate As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate
        oNavigate = fChildItem.GetChildEnquiry

        ' Sales order header enquiries get the dedicated order enquiry form; any other navigation
        ' type falls back to the generic enquiry form.
        If TypeOf oNavigate Is VIPCardLibrary.Sales.Order.CSalesOrderHeaderEnquiry Then
            Dim frm As New frmNormalOrderEnquiry(fChildItem.GetChildEnquiry)
            frm.ShowDialog()
        Else
            Dim f As New frmCommonEnquiry(fChildItem.GetChildEnquiry)
            f.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' The first row seeds both maxima and later rows only raise them; for rows with QtyOrdered 3,
    ''' 7, 5 the result is 7. On an empty table the ByRef outputs keep whatever the caller passed
    ''' in.
    ''' </summary>
    Private Sub pGetMaxQtyAmount(ByRef oDT As DataTable, ByRef rtMaxQty As Double, ByRef rtMaxValue As Double)
        Dim oRow As DataRow
        For I As Integer = 0 To oDT.Rows.Count - 1
            oRow = oDT.Rows(I)
            If I = 0 Then
                rtMaxQty = oRow("QtyOrdered")
                rtMaxValue = oRow("LineAmountDiscount")
            Else
                If rtMaxQty < oRow("QtyOrdered") Then
                    rtMaxQty = oRow("QtyOrdered")
                End If
                If rtMaxValue < oRow("LineAmountDiscount") Then
                    rtMaxValue = oRow("LineAmountDiscount")
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a chart spanning the paper width minus both left margins, placed MarginTop below
    ''' nPrevBottom, with height 200 until the caller overrides it. For example, paper width 800 and
    ''' MarginLeft 40 give width 720. UserMaxValue pins the value scale so that charts given the
    ''' same maximum draw comparable bars.
    ''' </summary>
    Private Function CreateNewChart(ByVal oPage As RptPage, _
                                     ByVal sChartName As String, _
                                     ByVal nPrevBottom As Integer, _
                                     ByVal rtMaxValue As Double) As RptVBarChart
        Dim nLeft As Integer = MarginLeft
        Dim nHeight As Integer = 200
        Dim nWidth As Integer = CInt(oPage.Paper.Width - nLeft * 2)
        Dim nBarItemWidth As Integer = 100
        Dim oChart As New RptVBarChart(oPage, True, sChartName)
        oChart.Text = sChartName
        oChart.SetBounds(nLeft, nPrevBottom + MarginTop, nWidth, nHeight)
        OnFormatBarChart(oChart)
        oChart.AutoResizeBarItem = True
        oChart.BarItemWidth = nBarItemWidth


        oChart.UserMaxValue = rtMaxValue
        oChart.BarStyle.Interior.Color = g_App.CoreParameter.OutlineParams.金额图表柱颜色
        oChart.Style.Interior.Color = g_App.CoreParameter.OutlineParams.图表背景颜色
        oChart.Style.ForeColor = g_App.CoreParameter.OutlineParams.图表前景颜色
        oPage.Add(oChart)
        Return oChart
    End Function

    ''' <summary>
    ''' Same setup as CreateNewChart, but Left and Width are overwritten after SetBounds so the
    ''' caller can place narrower charts side by side.
    ''' </summary>
    Private Function CreateNewChartEx(ByVal oPage As RptPage, _
                                     ByVal sChartName As String, _
                                     ByVal nPrevBottom As Integer, _
                                     ByVal rtMaxValue As Double, _
                                     ByVal nLeft As Integer, _
                                     ByVal nWidth As Integer) As RptVBarChart
        Dim nChartLeft As Integer = MarginLeft
        Dim nHeight As Integer = 200
        Dim nChartWidth As Integer = CInt(oPage.Paper.Width - nChartLeft * 2)
        Dim nBarItemWidth As Integer = 100
        Dim oChart As New RptVBarChart(oPage, True, sChartName)
        oChart.Text = sChartName
        oChart.SetBounds(nChartLeft, nPrevBottom + MarginTop, nChartWidth, nHeight)
        OnFormatBarChart(oChart)
        oChart.AutoResizeBarItem = True
        oChart.BarItemWidth = nBarItemWidth
        oChart.UserMaxValue = rtMaxValue
        oChart.BarStyle.Interior.Color = g_App.CoreParameter.OutlineParams.金额图表柱颜色
        oChart.Style.Interior.Color = g_App.CoreParameter.OutlineParams.图表背景颜色
        oChart.Style.ForeColor = g_App.CoreParameter.OutlineParams.图表前景颜色
        oChart.Left = nLeft
        oChart.Width = nWidth
        oPage.Add(oChart)
        Return oChart
    End Function

    ''' <summary>
    ''' Returns the largest absolute value among total amount, total cash, stored value added and
    ''' stored value deducted. Totals of -500, 300, 200 and 100 give 500, so a negative total still
    ''' sizes the scale.
    ''' </summary>
    Private Function GetMaxValue() As Double
        Dim rt As Double = 0
        Dim nTryValue As Double

        rt = System.Math.Abs(m_SummaryReportRecord.I_SalesTotalAmount.Result)

        nTryValue = System.Math.Abs(m_SummaryReportRecord.I_SalesTotalCash.Result)
        If rt < nTryValue Then rt = nTryValue

        nTryValue = System.Math.Abs(m_SummaryReportRecord.I_StoredValAdded.Result)
        If rt < nTryValue Then rt = nTryValue

        nTryValue = System.Math.Abs(m_SummaryReportRecord.I_StoredValDeducted.Result)
        If rt < nTryValue Then rt = nTryValue

        Return rt

    End Function

    ''' <summary>
    ''' The bar height is the absolute value of Result, so negative results draw as positive bars;
    ''' the label comes from GetText.
    ''' </summary>
    Private Function pAddBarItem(ByVal oChart As RptVBarChart, _
                               ByVal oChildResult As TChildResultBase) As RptBarChartItem
        Dim oItem As New lbDrawEngine.dorteVel.Shapes.RptBarChartItem(oChildResult.GetText(), System.Math.Abs(oChildResult.Result))
        oItem.Tag = oChildResult
        oChart.Bars.AddObject(oItem)
        Return oItem

    End Function

    ''' <summary>
    ''' Clearing the shape list first keeps a repeated print from stacking a second set of charts on
    ''' the page; BeginUpdate here pairs with EndUpdate at the end.
    ''' </summary>
    Public Overrides Sub OnPrintBody()
        Dim oPage As RptPage = ActivePage()
        Dim oChart As RptVBarChart = Nothing
        Dim oItem As RptBarChartItem
        Dim oChildResult As TChildResultBase = Nothing

        oPage.ShapeList.Clear()
        oPage.Locked = True
        Dim nHeight As Integer
        Dim clrAlarmChartBarFore As Color
        Dim clrAlarmChartBarBack As Color

        Dim clrNormalChartBarFore As Color
        Dim clrNormalChartBarBack As Color

        clrAlarmChartBarFore = g_App.CoreParameter.OutlineParams.数量图表柱颜色
        clrAlarmChartBarBack = g_App.CoreParameter.OutlineParams.图表柱扣除汇总颜色

        clrNormalChartBarFore = g_App.CoreParameter.OutlineParams.金额图表柱颜色
        clrNormalChartBarBack = g_App.CoreParameter.OutlineParams.图表柱增加汇总颜色


        Dim nLeft As Integer = MarginLeft
        Dim nTop As Integer = MarginTop + OnGetConditionsHeight() + MarginTop


        nHeight = 200


        Dim nWidth As Integer = CInt(oPage.Paper.Width - nLeft * 2)
        Dim rtMaxValue As Double = 0
        Dim oSumItem As CSummaryItem = Nothing
        Dim rtAmtTot As Double = 0

        oPage.BeginUpdate()
        rtMaxValue = GetMaxValue()

        Dim oSummaryTable As RptTable

        With m_SummaryReportRecord
            OnDrawConditions(oPage)
            ' Recomputed after the conditions are drawn so the first chart starts below them.
            nTop = MarginTop + OnGetConditionsHeight() + MarginTop


            ' Splits the remaining body height into five bands after reserving nine margins and
            ' half the header offset. With BodyHeight 1000, nTop 100 and MarginTop 20: (1000 - 100
            ' - 180 - 50) / 5 = 134.
            nHeight = CInt((oPage.Paper.BodyHeight - nTop - MarginTop * 9 - nTop / 2) / 5)

            oChart = CreateNewChart(oPage, "收入汇总 ", nTop, rtMaxValue)
            oChart.Height = nHeight
            oChart.AutoResizeBarItem = True

            oItem = pAddBarItem(oChart, .I_SalesNormalAmount())
            oItem = pAddBarItem(oChart, .I_SalesCardAmount())
            oItem = pAddBarItem(oChart, .I_StoredValAmount())
            oItem = pAddBarItem(oChart, .I_StoredCountAmount())
            ' The member investment bar appears only when the registry setting enables it.
            If g_App.RegistryInfo.EnableMemberInvest = True Then
                oItem = pAddBarItem(oChart, .I_MemberInvestAmount())
            End If
            oItem = pAddBarItem(oChart, .I_MbrRejectedAmount())

            ' oItem is the rejected-amount bar just added, so the alarm colour applies to it; the
            ' total bar added next gets the normal colour instead.
            oItem.FillColor = clrAlarmChartBarFore
            oItem = pAddBarItem(oChart, .I_SalesTotalAmount())

            oItem.FillColor = clrNormalChartBarBack

            oChart = CreateNewChart(oPage, "现金收入", oChart.Bottom + MarginTop, rtMaxValue)
            oChart.Height = nHeight
            oChart.AutoResizeBarItem = True

            oItem = pAddBarItem(oChart, .I_SalesNormalCash)
            oItem = pAddBarItem(oChart, .I_SalesCardCash)
            oItem = pAddBarItem(oChart, .I_StoredValCash)
            oItem = pAddBarItem(oChart, .I_StoredCountCash)
            oItem = pAddBarItem(oChart, .I_MbrRejectedCash())
            ' Rejected and exchanged cash are each coloured right after being added, because oItem
            ' is reassigned by every pAddBarItem call.
            oItem.FillColor = clrAlarmChartBarFore
            oItem = pAddBarItem(oChart, .I_MbrExchangedCash())
            oItem.FillColor = clrAlarmChartBarFore

            oItem = pAddBarItem(oChart, .I_SalesTotalCash)
            oItem.FillColor = clrNormalChartBarBack

            oChart = CreateNewChart(oPage, "结算方式", oChart.Bottom + MarginTop, rtMaxValue)
            oChart.Height = nHeight

            oItem = pAddBarItem(oChart, .I_SalesTotalCash)

            oItem = pAddBarItem(oChart, .I_StoredValDeducted)

            oItem = pAddBarItem(oChart, .I_BankIncome)

            oItem = pAddBarItem(oChart, .I_ReplaceMoneyIncome)

            oItem = pAddBarItem(oChart, .I_OtherIncome)

            ' Half of the body width left after three margins, for two charts plus the gap between
            ' them. With BodyWidth 800 and nLeft 40: (800 - 120) / 2 = 340.
            Dim wt As Integer = CType(oPage.Paper.BodyWidth - nLeft * 3, Single) / 2

            ' This pair passes 0 instead of the shared maximum, so its scale is not tied to the
            ' three charts above.
            oChart = CreateNewChartEx(oPage, "积分变动", oChart.Bottom + MarginTop, 0, MarginLeft, wt)

            oItem = pAddBarItem(oChart, .I_StoredScoreAdded())
            oItem.FillColor = clrAlarmChartBarFore
            oItem = pAddBarItem(oChart, .I_StoredScoreDeducted())

            ' The first half-width chart's top is saved because CreateNewChartEx would place the
            ' second chart below the value it is given; resetting Top to t aligns the two charts.
            Dim t As Integer = oChart.Top

            ' Placed to the right of the first chart with a 10-unit gap.
            oChart = CreateNewChartEx(oPage, "储值变动", oChart.Top, 0, MarginLeft + oChart.Width + 10, wt)
            oChart.Top = t
            oItem = pAddBarItem(oChart, .I_StoredValAdded())
            oItem.FillColor = clrAlarmChartBarFore
            oItem = pAddBarItem(oChart, .I_StoredValDeducted())

            ' The table sits below the right-hand chart, one half-width column wide and half a
            ' band high. It is locked and not selectable, so it cannot be edited on the page.
            oSummaryTable = New RptTable(oPage.Root, True)
            oSummaryTable.Top = oChart.Bottom + MarginTop
            oSummaryTable.Size = New System.Drawing.Size(wt, CInt(nHeight / 2))
            oSummaryTable.ReadOnly = True
            oSummaryTable.Name = "其他"
            oSummaryTable.CanSelect = False
            oSummaryTable.CanMove = False
            oSummaryTable.Locked = True

            oPage.Add(oSummaryTable)
            Dim oControl As TChildResultBase

            oControl = .I_DeletedOrderCount()
            ' Each table line is the result's label, a full-width colon, and the raw Result with
            ' no absolute value applied.
            oSummaryTable.NewFiled(oControl.GetText & "：" & CStr(oControl.Result))
            oControl = .I_NewMemberCount()
            oSummaryTable.NewFiled(oControl.GetText & "：" & CStr(oControl.Result))
            oControl = .I_CountConsumedCt()
            oSummaryTable.NewFiled(oControl.GetText & "：" & CStr(oControl.Result))

        End With

        ' Closes the batch opened by BeginUpdate so the page redraws once with all shapes.
        oPage.EndUpdate(True)

    End Sub

    ''' <summary>
    ''' Builds a period key from the row's YearID and MonthID columns through CPerioTbl.gPeriodKey.
    ''' </summary>
    Private Function GetPerioKey(ByVal oRow As DataRow) As Integer
        Return VIPCardLibrary.Sys.CPerioTbl.gPeriodKey(oRow("YearID"), oRow("MonthID"))
    End Function

    ''' <summary>
    ''' Left empty: all drawing for this report happens in OnPrintBody.
    ''' </summary>
    Public Overrides Sub OnPrintPage(ByVal oPage As RptPage)

    End Sub
End Class
End Namespace
