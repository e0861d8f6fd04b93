' Prints a counted-consumption small ticket for one sales order through the CSmallTicketPrintBase
' hooks. OnBeforeDocs runs first, caching the drawer's row height and defining four value columns.
' OnPrintBody then writes the shop and member header, a multi-line column heading, and a name row
' plus a value row for each order detail. It ends with the operator, order-number and time lines
' and an optional footer. OnCopyValuesToColumns fills the columns for each detail and can be
' overridden to change what each ticket line shows.
Imports NetPreview.lbnReport
Imports NetPreview.lbnReport.Shapes
Imports VIPCardLibrary.Sales.CMemberTbl
Imports VIPCardLibrary.Sales.Order


Namespace Printing.Operations

    Public Class CCountConsumePrint
        Inherits CSmallTicketPrintBase

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oSalesOrderHeaderRecord)
        End Sub

        Public Overrides Sub OnBeforeDocs()
            With vp
                ' Cached here so OnPrintBody can restore this height before drawing, whatever
                ' height the drawer was left at.
                m_DefaultRowHeight = .Drawer.GetRowHeight
                Dim oFormat_Money As lbcColumnFormat = New lbcColumnFormat(lbeColumnDataType.Money, "<2/10", "000000")
                Dim oFormat_Name As lbcColumnFormat = New lbcColumnFormat(lbeColumnDataType.Money, "<3/10", "000000")
                Dim oFormat_Qty As lbcColumnFormat = New lbcColumnFormat(lbeColumnDataType.Money, ">2/10", "000000")
                Dim oFormat_Count As lbcColumnFormat = New lbcColumnFormat(lbeColumnDataType.Money, ">2/10", "000000")
                .Columns.Add("ProductName", "产品名称", oFormat_Name)
                .Columns.Add("UnitPrice", "单价", oFormat_Money)
                .Columns.Add("QtyOrdered", "数量", oFormat_Qty)
                .Columns.Add("QtyShipped", "剰余次数", oFormat_Count)
            End With
        End Sub

        Public Overrides Sub OnPrintBody(ByVal oDrawer As lbcReportDrawer)
            ' When there is no order record or no preview object, the method returns before
            ' anything is drawn.
            If m_SalesOrderHeaderRecord Is Nothing Then Exit Sub
            If m_vp Is Nothing Then Exit Sub
            Dim sText As String = ""
            With vp.Drawer
                .RowHeight = m_DefaultRowHeight
                sText = GetLtdName()
                .AddTable(sText, "<1/1", "000000").Items(0).Style.Font.FontStyle = Drawing.FontStyle.Bold

                sText = "店面：" & GetOpShopName()
                .AddTable(sText, "<1/1", "000000")

                Dim oMemberRecord As CMemberRecord = GetMemberRecord()

                sText = "单据类型：记次消费小票"
                .AddTable(sText, "<1/1", "000000")

                .AddTable("会员卡号：" & oMemberRecord.CardNo, "<1/1", "000000")
                .AddTable("会员名称：" & oMemberRecord.MemberName, "<1/1", "000000")
                OnAddSeperatorLine()

                ' The caption text holds four '|'-separated entries, one per column added in
                ' OnBeforeDocs, so adding or removing a column means editing this list too.
                Dim oLines As New TStringList("产品=名称|单价|数|剰余=次数", "|")
                Dim oHeaderPart As TGridRow = .AddMultiLines(oLines, .Columns)
                Dim i As Integer
                For i = 0 To oHeaderPart.Items.UBound
                    oHeaderPart.Items(i).Style.Alignment.Vertical = Alignment.VerticalAlignment.Center
                Next

                Dim oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
                Dim oDetailTbl As CSalesOrderDetailTbl = SalesOrderHeaderRecord.OrderDetailTbl
                For i = 0 To oDetailTbl.Rows.UBound
                    oDetailRecord = oDetailTbl.Rows(i)
                    ' Each detail gets its product name on a full-width row first, then its values
                    ' on the column row printed below it.
                    .AddTable(oDetailRecord.ProductName, "<1/1", "000000")
                    OnCopyValuesToColumns(.Columns, oDetailRecord)
                    .Columns.Print(lbePrintOption.Value, Nothing)
                Next
                OnAddSeperatorLine()

                .AddTable("操作员：" & GetOpUserName, "<1/1", "000000")
                .AddTable("单号：" & SalesOrderHeaderRecord.OrderNumber, "<1/1", "000000")
                .AddTable("消费时间：" & Format(SalesOrderHeaderRecord.OrderDate, "yyyy/MM/dd HH:mm"), "<1/1", "000000")

                If IfPrintEndLine() Then
                    .AddTable(GetFooterText(), "<1/1", "000000")
                End If

            End With
        End Sub

        Protected Overridable Sub OnCopyValuesToColumns(ByVal oColumns As lbcColumns, ByVal oOrderDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            oColumns("ProductName").Value = oOrderDetailRecord.ProductCode
            oColumns("UnitPrice").Value = CFormat.FormatNumber2(oOrderDetailRecord.UnitPrice)
            ' Quantities are shown as whole numbers. Math.Round uses banker's rounding by default,
            ' so 2.6 prints as 3 but 2.5 prints as 2.
            oColumns("QtyOrdered").Value = Math.Round(CDbl(oOrderDetailRecord.QtyOrdered), 0)
            oColumns("QtyShipped").Value = Math.Round(CDbl(oOrderDetailRecord.QtyShipped), 0)
        End Sub

    End Class

End Namespace
