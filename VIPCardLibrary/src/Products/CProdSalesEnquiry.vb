Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Products
    ''' <summary>
    ''' Sales of products per month from the sales orders (a = the order header table given, of
    ''' its order type if it has one, d = its lines, table name with "Detail" for "Header", joined
    ''' on the header's key): quantity and amount (LineAmountDiscount) per product and month, per shop too unless GroupByOption is 0.
    ''' </summary>
    Public Class CProdSalesTotalByMonthEnquiry
        Inherits TProdSqlEnquiry

        Private m_PeriodTbl As Sys.CPerioTbl
        Private m_ProdSalesOrderDetailEnquiry As CProdSalesOrderDetailEnquiry
        Private ReadOnly m_ProductRecordList As SortedList(Of Integer, CProductTbl.CProductRecord)

        ''' <summary>0: per product; otherwise per product and shop.</summary>
        Public Property GroupByOption As Integer

        Public Sub New(ByVal oSalesOrderHeaderTbl As TTableBase, ByVal nGroupByOption As Integer, ByVal oProductRecordList As SortedList(Of Integer, CProductTbl.CProductRecord))
            MyBase.New(oSalesOrderHeaderTbl.App, oSalesOrderHeaderTbl, "商品销售月汇总")
            GroupByOption = nGroupByOption
            m_ProductRecordList = If(oProductRecordList, New SortedList(Of Integer, CProductTbl.CProductRecord))
            AddColumn("ProductID", "商品", MyDataCategory.Integer)
            AddColumn("ShopID", "店铺", MyDataCategory.Integer)
            AddColumn("YearID", "年", MyDataCategory.Integer)
            AddColumn("MonthID", "月", MyDataCategory.Integer)
            AddColumn("QtyOrdered", "数量", MyDataCategory.Numeric)
            AddColumn("LineAmountDiscount", "金额", MyDataCategory.Money)
        End Sub

        ''' <summary>The grouping choices (key = GroupByOption).</summary>
        Public Shared ReadOnly Property GroupByComboBoxItems() As TIntKeyValueList
            Get
                Dim l As New TIntKeyValueList
                l.Add(0, "按商品")
                l.Add(1, "按店铺按商品")
                Return l
            End Get
        End Property

        ''' <summary>The products enquired (key ProductID); empty: all.</summary>
        Public ReadOnly Property ProductRecordList() As SortedList(Of Integer, CProductTbl.CProductRecord)
            Get
                Return m_ProductRecordList
            End Get
        End Property
        ''' <summary>The months shown (GenPeriodRecords).</summary>
        Public ReadOnly Property PeriodTbl() As Sys.CPerioTbl
            Get
                If m_PeriodTbl Is Nothing Then m_PeriodTbl = New Sys.CPerioTbl(App)
                Return m_PeriodTbl
            End Get
        End Property
        ''' <summary>The order lines behind a bar of the chart.</summary>
        Public ReadOnly Property ProdSalesOrderDetailEnquiry() As CProdSalesOrderDetailEnquiry
            Get
                If m_ProdSalesOrderDetailEnquiry Is Nothing Then m_ProdSalesOrderDetailEnquiry = New CProdSalesOrderDetailEnquiry(MainTable)
                Return m_ProdSalesOrderDetailEnquiry
            End Get
        End Property

        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Dim sShop As String = If(GroupByOption = 0, "0", "a.ShopID")
            Dim g As String = "d.ProductID," & If(GroupByOption = 0, "", "a.ShopID,") & "extract(year from a.OrderDate),extract(month from a.OrderDate)"
            Dim w As String = SalesLinesWhere(MainTable, VIPApp.RegisterID)
            If m_ProductRecordList.Count > 0 Then w = MergeWhere_And(w, "d.ProductID in (" & String.Join(",", m_ProductRecordList.Keys) & ")")
            Return "select d.ProductID," & sShop & " as ShopID,extract(year from a.OrderDate) as YearID,extract(month from a.OrderDate) as MonthID,sum(d.QtyOrdered) as QtyOrdered,sum(d.LineAmountDiscount) as LineAmountDiscount" &
                SalesLinesFrom(MainTable) & WhereOf(w, sWhere) & " group by " & g
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "ProductID,ShopID,YearID,MonthID"
        End Function
        ''' <summary>Without the per-shop grouping the rows carry no ShopID column (the chart draws one chart per product).</summary>
        Public Shadows Function GetDataTable() As DataTable
            Dim t As DataTable = MyBase.GetDataTable()
            If t IsNot Nothing AndAlso GroupByOption = 0 AndAlso t.Columns.Contains("ShopID") Then t.Columns.Remove("ShopID")
            Return t
        End Function

        ''' <summary>" from <header> a join <lines> d on the header's key".</summary>
        Friend Shared Function SalesLinesFrom(ByVal oHeaderTbl As TTableBase) As String
            Dim sKey As String = oHeaderTbl.Fields.KeyFields()(0).Name
            Return " from " & oHeaderTbl.TableName & " a join " & oHeaderTbl.TableName.Replace("Header", "Detail") & " d on d." & sKey & "=a." & sKey
        End Function
        Friend Shared Function SalesLinesWhere(ByVal oHeaderTbl As TTableBase, ByVal nRegisterID As Integer) As String
            Dim s As String = ""
            If oHeaderTbl.Fields.ContainsKey("RegisterID") Then s = "a.RegisterID=" & nRegisterID
            If oHeaderTbl.HasDeleteFlag() Then s = oHeaderTbl.MergeWhere_And(s, "a.DeleteFlag=0")
            If TypeOf oHeaderTbl Is Sales.Order.CSalesOrderHeaderTbl AndAlso CType(oHeaderTbl, Sales.Order.CSalesOrderHeaderTbl).HasOrderType Then s = oHeaderTbl.MergeWhere_And(s, "a.OrderType=" & CInt(CType(oHeaderTbl, Sales.Order.CSalesOrderHeaderTbl).OrderType))
            Return s
        End Function
    End Class

    ''' <summary>The sales order lines of one product (ProductRecord) with the order's date, shop and member (b) and the line's product.</summary>
    Public Class CProdSalesOrderDetailEnquiry
        Inherits TProdSqlEnquiry

        ''' <summary>The product whose lines are listed.</summary>
        Public Property ProductRecord As CProductTbl.CProductRecord

        Public Sub New(ByVal oSalesOrderHeaderTbl As TTableBase)
            MyBase.New(oSalesOrderHeaderTbl.App, oSalesOrderHeaderTbl, "商品销售明细")
            AddColumn("OrderDate", "日期", MyDataCategory.DateTime)
            AddColumn("ShopID", "店铺", MyDataCategory.Integer).ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            AddColumn("CardNo", "卡号", MyDataCategory.General)
            AddColumn("MemberName", "会员", MyDataCategory.General)
            AddColumn("ProductCode", "商品代码", MyDataCategory.General)
            AddColumn("ProductName", "商品名称", MyDataCategory.General)
            AddColumn("QtyOrdered", "数量", MyDataCategory.Numeric)
            AddColumn("LineAmountDiscount", "金额", MyDataCategory.Money)
        End Sub

        Protected Overrides Function OnGetInnerSql(ByVal sWhere As String) As String
            Dim w As String = CProdSalesTotalByMonthEnquiry.SalesLinesWhere(MainTable, VIPApp.RegisterID)
            If ProductRecord IsNot Nothing Then w = MergeWhere_And(w, "d.ProductID=" & ProductRecord.ProductID)
            Return "select a.OrderDate,a.ShopID,b.CardNo,b.MemberName,d.ProductCode,d.ProductName,d.QtyOrdered,d.LineAmountDiscount" & CProdSalesTotalByMonthEnquiry.SalesLinesFrom(MainTable) &
                " left join Sales_Member b on b.MemberID=a.MemberID" & WhereOf(w, sWhere)
        End Function
        Protected Overrides Function OnGetOrderColumns() As String
            Return "OrderDate"
        End Function
    End Class
End Namespace
