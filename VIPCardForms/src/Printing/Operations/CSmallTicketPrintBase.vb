' Shared base for the small-ticket printouts of a sales order. It keeps the order record given to
' the constructor and offers helpers that subclasses call from OnPrintBody: name lookups,
' order-type text, a member record loaded once and cached, and a dashed separator sized to the
' paper and cached after its first use. Its own print hooks are empty, so each subclass supplies
' the whole ticket body.
Imports System.Drawing.Printing

Imports lbnPrintHelper
Imports NetPreview


Imports VIPCardLibrary
Imports VIPCardLibrary.Utilities.StringUtilities
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Interfaces
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Imports FormatTools

Namespace Printing.Operations
    Public Class CSmallTicketPrintBase
        Inherits CPrintBase
        Protected m_SalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Protected m_MemberRecord As CMemberTbl.CMemberRecord = Nothing

        Protected m_DefaultRowHeight As Single = 0

        Protected m_RowHeight As Single = 0
        Protected m_SeperatorLineText As String = ""

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)

            ' Every ticket subclass prints under this one printer category, which is fixed here.
            MyBase.New(g_App, VIPCardLibrary.Enums.lbePrinterCateg.消费小票)
            m_SalesOrderHeaderRecord = oSalesOrderHeaderRecord

        End Sub
        Public ReadOnly Property SalesOrderHeaderRecord() As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
            Get
                Return m_SalesOrderHeaderRecord
            End Get
        End Property
        Protected Function GetShopName(ByVal nShopID As Integer) As String
            Return g_App.AllShopComboBoxFillItems.GetValue(nShopID)
        End Function

        Protected Function GetWorkerName(ByVal nWorkerID As Integer) As String
            Return g_App.AllWorkerComboBoxFillItems.GetValue(nWorkerID)
        End Function


        ''' <summary>
        ''' The operator is whoever is logged in when the ticket prints, not a value read from the
        ''' order.
        ''' </summary>
        Protected Function GetOpUserName() As String
            Return g_App.CurrentUser.Name
        End Function

        ''' <summary>
        ''' Returns True, so the subclasses always append the footer text.
        ''' </summary>
        Protected Function IfPrintEndLine() As Boolean
            Return True
        End Function


        Public Overrides Sub OnBeforeDocs()

        End Sub

        Public Overrides Sub OnPrintBody(ByVal oDrawer As lbnReport.lbcReportDrawer)

        End Sub

        Public Overrides Sub OnPrintReportFooter(ByVal oFooter As lbnReport.lbcFooter)

        End Sub

        Public Overrides Sub OnPrintReportHeader(ByVal oHeader As lbnReport.lbcHeader)

        End Sub

        Protected Overridable Function GetOrderTypeText() As String
            Select Case SalesOrderHeaderRecord.StoredOrderType
                Case lbeSalesOrderType.消费小票
                    Return "消费小票"
                Case lbeSalesOrderType.会员充次小票
                    Return "会员充次小票"
                ' Both recharge order types print the same label. Any type not listed falls back
                ' to the enum member's name.
                Case lbeSalesOrderType.会员充值小票, lbeSalesOrderType.会员充值开卡小票
                    Return "会员充值小票"
                Case lbeSalesOrderType.计次消费单
                    Return "计次消费单"
                Case Else
                    Return SalesOrderHeaderRecord.StoredOrderType.ToString
            End Select
        End Function
        Protected Function GetMemberRecord() As CMemberTbl.CMemberRecord
            ' After the first call the record is cached, so later calls skip the lookup and return
            ' the same instance.
            If m_MemberRecord IsNot Nothing Then Return m_MemberRecord
            Dim oMemberTbl As New CMemberTbl(App, True, False)
            Dim oMemberRecord As CMemberTbl.CMemberRecord
            Dim oMemberDataRecord As CMemberDataTbl.CMemberDataRecord
            ' A MemberID of 0 or less means there is no member. A walk-in record is built with
            ' stored score and stored value set to 0, so any ticket showing the member's totals
            ' prints 0.
            If SalesOrderHeaderRecord.MemberID <= 0 Then
                oMemberRecord = New CMemberTbl.CMemberFITRecord(oMemberTbl)
                oMemberDataRecord = oMemberRecord.MemberDataRecord
                oMemberDataRecord.StoredScoreQty = 0
                oMemberDataRecord.StoredValueAmount = 0
            Else
                oMemberRecord = oMemberTbl.NewRecord
                oMemberRecord.MemberID = SalesOrderHeaderRecord.MemberID

                oMemberRecord.GetDetail()
                oMemberDataRecord = oMemberRecord.MemberDataRecord
            End If

            m_MemberRecord = oMemberRecord
            Return m_MemberRecord
        End Function

        Protected Overridable Sub OnAddSeperatorLine()
            Dim nLen As Integer
            ' The dash string is built once per instance and reused for every later separator.
            If Len(m_SeperatorLineText) < 1 Then
                Dim sz As SizeF = vp.MeasureString("----------", vp.Font)
                ''10个字符宽度，且中文的情况下会有1.2倍的宽度
                sz.Width = (sz.Width + 2) / 10 * 1.2

                Dim docWidth As Single = vp.Paper.BodyWidth

                Dim nCharWidth As Single = vp.Paper.ConvertUserX(sz.Width, lbnReport.lbePageUnit.mil100, vp.Paper.PageUnit)
                ' The 0.98 floor keeps the divisor positive even when the conversion yields a tiny
                ' or zero width.
                If nCharWidth < 0.98 Then nCharWidth = 0.98
                ' Two units are kept as margin. With a body width of 62 and a character width of
                ' 1.5, (62 - 2) / 1.5 gives 40 dashes.
                nLen = SafeDiv(docWidth - 2, nCharWidth)
                m_SeperatorLineText = MyRepeat("-", nLen)
            End If
            vp.Drawer.AddTable(m_SeperatorLineText)
        End Sub

        Public Overrides Function GetLtdName() As String
            Return GetTitleext()
        End Function
    End Class
End Namespace
