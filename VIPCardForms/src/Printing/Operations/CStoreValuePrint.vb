' Prints a stored-value top-up ticket for one sales order. OnBeforeDocs only records the row
' height, because this ticket has no detail table. OnPrintBody writes the header lines and the
' member's reloaded balance. It then prints the top-up amount, bonus amount and bonus score
' between two separators, followed by operator, order number, time and footer.
Imports System.Drawing.Printing

Imports FormatTools
Imports lbnPrintHelper
Imports NetPreview
Imports VIPCardLibrary
Imports VIPCardLibrary.Utilities.StringUtilities
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Interfaces
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Namespace Printing.Operations
    Public Class CStoreValuePrint
        Inherits CSmallTicketPrintBase

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oSalesOrderHeaderRecord)
        End Sub


        Public Overrides Sub OnBeforeDocs()
            With vp
                ' OnPrintBody resets the drawer to this height; no columns are defined for this
                ' ticket.
                m_DefaultRowHeight = .Drawer.GetRowHeight

            End With
        End Sub

        Public Overrides Sub OnPrintBody(ByVal oDrawer As lbnReport.lbcReportDrawer)
            ' With no order or no preview object, the body is left empty.
            If m_SalesOrderHeaderRecord Is Nothing Then Exit Sub
            If m_vp Is Nothing Then Exit Sub

            Dim s As String = ""

            Dim oDr As lbnReport.lbcReportDrawer = vp.Drawer
            oDr.RowHeight = m_DefaultRowHeight

            s = GetLtdName()
            oDr.AddTable(s).Items(0).Style.Font.FontStyle = FontStyle.Bold

            s = "店面：" & GetOpShopName()
            oDr.AddTable(s)

            Dim oMemberRecord As CMemberTbl.CMemberRecord = GetMemberRecord()

            s = "单据类型：" & GetOrderTypeText()
            oDr.AddTable(s)

            oDr.AddTable("会员卡号：" & oMemberRecord.CardNo)
            oDr.AddTable("会员名称：" & oMemberRecord.MemberName)

            ' Reloads the member's data so that the total below is read fresh, not taken from the
            ' record cached earlier by GetMemberRecord.
            oMemberRecord.MemberDataRecord.GetDetail()

            oDr.AddTable("总金额： " & CFormat.FormatMoney(oMemberRecord.MemberDataRecord.StoredValueAmount))
            Me.OnAddSeperatorLine()

            oDr.AddTable("充值金额：" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TotalAmountDiscount))
            ' The bonus is the gap between the gross and discounted totals. For example, a
            ' TotalAmount of 120 and a TotalAmountDiscount of 100 print a bonus of 20.
            oDr.AddTable("赠送金额：" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TotalAmount - m_SalesOrderHeaderRecord.TotalAmountDiscount))
            oDr.AddTable("赠送积分：" & CFormat.FormatNumber1(m_SalesOrderHeaderRecord.StoredScoreQty))

            Me.OnAddSeperatorLine()

            oDr.AddTable("操作员：" & GetOpUserName)

            oDr.AddTable("单号：" & SalesOrderHeaderRecord.OrderNumber)

            oDr.AddTable("消费时间:" & Format(SalesOrderHeaderRecord.OrderDate, "yyyy/MM/dd HH:mm"))

            If IfPrintEndLine() Then
                oDr.AddTable(GetFooterText)
            End If


        End Sub

    End Class
End Namespace
