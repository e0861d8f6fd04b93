' Prints a count-recharge ticket for one sales order. OnBeforeDocs records the row height and
' defines four columns. OnPrintBody writes the header lines, then the detail table between two
' separators, then the total, operator, order number, time and footer. Unlike the card-sale
' ticket, it shows this order's score together with the member's overall score, and it prints the
' separator and column heading even when the order has no detail rows.
Imports FormatTools
Imports lbnPrintHelper
Imports NetPreview
Imports NetPreview.lbnReport

Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Namespace Printing.Operations
    Public Class CStoreCountPrint
        Inherits CSmallTicketPrintBase

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oSalesOrderHeaderRecord)

        End Sub

        Public Overrides Sub OnBeforeDocs()
            With vp
                ' This must run before OnPrintBody, which restores the drawer to this height.
                m_DefaultRowHeight = .Drawer.GetRowHeight

                Dim col1 As New lbcColumnFormat(lbeColumnDataType.Str, "<1/5")
                Dim col2 As New lbcColumnFormat(lbeColumnDataType.Str, "<2/5")
                Dim col3 As New lbcColumnFormat(lbeColumnDataType.Str, ">1/5")

                ' These keys must match the keys written in OnCopyValuesToColumns.
                .Columns.Add("ProductName", "产品名称", col2)
                .Columns.Add("UnitPriceDiscount", "单价", col1)
                .Columns.Add("QtyOrdered", "数量", col1)
                .Columns.Add("LineAmountDiscount", "金额", col3)
            End With


        End Sub

        Public Overrides Sub OnPrintBody(ByVal oDrawer As lbnReport.lbcReportDrawer)
            If m_SalesOrderHeaderRecord Is Nothing Then Exit Sub
            If m_vp Is Nothing Then Exit Sub

            Dim s As String = ""
            Dim oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
            Dim oOrderDetailTbl As CSalesOrderDetailTbl

            Dim oDr As lbnReport.lbcReportDrawer = vp.Drawer
            oDr.RowHeight = m_DefaultRowHeight

            s = GetLtdName()
            oDr.AddTable(s).Items(0).Style.Font.FontStyle = FontStyle.Bold

            s = "店面：" & GetOpShopName()
            oDr.AddTable(s)

            ' Fetched once and cached; its data record supplies the total score printed below.
            Dim oMemberRecord As CMemberTbl.CMemberRecord = GetMemberRecord()

            s = "单据类型：" & GetOrderTypeText()
            oDr.AddTable(s)

            oDr.AddTable("会员卡号：" & oMemberRecord.CardNo)
            oDr.AddTable("会员名称：" & oMemberRecord.MemberName)
            ' This order's score is concatenated without formatting, unlike the FormatNumber1 call
            ' used on the card-sale ticket.
            oDr.AddTable("本次积分：" & SalesOrderHeaderRecord.StoredScoreQty)


            ' Read from the member's data record. For an order with MemberID 0 or less, this
            ' prints 0.
            oDr.AddTable("总积分： " & oMemberRecord.MemberDataRecord.StoredScoreQty)


            ' The separator and heading print unconditionally, so an order without detail rows
            ' still shows an empty table.
            Me.OnAddSeperatorLine()
            oDr.Columns.Print(lbnReport.lbePrintOption.Head)

            oOrderDetailTbl = SalesOrderHeaderRecord.OrderDetailTbl
            For i As Integer = 0 To oOrderDetailTbl.Rows.UBound
                oOrderDetailRecord = CType(oOrderDetailTbl.Rows(i), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                ' Each item takes two lines: its name on its own line, then the row of code,
                ' price, quantity and amount.
                oDr.AddTable(oOrderDetailRecord.ProductName)
                OnCopyValuesToColumns(oDr.Columns, oOrderDetailRecord)
                oDr.Columns.Print()
            Next


            OnAddSeperatorLine()

            oDr.AddTable("充次总金额：" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TotalAmountDiscount))


            oDr.AddTable("操作员：" & GetOpUserName)

            oDr.AddTable("单号：" & SalesOrderHeaderRecord.OrderNumber)

            oDr.AddTable("消费时间:" & Format(SalesOrderHeaderRecord.OrderDate, "yyyy/MM/dd HH:mm"))

            If IfPrintEndLine() Then
                oDr.AddTable(GetFooterText)
            End If


        End Sub

        ''' <summary>
        ''' The product code goes into the ProductName column because the name is already printed on
        ''' the line above.
        ''' </summary>
        Protected Overridable Sub OnCopyValuesToColumns(ByVal oColumns As lbnReport.lbcColumns, ByVal oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            oColumns("ProductName").Value = oOrderDetailRecord.ProductCode
            oColumns("UnitPriceDiscount").Value = CFormat.FormatNumber2(oOrderDetailRecord.UnitPriceDiscount)
            oColumns("QtyOrdered").Value = oOrderDetailRecord.QtyOrdered
            oColumns("LineAmountDiscount").Value = CFormat.FormatNumber2(oOrderDetailRecord.LineAmountDiscount)
        End Sub
    End Class
End Namespace
