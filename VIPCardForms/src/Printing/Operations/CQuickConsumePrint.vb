Imports NetPreview.lbnReport
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Namespace Printing.Operations

    ''' <summary>
    ''' Prints a quick-sale member ticket as full-width text lines on the preview drawer that comes
    ''' from CSmallTicketPrintBase. OnBeforeDocs stores the row height that OnPrintBody resets to
    ''' before drawing, so it needs to run first. The body takes this sale's points, amount due and
    ''' change from the order header, and card, name, total points and balance from the member
    ''' record. Nothing is drawn when the order or the preview is missing.
    ''' </summary>
    Public Class CQuickConsumePrint
        Inherits CSmallTicketPrintBase

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oSalesOrderHeaderRecord)
        End Sub

        ''' <summary>
        ''' No columns are defined, so no detail lines print on a quick-sale ticket.
        ''' </summary>
        Public Overrides Sub OnBeforeDocs()
            With vp
                m_DefaultRowHeight = .Drawer.GetRowHeight
            End With
        End Sub

        Public Overrides Sub OnPrintBody(ByVal oDrawer As lbcReportDrawer)
            ' A missing order or preview gives an empty ticket rather than an error.
            If m_SalesOrderHeaderRecord Is Nothing Then Exit Sub
            If m_vp Is Nothing Then Exit Sub
            Dim sText As String = ""
            With vp.Drawer
                .RowHeight = m_DefaultRowHeight
                sText = GetLtdName()
                .AddTable(sText, "<1/1", "000000").Items(0).Style.Font.FontStyle = Drawing.FontStyle.Bold

                sText = "店面：" & GetOpShopName()
                .AddTable(sText, "<1/1", "000000")

                ' The member is used below without a check, so the order must carry one.
                Dim oMemberRecord As CMemberTbl.CMemberRecord = GetMemberRecord()
                ' Member data is reloaded before total points are read below.
                oMemberRecord.MemberDataRecord.GetDetail()

                sText = "单据类型：" & GetOrderTypeText()
                .AddTable(sText, "<1/1", "000000")

                .AddTable("会员卡号:" & oMemberRecord.CardNo, "<1/1", "000000")
                .AddTable("会员名称:" & oMemberRecord.MemberName, "<1/1", "000000")
                ' This sale's points come from the order, while the total on the next line comes
                ' from the reloaded member data.
                .AddTable("本次积分:" & SalesOrderHeaderRecord.StoredScoreQty, "<1/1", "000000")
                .AddTable("总积分: " & oMemberRecord.MemberDataRecord.StoredScoreQty, "<1/1", "000000")
                OnAddSeperatorLine()

                .AddTable("应付:" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TotalAmountDiscount), "<1/1", "000000")
                ' Paid is due plus change, e.g. due 40.00 with change 10.00 prints paid 50.00.
                sText = "现付:" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TotalAmountDiscount + m_SalesOrderHeaderRecord.TmpMemberRemainMoney) & "|" & _
                        "找零:" & CFormat.FormatMoney(m_SalesOrderHeaderRecord.TmpMemberRemainMoney)
                ' The two "|" parts fill two half-width cells, paid on the left and change on the
                ' right.
                .AddTable(sText, "<3/6|<3/6", "000000|000000")
                ' The balance is the member's stored value after the reload, not a figure worked
                ' out from this order.
                .AddTable("余额:" & CFormat.FormatMoney(oMemberRecord.MemberDataRecord.StoredValueAmount), "<1/1", "000000")
                .AddTable("操作员:" & GetOpUserName, "<1/1", "000000")
                .AddTable("单号:" & SalesOrderHeaderRecord.OrderNumber, "<1/1", "000000")
                ' The time prints to the minute, in 24-hour form.
                .AddTable("消费时间:" & Format(SalesOrderHeaderRecord.OrderDate, "yyyy/MM/dd HH:mm"), "<1/1", "000000")

                ' The footer line prints only when IfPrintEndLine returns True.
                If IfPrintEndLine() Then
                    .AddTable(GetFooterText(), "<1/1", "000000")
                End If

            End With
        End Sub

    End Class

End Namespace
