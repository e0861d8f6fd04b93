' Draws two horizontal bar-chart sections of score totals per shop. One section covers records
' with positive StoredScoreQty and the other covers negative ones. Clicking a bar opens a member
' list for that shop. RptScroreHistory reads the shop list once in its constructor, builds one
' grouped query per sign through GetMainSql, and lays out at most thirty bars per page, putting
' the deduction chart under the addition chart when the page has room. RptShopMemberQty is the
' drill-down report: its constructors set a shop filter on the member enquiry, OnBeforeDocs
' defines the columns, and OnPrintBody prints one grid row per member.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports lbDrawEngine.dorteVel.Shapes
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess

Namespace Printing
    Public Class RptScroreHistory
        Inherits CDrawPrintBase

        Public Sub New(ByVal oApp As TVIPCardApplicationLib)
            MyBase.New(oApp, lbePrinterCateg.Categ_Chart)
            ' Loads the user's shop key list once; GetMainSql turns it into the ShopID IN list, so
            ' the charts only cover those shops.
            m_ShopIntKeyVals = oApp.UserShopComboBoxFillItems(False)
        End Sub
        Private m_ShopIntKeyVals As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        ''' <summary>
        ''' Builds the per-shop total query for one sign of StoredScoreQty: current register, not
        ''' deleted, stored date inside the fixed range, shop in m_ShopIntKeyVals. abs() makes
        ''' deduction totals positive so both charts draw their bars the same way, and the ShopID
        ''' ordering becomes the bar order.
        ''' </summary>
        Private Function GetMainSql(ByVal bMoreThanZero As Boolean) As String
            Dim s As String = m_ShopIntKeyVals.GetWhereKeyList()
            Dim sWhere As String = " where RegisterID=" & App.RegisterID _
                & " and DeleteFlag=0" _
                & " and (StoredDate between '01/01/2000' and '12/31/2030')" _
                & " and " & IIf(bMoreThanZero, "StoredScoreQty>0", "StoredScoreQty<0") _
                & " and ShopID in (" & s & ")"

            Dim rr As String = "select ShopID,sum(abs(StoredScoreQty)) as TotalScoreQty" _
                & " from  Sales_MemberStoredValHistory" & sWhere _
                & " group by ShopID order by ShopID"

            Return rr
        End Function
        Public Overrides Sub OnPrintBody()

            Dim rr As String = GetMainSql(True)
            Dim tb As DataTable = App.DB.GetDataTable(rr)


            ' Both loops share the page, chart and counter variables, so the deduction section
            ' continues where the addition section stopped; nTopDiv is the margin around and
            ' between charts.
            Dim nPerPageRows As Integer = 30
            Dim nPerPageCounter As Integer = 0
            Dim oPage As RptPage = Nothing
            Dim oBarChart As RptHBarChart = Nothing
            Dim oBarItem As RptBarChartItem
            Dim rw As DataRow
            Dim nChartHeight As Integer = 0
            Dim nTopDiv As Integer = 20
            Dim nLast As Integer = 0
            Dim nLastTop As Integer = nTopDiv

            Dim h As Integer

            For h = 0 To tb.Rows.Count - 1
                ' A new page and chart start at the first row and again each time thirty bars have
                ' been filled.
                If h = 0 OrElse nPerPageCounter >= nPerPageRows Then
                    oPage = NewPage()
                    oBarChart = NewBarChart(oPage, "Add" & h)
                    oBarChart.Text = "增加积分"
                    ' The chart is sized only for the bars it will hold: with 45 rows, page one
                    ' gets CalcMinHeight(30), and at h=30 page two gets CalcMinHeight(15), each
                    ' plus the 20 margin.
                    If tb.Rows.Count - h > nPerPageRows Then
                        nChartHeight = oBarChart.CalcMinHeight(nPerPageRows) + nTopDiv
                    Else
                        nChartHeight = oBarChart.CalcMinHeight(tb.Rows.Count - h) + nTopDiv
                    End If
                    oBarChart.SetBounds(nTopDiv, nTopDiv, oPage.Width - (nTopDiv * 2), nChartHeight)
                    oPage.Add(oBarChart)
                    nPerPageCounter = 0
                    ' Where a following chart may start, 20 below this chart's bottom; only the
                    ' first deduction chart reads it.
                    nLastTop = oBarChart.Top + oBarChart.Height + nTopDiv
                End If

                rw = tb.Rows(h)
                ' The bar shows the shop name and the summed quantity; the ShopID kept in Key is
                ' what the click handler reads back.
                oBarItem = New RptBarChartItem(GetShopName(rw("ShopID")), rw("TotalScoreQty"))
                oBarItem.Key = NZN(rw("ShopID"))
                oBarChart.Bars.AddObject(oBarItem, -1)
                nPerPageCounter += 1
            Next


            rr = GetMainSql(False)
            tb = App.DB.GetDataTable(rr)

            Dim nLastSub As Integer
            For h = 0 To tb.Rows.Count - 1
                If h = 0 OrElse nPerPageCounter >= nPerPageRows Then
                    ' There is no page yet when the addition query returned no rows, and a full
                    ' page cannot take more bars; both cases start a fresh page with the chart at
                    ' the top margin and the counter reset. Otherwise the first deduction chart
                    ' goes below the addition chart.
                    If oPage Is Nothing OrElse nPerPageCounter >= nPerPageRows Then
                        oPage = NewPage()
                        nLastSub = nTopDiv
                        nPerPageCounter = 0
                    ElseIf nLastTop > 0 Then
                        nLastSub = nLastTop
                    Else
                        nLastSub = nTopDiv
                    End If

                    oBarChart = NewBarChart(oPage, "Sub" & h)
                    oBarChart.Text = "扣除积分"
                    ' Example: after 20 addition bars with 25 deduction rows, 25 exceeds the 10
                    ' free slots, so this chart is sized CalcMinHeight(10); after 10 bars the
                    ' counter reaches 30 and the other 15 go to a new page sized
                    ' CalcMinHeight(15).
                    If tb.Rows.Count - h > nPerPageRows - nPerPageCounter Then
                        nChartHeight = oBarChart.CalcMinHeight(nPerPageRows - nPerPageCounter) + nTopDiv
                    Else
                        nChartHeight = oBarChart.CalcMinHeight(tb.Rows.Count - h) + nTopDiv
                    End If
                    oBarChart.SetBounds(nTopDiv, nLastSub, oPage.Width - (nTopDiv * 2), nChartHeight)
                    oPage.Add(oBarChart)
                    ' When it shares a page, the deduction chart takes only the bars left of the thirty.

                End If

                rw = tb.Rows(h)
                oBarItem = New RptBarChartItem(GetShopName(rw("ShopID")), rw("TotalScoreQty"))
                oBarItem.Key = NZN(rw("ShopID"))
                oBarChart.Bars.AddObject(oBarItem, -1)
                nPerPageCounter += 1
            Next


        End Sub
        ''' <summary>
        ''' Adds nothing per page; all chart content is placed in OnPrintBody.
        ''' </summary>
        Public Overrides Sub OnPrintPage(ByVal oPage As RptPage)

        End Sub
        ''' <summary>
        ''' Opens the member list for the clicked bar's shop as a modal dialog, converting the Key
        ''' set in OnPrintBody back to the shop ID, and disposes the form once the dialog closes.
        ''' </summary>
        Public Overrides Sub OnMouseClickChartBarItem(ByVal sender As Object, ByVal eItem As RptBarChartItem)
            Dim prnItf As New RptShopMemberQty(CInt(TxtToNum(eItem.Key)))
            Dim fp As New frmCommonPrint(prnItf)

            fp.ShowDialog()
            fp.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Prints the members of one shop, optionally limited to a registration period, built on g_App
    ''' rather than a passed-in application object.
    ''' </summary>
    Public Class RptShopMemberQty
        Inherits CPrintBase


        Public Sub New(ByVal nShopID As Integer)
            MyBase.New(g_App, lbePrinterCateg.Categ_Common)

            m_ShopID = nShopID
            m_MemberTbl = New CMemberTbl(g_App, True, True)
            m_MainEnquiry = New CMemberMainEnquiry(m_MemberTbl)

            m_MainEnquiry.UserFilterWhere = "a.ShopID=" & nShopID

        End Sub
        ''' <summary>
        ''' Runs the single-argument constructor first, then replaces its filter with one that also
        ''' limits RegisterDate to the period's range.
        ''' </summary>
        Public Sub New(ByVal nShopID As Integer, ByVal oPeriod As VIPCardLibrary.Sys.CPerioTbl.CPerioRecord)
            Me.New(nShopID)
            m_Period = oPeriod
            m_MainEnquiry.UserFilterWhere = "a.ShopID=" & nShopID _
                & " and (a.RegisterDate " & oPeriod.GetBetweenAndSegment & ")"
        End Sub


        Protected m_MemberTbl As CMemberTbl
        Protected m_MainEnquiry As CMemberMainEnquiry
        Protected m_Form As frmProductInventoryEnquiry
        Protected m_ShopID As Integer = 0
        Private m_Period As VIPCardLibrary.Sys.CPerioTbl.CPerioRecord = Nothing

        Public ReadOnly Property ProductInventoryEnquiryTbl() As CMemberTbl
            Get
                Return m_MemberTbl
            End Get
        End Property
        ''' <summary>
        ''' Turns a shop ID into its display text through the ShopID field's combo items; the report
        ''' header uses it for the title.
        ''' </summary>
        Private Function GetShopName(ByVal nShopID As Integer) As String
            Return m_MemberTbl.Fields("ShopID").ComboBoxFillItems.GetValue(nShopID)
        End Function
        Private Function GetUnitName(ByVal nUnitID As Integer) As String
            Return m_MemberTbl.Fields("UnitID").ComboBoxFillItems.GetValue(nUnitID)
        End Function

        Public Overrides Sub OnBeforeDocs()


            ' Sets up the grid before printing: four column captions come from the member table
            ' fields and four from its member data table, each with one of the formats declared
            ' here.
            With vp
                Dim colFormatName As New NetPreview.lbnReport.lbcColumnFormat(NetPreview.lbnReport.lbeColumnDataType.cdtString, "<0.75/12", "<1/1")
                Dim colFormatLong As New NetPreview.lbnReport.lbcColumnFormat(NetPreview.lbnReport.lbeColumnDataType.cdtString, "<2/12", "<1/1")
                Dim colFormatPhoto As New NetPreview.lbnReport.lbcColumnFormat(NetPreview.lbnReport.lbeColumnDataType.cdtString, "<1.5/10", "<1/1")
                Dim colFormatMoney As New NetPreview.lbnReport.lbcColumnFormat(NetPreview.lbnReport.lbeColumnDataType.cdtMoney, ">1/10", "<1/1")

                .Columns.Add("CardNo", m_MemberTbl.Fields("CardNo").Text, colFormatPhoto)
                .Columns.Add("MemberName", m_MemberTbl.Fields("MemberName").Text, colFormatPhoto)
                .Columns.Add("MobilePhoneNo", m_MemberTbl.Fields("MobilePhoneNo").Text, colFormatPhoto)
                .Columns.Add("RegisterDate", m_MemberTbl.Fields("RegisterDate").Text, colFormatLong)
                Dim oDataTbl As CMemberDataTbl = m_MemberTbl.MemberDataTbl
                .Columns.Add("StoredValueAmount", oDataTbl.Fields("StoredValueAmount").Text, colFormatMoney)
                .Columns.Add("StoredScoreQty", oDataTbl.Fields("StoredScoreQty").Text, colFormatMoney)
                .Columns.Add("ConsumedAmount", oDataTbl.Fields("ConsumedAmount").Text, colFormatMoney)
                .Columns.Add("ConsumedCount", oDataTbl.Fields("ConsumedCount").Text, colFormatMoney)

            End With

        End Sub
        Public Overrides Sub OnPrintBody(ByVal oDrawer As NetPreview.lbnReport.lbcReportDrawer)
            ' Returns without printing anything when the table or preview object is missing.
            If m_MemberTbl Is Nothing Then Exit Sub
            If m_vp Is Nothing Then Exit Sub


            Dim dt As DataTable = m_MainEnquiry.GetDataTable()
            ' The caption row is printed first and made bold; after it, each enquiry row is loaded
            ' into the columns and printed as a normal row.
            Dim gr As NetPreview.lbnReport.Shapes.TGridRow = vp.Columns.Print(NetPreview.lbnReport.lbePrintOption.poCaption, Nothing)

            BoldReportRow(gr)
            Dim dblPerDemandQty As Double = 0
            Dim dblRestQty As Double = 0
            Dim dblPerOutQty As Double = 0
            Dim i As Integer
            For i = 0 To dt.Rows.Count - 1
                m_vp.Columns.GetValueFromDataTbl(dt, i)
                m_vp.Columns.Print(NetPreview.lbnReport.lbePrintOption.poNormal, Nothing)

            Next
        End Sub
        Public Overrides Sub OnPrintReportFooter(ByVal oFooter As NetPreview.lbnReport.lbcFooter)

        End Sub
        Public Overrides Sub OnPrintReportHeader(ByVal oHeader As NetPreview.lbnReport.lbcHeader)
            Dim sTopic As String = ""
            ' The header is made 1.2 times one row's height, and the title carries the shop's name
            ' as its second text.
            oHeader.Height = oHeader.GetRowHeight * 1.2
            With vp.Drawer
                .AddReportTitle("会员列表", GetShopName(m_ShopID), 0)
            End With

        End Sub

    End Class
End Namespace
