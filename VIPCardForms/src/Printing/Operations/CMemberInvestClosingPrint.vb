' Prints the small ticket for closing a member investment, pairing the sales order with its
' investment history record. One constructor builds a new history record in the added state and
' fills it from the order via GetDetailExtend. The other takes the record an investment-closing
' formula already holds. OnBeforeDocs only caches the row height. OnPrintBody prints shop and
' member lines, the invested, interest and withdrawn amounts, the rule name, early-closing flag
' and closing rate, then both managers, the operator, order number, time and an optional footer.
Imports VIPCardLibrary.Formulas
Imports NetPreview.lbnReport
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess

Namespace Printing.Operations

    Public Class CMemberInvestClosingPrint
        Inherits CSmallTicketPrintBase

        ''' <summary>
        ''' Supplies every investment figure on the ticket except the withdrawn amount, which comes
        ''' from the order total.
        ''' </summary>
        Private m_MemberInvestHistoryRecord As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oSalesOrderHeaderRecord)
            Dim oTble As New CMemberInvestHistoryTbl(oSalesOrderHeaderRecord.App)
            ' The record starts in the added state and takes its values only from GetDetailExtend
            ' with this order.
            m_MemberInvestHistoryRecord = oTble.NewRecord(lbeRecordState.rsAdded)
            m_MemberInvestHistoryRecord.GetDetailExtend(oSalesOrderHeaderRecord)
        End Sub

        Public Sub New(ByVal oInvestClosingHeaderFormula As CInvestClosingHeaderFormula)
            MyBase.New(oInvestClosingHeaderFormula.SalesOrderHeaderRecord)
            m_MemberInvestHistoryRecord = oInvestClosingHeaderFormula.MemberInvestHistoryRecord
        End Sub

        Public Overrides Sub OnBeforeDocs()
            With vp
                m_DefaultRowHeight = .Drawer.GetRowHeight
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

                sText = "单据类型：" & GetOrderTypeText()
                .AddTable(sText, "<1/1", "000000")

                .AddTable("会员卡号：" & oMemberRecord.CardNo, "<1/1", "000000")
                .AddTable("会员名称：" & oMemberRecord.MemberName, "<1/1", "000000")
                OnAddSeperatorLine()

                .AddTable("投资金额： " & CFormat.FormatMoney(m_MemberInvestHistoryRecord.StoredValueAmount), "<1/1", "000000")
                .AddTable("利息金额： " & CFormat.FormatMoney(m_MemberInvestHistoryRecord.InterestAmount), "<1/1", "000000")
                ' Math.Abs prints the order total as a positive withdrawal whatever its sign, so a
                ' total of -1050.00 shows as 1050.00.
                .AddTable("提取金额： " & CFormat.FormatMoney(Math.Abs(m_SalesOrderHeaderRecord.TotalAmountDiscount)), "<1/1", "000000")
                sText = m_MemberInvestHistoryRecord.RuleName
                .AddTable(sText, "<1/1", "000000")

                sText = "提前结算：" & m_MemberInvestHistoryRecord.IsAHeadOfTime.ToString
                .AddTable(sText, "<1/1", "000000")

                sText = "结算利率：" & m_MemberInvestHistoryRecord.ClosedIncomeRatePerYear & "%"
                .AddTable(sText, "<1/1", "000000")

                OnAddSeperatorLine()

                ' The account manager comes from the history record and the closing manager from
                ' the order, so the two can differ.
                .AddTable("客户经理：" & GetWorkerName(m_MemberInvestHistoryRecord.SalesWorkerID), "<1/1", "000000")
                .AddTable("结算经理：" & GetWorkerName(SalesOrderHeaderRecord.SalesWorkerID), "<1/1", "000000")
                .AddTable("操作员：" & GetOpUserName, "<1/1", "000000")
                .AddTable("单号：" & SalesOrderHeaderRecord.OrderNumber, "<1/1", "000000")
                .AddTable("储值时间:" & Format(SalesOrderHeaderRecord.OrderDate, "yyyy/MM/dd HH:mm"), "<1/1", "000000")

                If IfPrintEndLine() Then
                    .AddTable(GetFooterText(), "<1/1", "000000")
                End If

            End With
        End Sub

    End Class

End Namespace
