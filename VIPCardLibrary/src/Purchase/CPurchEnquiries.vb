Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Purchase
    ''' <summary>
    ''' Enquiries over the purchase order lines: a = order header, b = line, c = product (the
    ''' forms' filters use these aliases); the header table given decides the order types.
    ''' </summary>
    Public Class TPurchLineEnquiry
        Inherits Products.TProdSqlEnquiry

        Public Sub New(ByVal oHeaderTbl As CPurchOrderHeaderTbl, Optional ByVal sText As String = "")
            MyBase.New(oHeaderTbl.App, oHeaderTbl, sText)
        End Sub

        Protected ReadOnly Property HeaderTbl() As CPurchOrderHeaderTbl
            Get
                Return CType(MainTable, CPurchOrderHeaderTbl)
            End Get
        End Property
        Protected Function LinesFrom() As String
            Return " from Purch_OrderHeader a join Purch_OrderDetail b on b.OrderNumber=a.OrderNumber left join Prod_Product c on c.ProductID=b.ProductID"
        End Function
        ''' <summary>The tenant's orders of the header table's type, not deleted.</summary>
        Protected Function HeaderWhere() As String
            Dim s As String = "a.DeleteFlag=0 and a.RegisterID=" & VIPApp.RegisterID
            If HeaderTbl.OrderTypeFilter <> lbePurchOrderType.None Then s &= " and a.OrderType=" & CInt(HeaderTbl.OrderTypeFilter)
            Return s
        End Function
    End Class

    ''' <summary>The orders of the header table with their vendor's name (frmPurchOrderList).</summary>
    Public Class CPurchOrderEnquiry
        Inherits TPurchLineEnquiry

        Public Sub New(ByVal oHeaderTbl As CPurchOrderHeaderTbl)
            MyBase.New(oHeaderTbl, "采购单")
            For i As Integer = 0 To oHeaderTbl.Fields.UBound
                With oHeaderTbl.Fields(i)
                    AddColumn(.Name, .Text, .MyDataCategory).ShowInGrid = .ShowInGrid
                End With
            Next
            AddColumn("VendorName", "供应商名称", MyDataCategory.General)
        End Sub
        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Return "select a.*,v.VendorName from Purch_OrderHeader a left join Purch_Vendor v on v.VendorID=a.VendorID" & WhereOf(HeaderWhere(), sWhere)
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "OrderNumber desc"
        End Function
    End Class

    ''' <summary>The orders of the header table's type (transfers, purchases) with their vendor's name; the report's tabs filter on the order (a).</summary>
    Public Class CPurchFlowEnquiry
        Inherits CPurchOrderEnquiry

        Public Sub New(ByVal oHeaderTbl As CPurchOrderHeaderTbl, ByVal nTabIndex As Integer)
            MyBase.New(oHeaderTbl)
            TableText = "采购流水"
        End Sub
    End Class

    ''' <summary>Purchase totals: by product (ProductSum), by product and month (ProductDetail) or by order (None).</summary>
    Public Class CPurchToalEnquiry
        Inherits TPurchLineEnquiry

        Public Enum lbeGroupByOption
            None = 0
            ProductSum = 1
            ProductDetail = 2
        End Enum

        Public Property GroupByOption As lbeGroupByOption

        Public Sub New(ByVal oHeaderTbl As CPurchOrderHeaderTbl, ByVal eGroupByOption As lbeGroupByOption)
            MyBase.New(oHeaderTbl, "采购汇总")
            GroupByOption = eGroupByOption
            AddColumn("YearID", "年", MyDataCategory.Integer)
            AddColumn("MonthID", "月", MyDataCategory.Integer)
            AddColumn("OrderNumber", "单号", MyDataCategory.Integer)
            AddColumn("ProductCode", "商品代码", MyDataCategory.General)
            AddColumn("ProductName", "商品名称", MyDataCategory.General)
            AddColumn("QtyOrdered", "数量", MyDataCategory.Numeric)
            AddColumn("LineTotal", "金额", MyDataCategory.Money)
        End Sub

        ''' <summary>The grouping choices (key = lbeGroupByOption).</summary>
        Public Shared ReadOnly Property GroupByComboBoxItems() As TIntKeyValueList
            Get
                Dim l As New TIntKeyValueList
                l.Add(lbeGroupByOption.None, "按单据")
                l.Add(lbeGroupByOption.ProductSum, "按商品汇总")
                l.Add(lbeGroupByOption.ProductDetail, "按商品按月汇总")
                Return l
            End Get
        End Property

        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Return GroupedLinesSql(GroupByOption = lbeGroupByOption.ProductSum OrElse GroupByOption = lbeGroupByOption.ProductDetail, GroupByOption <> lbeGroupByOption.ProductSum, GroupByOption = lbeGroupByOption.None, sWhere)
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return OrderOf(GroupByOption = lbeGroupByOption.None)
        End Function

        ''' <summary>Lines summed per product and/or month (and order); columns as the fields.</summary>
        Friend Function GroupedLinesSql(ByVal bByProduct As Boolean, ByVal bByMonth As Boolean, ByVal bByOrder As Boolean, ByVal sWhere As String) As String
            Dim y As String = If(bByMonth, "extract(year from a.OrderDate)", "0")
            Dim m As String = If(bByMonth, "extract(month from a.OrderDate)", "0")
            Dim o As String = If(bByOrder, "a.OrderNumber", "0")
            Dim pc As String = If(bByProduct, "c.ProductCode", "''")
            Dim pn As String = If(bByProduct, "c.ProductName", "''")
            Dim g As New List(Of String)
            If bByMonth Then g.Add(y) : g.Add(m)
            If bByOrder Then g.Add(o)
            If bByProduct Then g.Add(pc) : g.Add(pn)
            Return "select " & y & " as YearID," & m & " as MonthID," & o & " as OrderNumber," & pc & " as ProductCode," & pn & " as ProductName,sum(b.QtyOrdered) as QtyOrdered,sum(b.LineTotal) as LineTotal" &
                LinesFrom() & WhereOf(HeaderWhere(), sWhere) & If(g.Count > 0, " group by " & String.Join(",", g), "")
        End Function
        Friend Function OrderOf(ByVal bByOrder As Boolean) As String
            Return "ProductCode,YearID,MonthID" & If(bByOrder, ",OrderNumber", "")
        End Function
    End Class

    ''' <summary>Purchase totals per month: all lines (None), per product (ProductSum) or per product and order (ProductDetail).</summary>
    Public Class CPurchTotalByMonthEnquiry
        Inherits CPurchToalEnquiry

        Public Shadows Enum lbeGroupByOption
            None = 0
            ProductSum = 1
            ProductDetail = 2
        End Enum

        Public Shadows Property GroupByOption As lbeGroupByOption

        Public Sub New(ByVal oHeaderTbl As CPurchOrderHeaderTbl, ByVal eGroupByOption As lbeGroupByOption)
            MyBase.New(oHeaderTbl, CType(eGroupByOption, CPurchToalEnquiry.lbeGroupByOption))
            GroupByOption = eGroupByOption
            TableText = "采购月汇总"
        End Sub

        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Return GroupedLinesSql(GroupByOption <> lbeGroupByOption.None, True, GroupByOption = lbeGroupByOption.ProductDetail, sWhere)
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "YearID,MonthID," & OrderOf(GroupByOption = lbeGroupByOption.ProductDetail)
        End Function
    End Class
End Namespace
