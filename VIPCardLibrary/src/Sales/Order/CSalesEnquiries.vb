Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sales.Order
    ''' <summary>
    ''' Enquiries over the sales orders: a = order header, b = line, c = product, m = member (the
    ''' forms' filters use these aliases); the header table given decides the order type.
    ''' </summary>
    Public Class TSalesOrderEnquiryBase
        Inherits Products.TProdSqlEnquiry

        Public Sub New(ByVal oHeaderTbl As CSalesOrderHeaderTbl, Optional ByVal sText As String = "")
            MyBase.New(oHeaderTbl.App, oHeaderTbl, sText)
        End Sub

        Protected ReadOnly Property HeaderTbl() As CSalesOrderHeaderTbl
            Get
                Return CType(MainTable, CSalesOrderHeaderTbl)
            End Get
        End Property
        Protected Function LinesFrom() As String
            Return " from Sales_OrderHeader a join Sales_OrderDetail b on b.OrderID=a.OrderID left join Prod_Product c on c.ProductID=b.ProductID left join Sales_Member m on m.MemberID=a.MemberID"
        End Function
        ''' <summary>The tenant's orders of the header table's type, not undone.</summary>
        Protected Function HeaderWhere() As String
            Dim s As String = "a.DeleteFlag=0 and a.RegisterID=" & VIPApp.RegisterID
            If HeaderTbl.HasOrderType Then s &= " and a.OrderType=" & CInt(HeaderTbl.OrderType)
            Return s
        End Function
        ''' <summary>The header's fields as columns, with the member's card, name and grade and the order's quantity.</summary>
        Protected Sub AddHeaderColumns()
            For i As Integer = 0 To HeaderTbl.Fields.UBound
                With HeaderTbl.Fields(i)
                    AddColumn(.Name, .Text, .MyDataCategory).ShowInGrid = .ShowInGrid
                End With
            Next
            AddColumn("CardNo", "卡号", MyDataCategory.General)
            AddColumn("MemberName", "姓名", MyDataCategory.General)
            AddColumn("MemberGradeID", "会员等级", MyDataCategory.Integer).ComboBoxFillItems = New CMemberGradeTbl(App).GradeIDComboBoxFillItems()
            AddColumn("TotalQtyOrdered", "数量", MyDataCategory.Numeric)
        End Sub
        ''' <summary>The orders as "a" with their member's card, name, phone and grade and their lines' quantity, and the member as "b" (the forms filter on either).</summary>
        Protected Function HeadersSql(ByVal sWhere As String) As String
            Return "select a.* from (select h.*,b.CardNo,b.MemberName,b.MobilePhoneNo,b.MemberGradeID,(select sum(l.QtyOrdered) from Sales_OrderDetail l where l.OrderID=h.OrderID) as TotalQtyOrdered" &
                " from Sales_OrderHeader h left join Sales_Member b on b.MemberID=h.MemberID) a left join Sales_Member b on b.MemberID=a.MemberID" & WhereOf(HeaderWhere(), sWhere)
        End Function
    End Class

    ''' <summary>The orders with their member (frmNormalOrderEnquiry, the summary's drill-down).</summary>
    Public Class CSalesOrderHeaderEnquiry
        Inherits TSalesOrderEnquiryBase

        Public Sub New(ByVal oHeaderTbl As CSalesOrderHeaderTbl)
            MyBase.New(oHeaderTbl, "销售单")
            AddHeaderColumns()
            Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            Fields("OpUserID").ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
            Fields("SalesWorkerID").ComboBoxFillItems = VIPApp.AllWorkerComboBoxFillItems
        End Sub
        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Return HeadersSql(sWhere)
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "OrderID desc"
        End Function
    End Class

    ''' <summary>The orders that can still be undone (not undone yet), newest first (frmOrderManage).</summary>
    Public Class CSalesUndoEnquiry
        Inherits CSalesOrderHeaderEnquiry

        Public Sub New(ByVal oHeaderTbl As CSalesOrderHeaderTbl)
            MyBase.New(oHeaderTbl)
            TableText = "单据撤消"
        End Sub
    End Class

    ''' <summary>A member's consumption orders with lines not yet all returned (frmMemberRejected).</summary>
    Public Class CSalesRejectedHeadEnquiry
        Inherits CSalesOrderHeaderEnquiry

        Public Sub New(ByVal oHeaderTbl As CSalesOrderHeaderTbl)
            MyBase.New(oHeaderTbl)
            TableText = "可退货单据"
        End Sub
        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Return HeadersSql(MergeWhere_And("a.OrderType=" & CInt(lbeSalesOrderType.Consume) &
                " and exists (select 1 from Sales_OrderDetail d where d.OrderID=a.OrderID and d.QtyOrdered>" & g_NullZero("d.QtyRejected") & ")", QualifyMember(sWhere)))
        End Function
        ''' <summary>The form filters on MemberID: the order's.</summary>
        Private Shared Function QualifyMember(ByVal sWhere As String) As String
            If sWhere.StartsWith("MemberID") Then Return "a." & sWhere
            Return sWhere
        End Function
        Private Shared Function g_NullZero(ByVal sColumn As String) As String
            Return "coalesce(" & sColumn & ",0)"
        End Function
    End Class

    ''' <summary>Sales totals: by order (None), by product (eProduct) or by product and month (eProductByDate).</summary>
    Public Class CSalesTotalEnquiry
        Inherits TSalesOrderEnquiryBase

        Public Enum lbeGroupByOption
            None = 0
            eProduct = 1
            eProductByDate = 2
        End Enum

        Public Property GroupByOption As lbeGroupByOption

        Public Sub New(ByVal oHeaderTbl As CSalesOrderHeaderTbl, ByVal eGroupByOption As lbeGroupByOption)
            MyBase.New(oHeaderTbl, "销售汇总")
            GroupByOption = eGroupByOption
            AddColumn("YearID", "年", MyDataCategory.Integer)
            AddColumn("MonthID", "月", MyDataCategory.Integer)
            AddColumn("OrderNumber", "单号", MyDataCategory.General)
            AddColumn("ProductCode", "商品代码", MyDataCategory.General)
            AddColumn("ProductName", "商品名称", MyDataCategory.General)
            AddColumn("QtyOrdered", "数量", MyDataCategory.Numeric)
            AddColumn("LineAmountDiscount", "金额", MyDataCategory.Money)
            AddColumn("StoredScoreQty", "积分", MyDataCategory.Numeric)
            AddColumn("MentionMoney", "提成", MyDataCategory.Money)
        End Sub

        Public Shared ReadOnly Property GroupByComboBoxItems() As TIntKeyValueList
            Get
                Dim l As New TIntKeyValueList
                l.Add(lbeGroupByOption.None, "按单据")
                l.Add(lbeGroupByOption.eProduct, "按商品汇总")
                l.Add(lbeGroupByOption.eProductByDate, "按商品按月汇总")
                Return l
            End Get
        End Property

        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Return GroupedLinesSql(GroupByOption <> lbeGroupByOption.None, GroupByOption <> lbeGroupByOption.eProduct, GroupByOption = lbeGroupByOption.None, sWhere)
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "ProductCode,YearID,MonthID" & If(GroupByOption = lbeGroupByOption.None, ",OrderNumber", "")
        End Function

        ''' <summary>Lines summed per product and/or month (and order).</summary>
        Friend Function GroupedLinesSql(ByVal bByProduct As Boolean, ByVal bByMonth As Boolean, ByVal bByOrder As Boolean, ByVal sWhere As String) As String
            Dim y As String = If(bByMonth, "extract(year from a.OrderDate)", "0")
            Dim m As String = If(bByMonth, "extract(month from a.OrderDate)", "0")
            Dim o As String = If(bByOrder, "a.OrderNumber", "''")
            Dim pc As String = If(bByProduct, "b.ProductCode", "''")
            Dim pn As String = If(bByProduct, "b.ProductName", "''")
            Dim g As New List(Of String)
            If bByMonth Then g.Add(y) : g.Add(m)
            If bByOrder Then g.Add(o)
            If bByProduct Then g.Add(pc) : g.Add(pn)
            Return "select " & y & " as YearID," & m & " as MonthID," & o & " as OrderNumber," & pc & " as ProductCode," & pn & " as ProductName," &
                "sum(b.QtyOrdered) as QtyOrdered,sum(b.LineAmountDiscount) as LineAmountDiscount,sum(b.StoredScoreQty) as StoredScoreQty,sum(b.MentionMoney) as MentionMoney" &
                LinesFrom() & WhereOf(HeaderWhere(), sWhere) & If(g.Count > 0, " group by " & String.Join(",", g), "")
        End Function
    End Class

    ''' <summary>Sales totals per month: all lines (None), per product (eProduct) or per product and order (eProductByDate).</summary>
    Public Class CSalesTotalByMonthEnquiry
        Inherits CSalesTotalEnquiry

        Public Shadows Enum lbeGroupByOption
            None = 0
            eProduct = 1
            eProductByDate = 2
        End Enum

        Public Shadows Property GroupByOption As lbeGroupByOption

        Public Sub New(ByVal oHeaderTbl As CSalesOrderHeaderTbl, ByVal eGroupByOption As lbeGroupByOption)
            MyBase.New(oHeaderTbl, CType(eGroupByOption, CSalesTotalEnquiry.lbeGroupByOption))
            GroupByOption = eGroupByOption
            TableText = "销售月汇总"
        End Sub
        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Return GroupedLinesSql(GroupByOption <> lbeGroupByOption.None, True, GroupByOption = lbeGroupByOption.eProductByDate, sWhere)
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "YearID,MonthID,ProductCode" & If(GroupByOption = lbeGroupByOption.eProductByDate, ",OrderNumber", "")
        End Function
    End Class

    ''' <summary>Order totals per member: by order (None), per member (eMember) or per member and month (eMemberByDate).</summary>
    Public Class CMemberTotalEnquiry
        Inherits TSalesOrderEnquiryBase

        Public Enum lbeGroupByOption
            None = 0
            eMember = 1
            eMemberByDate = 2
        End Enum

        Public Property GroupByOption As lbeGroupByOption

        Public Sub New(ByVal oHeaderTbl As CSalesOrderHeaderTbl, ByVal eGroupByOption As lbeGroupByOption)
            MyBase.New(oHeaderTbl, "会员汇总")
            GroupByOption = eGroupByOption
            AddColumn("YearID", "年", MyDataCategory.Integer)
            AddColumn("MonthID", "月", MyDataCategory.Integer)
            AddColumn("OrderNumber", "单号", MyDataCategory.General)
            AddColumn("CardNo", "卡号", MyDataCategory.General)
            AddColumn("MemberName", "姓名", MyDataCategory.General)
            AddColumn("OrderCount", "单数", MyDataCategory.Integer)
            AddColumn("TotalAmountDiscount", "金额", MyDataCategory.Money)
            AddColumn("StoredValueAmount", "储值", MyDataCategory.Money)
            AddColumn("StoredScoreQty", "积分", MyDataCategory.Numeric)
        End Sub

        Public Shared Function GroupByComboBoxItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            l.Add(lbeGroupByOption.None, "按单据")
            l.Add(lbeGroupByOption.eMember, "按会员汇总")
            l.Add(lbeGroupByOption.eMemberByDate, "按会员按月汇总")
            Return l
        End Function

        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Return MembersSql(GroupByOption <> lbeGroupByOption.eMember, GroupByOption = lbeGroupByOption.None, sWhere)
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "CardNo,YearID,MonthID" & If(GroupByOption = lbeGroupByOption.None, ",OrderNumber", "")
        End Function

        Friend Function MembersSql(ByVal bByMonth As Boolean, ByVal bByOrder As Boolean, ByVal sWhere As String) As String
            Dim y As String = If(bByMonth, "extract(year from a.OrderDate)", "0")
            Dim m As String = If(bByMonth, "extract(month from a.OrderDate)", "0")
            Dim o As String = If(bByOrder, "a.OrderNumber", "''")
            Dim g As New List(Of String) From {"m.CardNo", "m.MemberName"}
            If bByMonth Then g.Add(y) : g.Add(m)
            If bByOrder Then g.Add(o)
            Return "select " & y & " as YearID," & m & " as MonthID," & o & " as OrderNumber,m.CardNo,m.MemberName,count(*) as OrderCount," &
                "sum(a.TotalAmountDiscount) as TotalAmountDiscount,sum(a.StoredValueAmount) as StoredValueAmount,sum(a.StoredScoreQty) as StoredScoreQty" &
                " from Sales_OrderHeader a left join Sales_Member m on m.MemberID=a.MemberID" & WhereOf(HeaderWhere(), sWhere) & " group by " & String.Join(",", g)
        End Function
    End Class

    ''' <summary>Order totals per member and month: per month (None), per member (eMember) or per member and order (eMemberByDate).</summary>
    Public Class CMemberTotalByMonthEnquiry
        Inherits CMemberTotalEnquiry

        Public Shadows Enum lbeGroupByOption
            None = 0
            eMember = 1
            eMemberByDate = 2
        End Enum

        Public Shadows Property GroupByOption As lbeGroupByOption

        Public Sub New(ByVal oHeaderTbl As CSalesOrderHeaderTbl, ByVal eGroupByOption As lbeGroupByOption)
            MyBase.New(oHeaderTbl, CType(eGroupByOption, CMemberTotalEnquiry.lbeGroupByOption))
            GroupByOption = eGroupByOption
            TableText = "会员月汇总"
        End Sub
        Public Shared Shadows Function GroupByComboBoxItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            l.Add(lbeGroupByOption.None, "按月汇总")
            l.Add(lbeGroupByOption.eMember, "按会员按月汇总")
            l.Add(lbeGroupByOption.eMemberByDate, "按会员按单据")
            Return l
        End Function
        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Return MembersSql(True, GroupByOption = lbeGroupByOption.eMemberByDate, sWhere)
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "YearID,MonthID,CardNo" & If(GroupByOption = lbeGroupByOption.eMemberByDate, ",OrderNumber", "")
        End Function
    End Class

    ''' <summary>
    ''' Commission against sales (拨比): per order (SalesOrder), per worker (SalesWorker) or per
    ''' product (Product): the amount, the commission and its share of the amount.
    ''' </summary>
    Public Class CCalcBobiEnquiry
        Inherits TSalesOrderEnquiryBase

        Public Enum lbeGroupByOption
            SalesOrder = 0
            SalesWorker = 1
            Product = 2
        End Enum

        Public Property GroupByOption As lbeGroupByOption

        Public Sub New(ByVal oHeaderTbl As CSalesOrderHeaderTbl, ByVal eGroupByOption As lbeGroupByOption)
            MyBase.New(oHeaderTbl, "拨比")
            GroupByOption = eGroupByOption
            Dim t As New CBobiFormatTbl(oHeaderTbl.App)
            For i As Integer = 0 To t.Fields.UBound
                AddColumn(t.Fields(i).Name, t.Fields(i).Text, t.Fields(i).MyDataCategory)
            Next
            Fields("SalesWorkerID").ComboBoxFillItems = VIPApp.AllWorkerComboBoxFillItems
        End Sub

        Public Shared ReadOnly Property GroupByComboBoxItems() As TIntKeyValueList
            Get
                Dim l As New TIntKeyValueList
                l.Add(lbeGroupByOption.SalesOrder, "按单据")
                l.Add(lbeGroupByOption.SalesWorker, "按员工")
                l.Add(lbeGroupByOption.Product, "按商品")
                Return l
            End Get
        End Property

        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Dim sKey As String, sGroup As String
            Select Case GroupByOption
                Case lbeGroupByOption.SalesWorker : sKey = "'' as GroupKey,b.SalesWorkerID as SalesWorkerID" : sGroup = "b.SalesWorkerID"
                Case lbeGroupByOption.Product : sKey = "b.ProductName as GroupKey,0 as SalesWorkerID" : sGroup = "b.ProductName"
                Case Else : sKey = "a.OrderNumber as GroupKey,0 as SalesWorkerID" : sGroup = "a.OrderNumber"
            End Select
            ' A return order's lines are booked positive: they count with a minus sign.
            Dim sSign As String = "(case when a.OrderType=" & CInt(lbeSalesOrderType.退货单) & " then -1 else 1 end)*"
            Dim sAmount As String = "sum(" & sSign & "b.LineAmountDiscount)", sMention As String = "sum(" & sSign & "b.MentionMoney)"
            Return "select " & sKey & "," & sAmount & " as LineAmountDiscount," & sMention & " as MentionMoney," &
                "case when " & sAmount & "=0 then 0 else " & sMention & "*100/" & sAmount & " end as BobiRate" &
                LinesFrom() & WhereOf(HeaderWhere(), sWhere) & " group by " & sGroup
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "GroupKey,SalesWorkerID"
        End Function
    End Class

    ''' <summary>The columns of the 拨比 enquiry with their header texts (no table of its own).</summary>
    Public Class CBobiFormatTbl
        Inherits TTableBase

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_Bobi", "拨比")
            AddField("GroupKey", "单号/商品", MyDataCategory.General)
            AddField("SalesWorkerID", "员工", MyDataCategory.Integer)
            AddField("LineAmountDiscount", "金额", MyDataCategory.Money)
            AddField("MentionMoney", "提成", MyDataCategory.Money)
            AddField("BobiRate", "拨比(%)", MyDataCategory.Numeric)
        End Sub
    End Class

    ''' <summary>The total columns of the sales reports with their header texts and formats (no table of its own).</summary>
    Public Class CSalesTotalFormatTbl
        Inherits TTableBase

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_TotalFormat", "销售汇总")
            AddField("QtyOrdered", "数量", MyDataCategory.Numeric)
            AddField("LineAmountDiscount", "金额", MyDataCategory.Money)
            AddField("TotalAmount", "原价金额", MyDataCategory.Money)
            AddField("TotalAmountDiscount", "实收金额", MyDataCategory.Money)
            AddField("StoredValueAmount", "储值", MyDataCategory.Money)
            AddField("StoredScoreQty", "积分", MyDataCategory.Numeric)
            AddField("MentionMoney", "提成", MyDataCategory.Money)
            AddField("OrderCount", "单数", MyDataCategory.Integer)
            For Each s As String In New String() {"Cash", "StoredVal", "BankCard", "Other", "ReplaceMoney"}
                AddField("Payment_" & s, s, MyDataCategory.Money)
            Next
        End Sub
    End Class

    ''' <summary>The orders of one member.</summary>
    Public Class CMemberSalesOrderHeaderTbl
        Inherits CSalesOrderHeaderTbl

        Private ReadOnly m_MemberID As Integer

        Public Sub New(ByVal oApp As TApplicationBase, ByVal nMemberID As Integer)
            MyBase.New(oApp)
            m_MemberID = nMemberID
        End Sub
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "MemberID=" & CStr(m_MemberID))
        End Function
    End Class

    ''' <summary>
    ''' An order with what belongs to it for the order detail form: its lines, its member, the
    ''' balance history rows it wrote (introducers' too) and the workers' commissions of its lines.
    ''' </summary>
    Public Class CGetOrderDetail
        Private ReadOnly m_HeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Private ReadOnly m_MemberRecord As CMemberTbl.CMemberRecord
        Private ReadOnly m_HistoryTbl As CMemberStoredValHistoryTbl
        Private ReadOnly m_WorkerTbl As CSalesOrderDetailTbl

        Public Sub New(ByVal oHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            m_HeaderRecord = oHeaderRecord
            Dim oApp As TApplicationBase = oHeaderRecord.App
            m_MemberRecord = CType(New CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
            m_MemberRecord.MemberID = oHeaderRecord.MemberID
            If oHeaderRecord.MemberID > 0 Then m_MemberRecord.GetDetail()
            m_HistoryTbl = New CMemberStoredValHistoryTbl(oApp, Nothing, oHeaderRecord)
            m_HistoryTbl.Fields("MemberID").ShowInGrid = True
            m_HistoryTbl.Fields("MemberID").ComboBoxFillItems = New TIntKeyValueList
            m_HistoryTbl.UserFilterWhere = "OrderID=" & CStr(oHeaderRecord.OrderID)
            m_WorkerTbl = CType(oHeaderRecord.Table, CSalesOrderHeaderTbl).CreateOrderDetailTbl(oHeaderRecord)
            m_WorkerTbl.UserFilterWhere = "OrderID=" & CStr(oHeaderRecord.OrderID) & " and SalesWorkerID<>0"
            For i As Integer = 0 To m_WorkerTbl.Fields.UBound
                With m_WorkerTbl.Fields(i)
                    .ShowInGrid = (.Name = "ProductName" OrElse .Name = "SalesWorkerID" OrElse .Name = "SalesWorkerPointed" OrElse .Name = "LineAmountDiscount" OrElse .Name = "MentionMoney")
                End With
            Next
            m_WorkerTbl.Fields("SalesWorkerID").ComboBoxFillItems = CType(oApp, TVIPCardApplicationLib).AllWorkerComboBoxFillItems
        End Sub

        Public ReadOnly Property OrderDetailTbl() As CSalesOrderDetailTbl
            Get
                Return m_HeaderRecord.OrderDetailTbl
            End Get
        End Property
        Public ReadOnly Property MemberRecord() As CMemberTbl.CMemberRecord
            Get
                Return m_MemberRecord
            End Get
        End Property
        Public ReadOnly Property OrderStoredValHistoryEnquiry() As CMemberStoredValHistoryTbl
            Get
                Return m_HistoryTbl
            End Get
        End Property
        Public ReadOnly Property OrderWorkerStoredValEnqiry() As CSalesOrderDetailTbl
            Get
                Return m_WorkerTbl
            End Get
        End Property
    End Class
End Namespace
