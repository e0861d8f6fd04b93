' Prints the small ticket for a member investment deposit, combining the sales order with an
' investment history record. One constructor makes a fresh added-state history record filled from
' the order by GetDetailExtend. The other reuses the record held by an investment-store formula.
' OnPrintBody prints shop and member lines, the stored amount taken from the order total, and the
' rule name and description from the history record. It finishes with the manager, operator, order
' number, time and an optional footer.
Imports VIPCardLibrary.Formulas
Imports NetPreview.lbnReport
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess

Namespace Printing.Operations

    Public Class CMemberInvestPrint
        Inherits CSmallTicketPrintBase

        Private m_MemberInvestHistoryRecord As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oSalesOrderHeaderRecord)
            Dim oTble As New CMemberInvestHistoryTbl(oSalesOrderHeaderRecord.App)
            m_MemberInvestHistoryRecord = oTble.NewRecord(lbeRecordState.rsAdded)
            m_MemberInvestHistoryRecord.GetDetailExtend(oSalesOrderHeaderRecord)
        End Sub

        Public Sub New(ByVal oInvestStoreHeaderFormula As CInvestStoreHeaderFormula)
            MyBase.New(oInvestStoreHeaderFormula.SalesOrderHeaderRecord)
            m_MemberInvestHistoryRecord = oInvestStoreHeaderFormula.MemberInvestHistoryRecord
        End Sub

        Public Overrides Sub OnBeforeDocs()
            With vp
                ' Only the row height is cached, because this ticket uses full-width text rows and
                ' defines no value columns.
                m_DefaultRowHeight = .Drawer.GetRowHeight
            End With
        End Sub

        Public Overrides Sub OnPrintBody(ByVal oDrawer As lbcReportDrawer)
            ' Without an order record or a preview object the method returns before drawing
            ' anything.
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

                ' Unlike the closing ticket, the amount is printed with its sign as stored,
                ' without Math.Abs.
                .AddTable("储值金额： " & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TotalAmountDiscount), "<1/1", "000000")
                sText = m_MemberInvestHistoryRecord.RuleName
                .AddTable(sText, "<1/1", "000000")

                sText = m_MemberInvestHistoryRecord.GetRuleDesc
                .AddTable(sText, "<1/1", "000000")

                OnAddSeperatorLine()

                ' The manager here is the order's sales worker, not one taken from the history
                ' record.
                .AddTable("客户经理：" & GetWorkerName(SalesOrderHeaderRecord.SalesWorkerID), "<1/1", "000000")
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
