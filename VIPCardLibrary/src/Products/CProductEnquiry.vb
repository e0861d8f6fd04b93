Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Products
    ''' <summary>
    ''' Product lists over Prod_Product (alias a) with the products' lists of the given table;
    ''' bWithStock adds the stock of the operator's shop (column Quantity).
    ''' </summary>
    Public Class TProductListEnquiry
        Inherits TEnquiryBase

        Private ReadOnly m_WithStock As Boolean

        Public Sub New(ByVal oProductTbl As CProductTbl, ByVal bWithStock As Boolean, Optional ByVal sText As String = "")
            MyBase.New(oProductTbl.App, oProductTbl, sText)
            m_WithStock = bWithStock
            TableAlias = "a"
            For i As Integer = 0 To oProductTbl.Fields.UBound
                With oProductTbl.Fields(i)
                    Dim f As TField = AddField(.Name, .Text, .MyDataCategory, .IsKey)
                    f.ShowInGrid = .ShowInGrid
                    If .HasComboBoxFillItems Then f.ComboBoxFillItems = .ComboBoxFillItems
                End With
            Next
            If bWithStock Then AddField("Quantity", "库存数量", MyDataCategory.Numeric).TableFieldType = lbeTableFieldType.None
        End Sub

        ''' <summary>The product table listed.</summary>
        Public Shadows ReadOnly Property MainTable() As CProductTbl
            Get
                Return CType(MyBase.MainTable, CProductTbl)
            End Get
        End Property
        ''' <summary>The enquiry's columns.</summary>
        Public ReadOnly Property EnquiryFields() As TFieldList
            Get
                Return Fields
            End Get
        End Property

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductTbl.CProductRecord(Me)
        End Function
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Dim s As String = MyBase.OnGetSelectFieldsSegment(sTableAlias)
            If m_WithStock Then s &= "," & StockColumn(sTableAlias) & " as Quantity"
            Return s
        End Function
        ''' <summary>The product's stock in the operator's shop.</summary>
        Protected Function StockColumn(ByVal sTableAlias As String) As String
            Return "coalesce((select i.Quantity from Prod_ProductInventory i where i.ProductID=" & sTableAlias & ".ProductID and i.ShopID=" & CType(App, TVIPCardApplicationLib).OpShopID & "),0)"
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MainTable.BaseWhereOf(sTableAlias)
        End Function

        ''' <summary>Products whose code, short cut or specification (text with Chinese: name or specification) is like the text.</summary>
        Public Function GetUserFilterWhere(ByVal sText As String) As String
            Return GetProductFilterWhere(sText)
        End Function
        Public Function GetProductFilterWhere(ByVal sText As String) As String
            If Len(sText) < 1 Then Return ""
            Dim p As String = TableAlias & "."
            If System.Text.RegularExpressions.Regex.IsMatch(sText, "[\u4e00-\u9fa5]") Then
                Dim s As String = DB.AddNCLike(sText)
                Return "(" & p & "ProductName like " & s & " or " & p & "Specification like " & s & ")"
            End If
            Dim c As String = DB.AddCLike(sText)
            Return "(" & p & "ProductCode like " & c & " or " & p & "ShortCut like " & UCase(c) & " or " & p & "Specification like " & c & " or " & p & "ProductName like " & c & ")"
        End Function
    End Class

    ''' <summary>Products to pick on orders (the product search lists); bWithStock shows the shop's stock.</summary>
    Public Class CProductEnquiry
        Inherits TProductListEnquiry

        Public Sub New(ByVal oProductTbl As CProductTbl)
            Me.New(oProductTbl, False)
        End Sub
        Public Sub New(ByVal oProductTbl As CProductTbl, ByVal bWithStock As Boolean)
            MyBase.New(oProductTbl, bWithStock, "商品查询")
        End Sub
    End Class

    ''' <summary>Products whose code is like the typed code (the cashier's code box).</summary>
    Public Class CProductLikeEnquiry
        Inherits TProductListEnquiry

        Public Sub New(ByVal oProductTbl As CProductTbl)
            MyBase.New(oProductTbl, False, "商品查询")
        End Sub
    End Class

    ''' <summary>The product list (frmProductList): the shop's stock, its categories, a user sort order.</summary>
    Public Class CProductMainEnquiry
        Inherits TProductListEnquiry

        Private m_ProductInventoryTbl As CProductInventoryTbl

        ''' <summary>"field [desc],…" replacing the default order (empty: by key).</summary>
        Public Property UserOrderBySegment As String = ""
        ''' <summary>The categories the shop carries; when any, only their products are listed.</summary>
        Public Property ShopCategoryItems As TIntKeyValueList

        Public Sub New(ByVal oProductTbl As TTableBase)
            MyBase.New(CType(oProductTbl, CProductTbl), True, "商品列表")
        End Sub

        ''' <summary>The stock table (for the formats of its columns).</summary>
        Public ReadOnly Property ProductInventoryTbl() As CProductInventoryTbl
            Get
                If m_ProductInventoryTbl Is Nothing Then m_ProductInventoryTbl = New CProductInventoryTbl(App)
                Return m_ProductInventoryTbl
            End Get
        End Property

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim s As String = MyBase.OnGetBaseWhere(sTableAlias)
            If ShopCategoryItems IsNot Nothing AndAlso ShopCategoryItems.Count > 0 Then s = MergeWhere_And(s, sTableAlias & ".CategoryID in (" & ShopCategoryItems.GetWhereKeyList() & ")")
            Return s
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            If Trim(UserOrderBySegment) <> "" Then Return UserOrderBySegment
            Return MyBase.OnGetOrderBySegment(oFields, sTableAlias)
        End Function

        ''' <summary>Products not sold in the last nDays days.</summary>
        Public Function GetUnCosumedWhere(ByVal nDays As Integer) As String
            Dim d As Date = Today.AddDays(-nDays)
            Return "not exists(select 1 from Sales_SalesOrderDetail d join Sales_SalesOrderHeader h on h.SalesOrderID=d.SalesOrderID where d.ProductID=" & TableAlias & ".ProductID and h.OrderDate>=" & DB.AddC(Format(d, "yyyy-MM-dd")) & ")"
        End Function
    End Class

    ''' <summary>Products (a) whose stock in a shop (c) is below their safety stock level.</summary>
    Public Class CProductWarningEnquiry
        Inherits TProductListEnquiry

        Public Sub New(ByVal oProductTbl As CProductTbl)
            MyBase.New(oProductTbl, False, "库存预警")
            Fields("ShopID").ComboBoxFillItems = CType(App, TVIPCardApplicationLib).AllShopComboBoxFillItems
            AddField("Quantity", "库存数量", MyDataCategory.Numeric).TableFieldType = lbeTableFieldType.None
        End Sub
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias).Replace(sTableAlias & ".ShopID", "c.ShopID") & ",c.Quantity"
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetFromSegment(sTableAlias) & " join Prod_ProductInventory c on c.ProductID=" & sTableAlias & ".ProductID"
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), "c.Quantity<" & sTableAlias & ".SafetyStockLevel")
        End Function
    End Class

    ''' <summary>Products with their category's name (stocktaking).</summary>
    Public Class CProductWithCategoryView
        Inherits CProductTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, lbeProductType.None, True)
            TableText = "商品"
        End Sub
        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductWithCategoryRecord(Me)
        End Function

        Public Class CProductWithCategoryRecord
            Inherits CProductTbl.CProductRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Stocktaking list: the products (a) with their stock (c) in one shop; the grid shows the
    ''' stock, the shop and the last operator.
    ''' </summary>
    Public Class CProductInvEnquiryForAdjust
        Inherits TProductListEnquiry

        Private ReadOnly m_ShopID As Integer

        Public Sub New(ByVal oView As CProductWithCategoryView, ByVal nShopID As Integer)
            MyBase.New(oView, False, "库存盘点")
            m_ShopID = nShopID
            AddField("Quantity", "库存数量", MyDataCategory.Numeric).TableFieldType = lbeTableFieldType.None
            Dim f As TField = AddField("OpUserID", "操作员", MyDataCategory.Integer)
            f.TableFieldType = lbeTableFieldType.None
            f.ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
            Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
        End Sub
        Private ReadOnly Property VIPApp() As TVIPCardApplicationLib
            Get
                Return CType(App, TVIPCardApplicationLib)
            End Get
        End Property

        Public ReadOnly Property ShopID() As Integer
            Get
                Return m_ShopID
            End Get
        End Property
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias).Replace(sTableAlias & ".ShopID", m_ShopID & " as ShopID") & ",coalesce(c.Quantity,0) as Quantity,c.OpUserID"
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetFromSegment(sTableAlias) & " left join Prod_ProductInventory c on c.ProductID=" & sTableAlias & ".ProductID and c.ShopID=" & m_ShopID
        End Function
    End Class

    ''' <summary>The stock of one product in each shop.</summary>
    Public Class CProductInventoryQtyEnquiry
        Inherits CProductInventoryTbl

        Private m_ProductID As Integer

        Public Sub New(ByVal oApp As TApplicationBase, ByVal nProductID As Integer)
            MyBase.New(oApp, True)
            ProductID = nProductID
        End Sub
        Public Property ProductID() As Integer
            Get
                Return m_ProductID
            End Get
            Set(ByVal value As Integer)
                m_ProductID = value
                UserFilterWhere = "ProductID=" & value
            End Set
        End Property
        ''' <summary>The product's stock rows into Rows and the grid.</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal bAppend As Boolean)
            LoadFromTable()
            MyBase.FillGrid(grd, bAppend)
        End Sub
    End Class

    ''' <summary>The stock of the products per shop (a = stock, b = product) with cost and sale value.</summary>
    Public Class CProductInventoryEnquiryTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Prod_ProductInventory", "商品库存")
            AddField("ShopID", "店铺", MyDataCategory.Integer, True)
            AddField("ProductID", "商品", MyDataCategory.Integer, True).ShowInGrid = False
            For Each s As String() In {New String() {"ProductCode", "商品代码"}, New String() {"ProductName", "商品名称"}, New String() {"Specification", "规格"}}
                AddField(s(0), s(1), MyDataCategory.General).TableFieldType = lbeTableFieldType.None
            Next
            AddField("UnitID", "单位", MyDataCategory.Integer).TableFieldType = lbeTableFieldType.None
            AddField("PurchasePrice", "进价", MyDataCategory.Money).TableFieldType = lbeTableFieldType.None
            AddField("SalePrice", "售价", MyDataCategory.Money).TableFieldType = lbeTableFieldType.None
            AddField("Quantity", "库存数量", MyDataCategory.Numeric)
            AddField("StdCostAmount", "成本金额", MyDataCategory.Money).TableFieldType = lbeTableFieldType.None
            AddField("SalePriceAmount", "销售金额", MyDataCategory.Money).TableFieldType = lbeTableFieldType.None
            If bLoadFillItems Then
                Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
                Fields("UnitID").ComboBoxFillItems = New CProductTbl(oApp).UnitIDComboBoxFillItems
            End If
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductInventoryEnquiryRecord(Me)
        End Function
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return sTableAlias & ".ShopID," & sTableAlias & ".ProductID,b.ProductCode,b.ProductName,b.Specification,b.UnitID,b.PurchasePrice,b.SalePrice," & sTableAlias & ".Quantity," &
                sTableAlias & ".Quantity*b.PurchasePrice as StdCostAmount," & sTableAlias & ".Quantity*b.SalePrice as SalePriceAmount"
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Return TableName & " " & sTableAlias & " join Prod_Product b on b.ProductID=" & sTableAlias & ".ProductID"
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return sTableAlias & ".RegisterID=" & VIPApp.RegisterID & " and b.DeleteFlag=0"
        End Function

        Public Class CProductInventoryEnquiryRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
            Public Property ShopID() As Integer
                Get
                    Return IntValue("ShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ShopID") = value
                End Set
            End Property
            Public ReadOnly Property ProductCode() As String
                Get
                    Return StrValue("ProductCode")
                End Get
            End Property
            Public ReadOnly Property ProductName() As String
                Get
                    Return StrValue("ProductName")
                End Get
            End Property
            Public ReadOnly Property UnitID() As Integer
                Get
                    Return IntValue("UnitID")
                End Get
            End Property
            Public ReadOnly Property PurchasePrice() As Double
                Get
                    Return Val(FieldValue("PurchasePrice") & "")
                End Get
            End Property
            Public ReadOnly Property SalePrice() As Double
                Get
                    Return Val(FieldValue("SalePrice") & "")
                End Get
            End Property
            Public ReadOnly Property Quantity() As Double
                Get
                    Return Val(FieldValue("Quantity") & "")
                End Get
            End Property
            Public ReadOnly Property StdCostAmount() As Double
                Get
                    Return Val(FieldValue("StdCostAmount") & "")
                End Get
            End Property
            Public ReadOnly Property SalePriceAmount() As Double
                Get
                    Return Val(FieldValue("SalePriceAmount") & "")
                End Get
            End Property
        End Class
    End Class

    ''' <summary>The main fields of a product (ProductID, code, name), as list items carry them.</summary>
    Public Class CProductMainFieldTbl
        Inherits CProductTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp)
        End Sub
        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductMainFieldRecord(Me)
        End Function

        Public Class CProductMainFieldRecord
            Inherits CProductTbl.CProductRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
        End Class
    End Class

    ''' <summary>A product line reduced to product, price and quantity (lines carried to another order).</summary>
    Public Class TProductQtyOnly
        Public ProductID As Integer
        Public UnitPrice As Single
        Public Qty As Single
        Public SalesWorkerID As Integer
        Public SalesWorkerPointed As Boolean
        Public Tag As Object

        Public Sub New(ByVal nProductID As Integer, ByVal fUnitPrice As Single, ByVal fQty As Single)
            ProductID = nProductID
            UnitPrice = fUnitPrice
            Qty = fQty
        End Sub
    End Class
End Namespace
