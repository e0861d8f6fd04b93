' Prints the normal consumption small ticket for a member's sales order. OnBeforeDocs caches the
' row height and defines four columns for product, discounted unit price, quantity and discounted
' line amount. OnPrintBody prints the shop and member header with points and card balance, then a
' caption row. Each order detail follows as a name row and a value row, then the amount due, paid
' and change lines, the operator, order number, time and an optional footer. OnCopyValuesToColumns
' maps each detail onto the columns and can be overridden.
Imports NetPreview.lbnReport
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Namespace Printing.Operations

    Public Class CNormalConsumePrint
        Inherits CSmallTicketPrintBase

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oSalesOrderHeaderRecord)
        End Sub

        Public Overrides Sub OnBeforeDocs()
            With vp
                ' OnPrintBody resets the drawer to this cached height before it draws, so every
                ' ticket starts from the same row height.
                m_DefaultRowHeight = .Drawer.GetRowHeight
                Dim oFormat_Qty As lbcColumnFormat = New lbcColumnFormat(lbeColumnDataType.Money, "<2/10", "000000")
                Dim oFormat_Name As lbcColumnFormat = New lbcColumnFormat(lbeColumnDataType.Money, "<3/10", "000000")
                Dim oFormat_Money As lbcColumnFormat = New lbcColumnFormat(lbeColumnDataType.Money, ">2/10", "000000")
                Dim oFormat_Price As lbcColumnFormat = New lbcColumnFormat(lbeColumnDataType.Money, ">2.5/10", "000000")
                .Columns.Add("ProductName", "产品名称", oFormat_Name)
                .Columns.Add("UnitPriceDiscount", "单价", oFormat_Price)
                .Columns.Add("QtyOrdered", "数量", oFormat_Qty)
                .Columns.Add("LineAmountDiscount", "金额", oFormat_Money)
            End With
        End Sub

        Public Overrides Sub OnPrintBody(ByVal oDrawer As lbcReportDrawer)

            If m_SalesOrderHeaderRecord Is Nothing Then Exit Sub
            If m_vp Is Nothing Then Exit Sub
            Dim sText As String = ""
            With vp.Drawer
                .RowHeight = m_DefaultRowHeight
                sText = GetLtdName()
                .AddTable(sText, "<1/1", "000000").Items(0).Style.Font.FontStyle = Drawing.FontStyle.Bold

                sText = "店面：" & GetOpShopName()
                .AddTable(sText, "<1/1", "000000")

                Dim oMemberRecord As CMemberTbl.CMemberRecord = GetMemberRecord()
                ' GetDetail is called on the member's data record before its points and balance
                ' are read below, so those lines use what it loads.
                oMemberRecord.MemberDataRecord.GetDetail()

                sText = "单据类型：" & GetOrderTypeText()
                .AddTable(sText, "<1/1", "000000")

                .AddTable("会员卡号:" & oMemberRecord.CardNo, "<1/1", "000000")
                .AddTable("会员名称:" & oMemberRecord.MemberName, "<1/1", "000000")
                ' This line shows the order's own stored score, while the total on the next line
                ' comes from the member's data record.
                .AddTable("本次积分:" & SalesOrderHeaderRecord.StoredScoreQty, "<1/1", "000000")
                .AddTable("总积分: " & oMemberRecord.MemberDataRecord.StoredScoreQty, "<1/1", "000000")
                .AddTable("卡余额:" & CFormat.FormatMoney(oMemberRecord.MemberDataRecord.StoredValueAmount), "<1/1", "000000")
                OnAddSeperatorLine()

                ' Column captions are printed once as the heading; each detail then prints its
                ' name row and a value row.
                .Columns.Print(lbePrintOption.Caption, Nothing)
                Dim oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
                Dim oDetailTbl As CSalesOrderDetailTbl = SalesOrderHeaderRecord.OrderDetailTbl
                Dim i As Integer
                For i = 0 To oDetailTbl.Rows.UBound
                    oDetailRecord = oDetailTbl.Rows(i)
                    .AddTable(oDetailRecord.ProductName, "<1/1", "000000")
                    OnCopyValuesToColumns(.Columns, oDetailRecord)
                    .Columns.Print(lbePrintOption.Value, Nothing)
                Next
                OnAddSeperatorLine()

                .AddTable("应付:" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TotalAmountDiscount), "<1/1", "000000")
                ' The paid figure is the discounted total plus the order's remaining-money value,
                ' which also prints as the change. For example, a total of 95.00 with 5.00
                ' remaining prints 100.00 paid and 5.00 change.
                sText = "现付:" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TotalAmountDiscount + m_SalesOrderHeaderRecord.TmpMemberRemainMoney) & "|" & _
                        "找零:" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TmpMemberRemainMoney)
                ' The text and both format strings each hold two '|'-separated parts, putting the
                ' paid and change figures side by side in one row.
                .AddTable(sText, "<3/6|<3/6", "000000|000000")
                .AddTable("操作员:" & GetOpUserName, "<1/1", "000000")
                .AddTable("单号:" & SalesOrderHeaderRecord.OrderNumber, "<1/1", "000000")
                .AddTable("消费时间:" & Format(SalesOrderHeaderRecord.OrderDate, "yyyy/MM/dd HH:mm"), "<1/1", "000000")

                If IfPrintEndLine() Then
                    .AddTable(GetFooterText(), "<1/1", "000000")
                End If

            End With
        End Sub

        Protected Overridable Sub OnCopyValuesToColumns(ByVal oColumns As lbcColumns, ByVal oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            oColumns("ProductName").Value = oOrderDetailRecord.ProductCode
            oColumns("UnitPriceDiscount").Value = CFormat.FormatNumber2(oOrderDetailRecord.UnitPriceDiscount)
            ' Unlike the counted ticket, quantity is passed through unrounded, while price and
            ' line amount are formatted with CFormat.FormatNumber2.
            oColumns("QtyOrdered").Value = oOrderDetailRecord.QtyOrdered
            oColumns("LineAmountDiscount").Value = CFormat.FormatNumber2(oOrderDetailRecord.LineAmountDiscount)
        End Sub

    End Class

End Namespace
