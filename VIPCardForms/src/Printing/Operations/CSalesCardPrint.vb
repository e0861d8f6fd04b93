' Prints a member-card sale ticket for one sales order. OnBeforeDocs records the default row
' height and defines four detail columns. OnPrintBody then writes the ticket from top to bottom,
' using the order record held by CSmallTicketPrintBase and that class's helpers for the member
' lookup, order-type text and separator lines.
Imports FormatTools
Imports lbnPrintHelper
Imports NetPreview
Imports NetPreview.lbnReport

Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Namespace Printing.Operations
    Public Class CSalesCardPrint
        Inherits CSmallTicketPrintBase

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oSalesOrderHeaderRecord)

        End Sub

        Public Overrides Sub OnBeforeDocs()
            With vp
                ' Saved here so that OnPrintBody can reset the drawer to this height. If
                ' OnPrintBody ran first, the field would still hold its initial 0.
                m_DefaultRowHeight = .Drawer.GetRowHeight

                Dim col1 As New lbcColumnFormat(lbeColumnDataType.Str, "<1/5")
                Dim col2 As New lbcColumnFormat(lbeColumnDataType.Str, "<2/5")
                Dim col3 As New lbcColumnFormat(lbeColumnDataType.Str, ">1/5")

                ' The fractions in the four formats are 2/5, 1/5, 1/5 and 1/5, which add up to
                ' 5/5. The keys added here must match the keys that OnCopyValuesToColumns writes
                ' to.
                .Columns.Add("ProductName", "产品名称", col2)
                .Columns.Add("UnitPriceDiscount", "单价", col1)
                .Columns.Add("QtyOrdered", "数量", col1)
                .Columns.Add("LineAmountDiscount", "金额", col3)
            End With


        End Sub

        Public Overrides Sub OnPrintBody(ByVal oDrawer As lbnReport.lbcReportDrawer)
            ' Without an order or a preview object, the body stays empty instead of failing.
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

            Dim oMemberRecord As CMemberTbl.CMemberRecord = GetMemberRecord()

            s = "单据类型：" & GetOrderTypeText()
            oDr.AddTable(s)

            ' When the order's MemberID is 0 or less, GetMemberRecord builds a walk-in placeholder
            ' record, so these lines still have a record to read.
            oDr.AddTable("会员卡号：" & oMemberRecord.CardNo)
            oDr.AddTable("会员名称：" & oMemberRecord.MemberName)
            ' The opening stored value and score are read from the order header, not from the
            ' member's data record.
            oDr.AddTable("初始储值：" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.StoredValueAmount))
            oDr.AddTable("初始积分：" & CFormat.FormatNumber1(m_SalesOrderHeaderRecord.StoredScoreQty))


            oOrderDetailTbl = SalesOrderHeaderRecord.OrderDetailTbl
            ' With no detail rows, the first separator and the column heading are skipped and the
            ' ticket goes straight to the closing separator.
            If oOrderDetailTbl.Rows.Count > 0 Then
                Me.OnAddSeperatorLine()
                oDr.Columns.Print(lbnReport.lbePrintOption.Head)
                For i As Integer = 0 To oOrderDetailTbl.Rows.UBound
                    oOrderDetailRecord = CType(oOrderDetailTbl.Rows(i), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                    oDr.AddTable(oOrderDetailRecord.ProductName)
                    OnCopyValuesToColumns(oDr.Columns, oOrderDetailRecord)
                    oDr.Columns.Print()
                Next
            End If

            Me.OnAddSeperatorLine()

            oDr.AddTable("售卡金额：" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TotalAmountDiscount))

            oDr.AddTable("操作员：" & GetOpUserName)

            oDr.AddTable("单号：" & SalesOrderHeaderRecord.OrderNumber)

            oDr.AddTable("消费时间:" & Format(SalesOrderHeaderRecord.OrderDate, "yyyy/MM/dd HH:mm"))

            If IfPrintEndLine() Then
                oDr.AddTable(GetFooterText)
            End If


        End Sub

        ''' <summary>
        ''' The product name has already been printed on the line above, so the ProductName column
        ''' receives the product code instead. Price and amount pass through FormatNumber2, while
        ''' quantity is passed unformatted.
        ''' </summary>
        Protected Overridable Sub OnCopyValuesToColumns(ByVal oColumns As lbnReport.lbcColumns, ByVal oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            oColumns("ProductName").Value = oOrderDetailRecord.ProductCode
            oColumns("UnitPriceDiscount").Value = CFormat.FormatNumber2(oOrderDetailRecord.UnitPriceDiscount)
            oColumns("QtyOrdered").Value = oOrderDetailRecord.QtyOrdered
            oColumns("LineAmountDiscount").Value = CFormat.FormatNumber2(oOrderDetailRecord.LineAmountDiscount)

        End Sub

    End Class
End Namespace
