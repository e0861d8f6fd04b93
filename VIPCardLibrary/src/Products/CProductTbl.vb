Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Products
    ''' <summary>
    ''' Kinds of products. Column ProductType holds 0 for a single product and 1 (SetProduct) for
    ''' a product set (the forms filter "ProductType=1"); given to CProductTbl, SetProduct lists
    ''' the sets, the other kinds list every product. The other names are the forms' names.
    ''' </summary>
    <Flags()>
    Public Enum lbeProductType
        None = 0
        SetProduct = 1
        Consume = 2
        PeriodCardSales = 4
        Product = 8
        All = None
        AllProduct = None
        ptAllProduct = None
        lbProductType_All = None
        未定义 = None
        计量单位 = None
        Sold = None
        PromotionProduct = None
        ptConsumptionProduct = None
        ptNormal = None
        lbtPackage = None
        Goods = Product
        TangiblePrds = Product
        eProduct = Product
        prStandard = Product
        lbgDrugType = Product
        Services = Consume
        会员服务项目 = Consume
        tProduct_Member = Consume
        ProductSet = SetProduct
        prSet = SetProduct
        套餐主题 = SetProduct
    End Enum

    ''' <summary>
    ''' Products and service items (Prod_Product) with their detail tables: commission steps,
    ''' overtime charge rules, the products and shops of a product set, the document and the
    ''' user-defined expand columns.
    ''' </summary>
    Partial Public Class CProductTbl
        Inherits TVIPCardTable

        ''' <summary>Tree keys of the two virtual categories: special-price products and product sets.</summary>
        Public Const gProductSetCategID As Integer = -2
        Public Const gSpecialProductCategID As Integer = gProductSetCategID - 1

        Private ReadOnly m_ProductType As lbeProductType
        Private m_ProductMentionTbl As CProductMentionTbl
        Private m_OverTimeRule As CProductOverTimeRuleTbl
        Private m_ProductSetProductTbl As CProductSetProductTbl
        Private m_ProductSetShopTbl As CProductSetShopTbl
        Private m_DocumentTbl As CProductDocumentTbl
        Private m_ExpandTable As CProductExpandTbl
        Private Shared s_DefaultTbl As CProductTbl

        ''' <summary>How the grid shows the check box column of the products.</summary>
        Public Class CGridOpArgs
            Public Property InsertCheckedColumnAtFirst As Boolean = True
            Public Property EditableCheckedColumn As Boolean = True
        End Class
        Public ReadOnly Property GridOpArgs As New CGridOpArgs

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, lbeProductType.None, False)
        End Sub

        ''' <summary>eProductType: the kinds listed (None: all); the category and unit lists are filled either way.</summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal eProductType As lbeProductType, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Prod_Product", "商品")
            m_ProductType = eProductType
            AddField("ProductID", "商品编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductCode", "商品代码", MyDataCategory.General).IsUnique = True
            AddField("ProductName", "商品名称", MyDataCategory.General)
            AddField("ProductType", "商品类型", MyDataCategory.Integer).ShowInGrid = False
            AddField("CategoryID", "类别", MyDataCategory.Integer)
            AddField("UnitID", "单位", MyDataCategory.Integer)
            AddField("Specification", "规格", MyDataCategory.General)
            AddField("ShortCut", "助记码", MyDataCategory.General)
            AddField("ABC", "ABC分类", MyDataCategory.General)
            AddField("PurchasePrice", "进价", MyDataCategory.Money)
            AddField("SalePrice", "售价", MyDataCategory.Money)
            AddField("SalePrice1", "售价1", MyDataCategory.Money)
            AddField("SalePrice2", "售价2", MyDataCategory.Money)
            AddField("SafetyStockLevel", "安全库存", MyDataCategory.Numeric)
            AddField("AllowDiscount", "允许打折", MyDataCategory.Flag)
            AddField("AllowScore", "允许积分", MyDataCategory.Flag)
            AddField("AllowLimitShop", "限定店铺", MyDataCategory.Flag)
            AddField("SP_IsSpecialProduct", "特价商品", MyDataCategory.Flag)
            AddField("SP_SpecialPrice", "特价", MyDataCategory.Money)
            AddField("CT_ChargeUnit", "计时单位", MyDataCategory.Integer)
            AddField("CT_FirstPeriodTakeAll", "首时段全额", MyDataCategory.Flag)
            AddField("PhotoFileID", "图片", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductNote", "备注", MyDataCategory.General)
            AddField("Insert_DateRecent", "录入日期", MyDataCategory.DateTime)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("State", "状态", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            ' Every product form picks the category and unit from these lists, whatever it passes.
            Fields("CategoryID").ComboBoxFillItems = CategIDComboBoxFillItems
            Fields("UnitID").ComboBoxFillItems = UnitIDComboBoxFillItems
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            If m_ProductType = lbeProductType.SetProduct Then Return New CProductSetRecord(Me)
            Return New CProductRecord(Me)
        End Function

        ''' <summary>The tenant's products of the kinds this table lists.</summary>
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim p As String = If(sTableAlias = "", "", sTableAlias & ".")
            Dim s As String = MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), p & "RegisterID=" & VIPApp.RegisterID)
            If m_ProductType = lbeProductType.SetProduct Then s = MergeWhere_And(s, p & "ProductType=" & CInt(lbeProductType.SetProduct))
            Return s
        End Function

        ''' <summary>The alias prefix of the columns in the enquiries ("a.").</summary>
        Public ReadOnly Property FdPrefix() As String
            Get
                Return TableAlias & "."
            End Get
        End Property

        Friend Function BaseWhereOf(ByVal sTableAlias As String) As String
            Return OnGetBaseWhere(sTableAlias)
        End Function

        ''' <summary>One table per application, for single look-ups.</summary>
        Public Shared Function DefaultTbl(ByVal oApp As TApplicationBase) As CProductTbl
            If s_DefaultTbl Is Nothing OrElse s_DefaultTbl.App IsNot oApp Then s_DefaultTbl = New CProductTbl(oApp)
            Return s_DefaultTbl
        End Function

        Public ReadOnly Property ProductMentionTbl() As CProductMentionTbl
            Get
                If m_ProductMentionTbl Is Nothing Then m_ProductMentionTbl = New CProductMentionTbl(App, Me)
                Return m_ProductMentionTbl
            End Get
        End Property
        Public ReadOnly Property OverTimeRule() As CProductOverTimeRuleTbl
            Get
                If m_OverTimeRule Is Nothing Then m_OverTimeRule = New CProductOverTimeRuleTbl(App, Me)
                Return m_OverTimeRule
            End Get
        End Property
        Public ReadOnly Property ProductSetProductTbl() As CProductSetProductTbl
            Get
                If m_ProductSetProductTbl Is Nothing Then m_ProductSetProductTbl = New CProductSetProductTbl(App, Me)
                Return m_ProductSetProductTbl
            End Get
        End Property
        Public ReadOnly Property ProductSetShopTbl() As CProductSetShopTbl
            Get
                If m_ProductSetShopTbl Is Nothing Then m_ProductSetShopTbl = New CProductSetShopTbl(App, Me)
                Return m_ProductSetShopTbl
            End Get
        End Property
        Public ReadOnly Property DocumentTbl() As CProductDocumentTbl
            Get
                If m_DocumentTbl Is Nothing Then m_DocumentTbl = New CProductDocumentTbl(App, Me)
                Return m_DocumentTbl
            End Get
        End Property
        Public ReadOnly Property ExpandTable() As CProductExpandTbl
            Get
                If m_ExpandTable Is Nothing Then m_ExpandTable = New CProductExpandTbl(App, Me)
                Return m_ExpandTable
            End Get
        End Property
        ''' <summary>Whether the user defined extra product columns (table Prod_ProductExpand).</summary>
        Public Function HasExpandTable() As Boolean
            Return ExpandTable.Fields.Count > 1
        End Function

        ''' <summary>The tenant's product categories (key CategoryID).</summary>
        Public ReadOnly Property CategIDComboBoxFillItems() As TIntKeyValueList
            Get
                Return FillItemsOf("select CategoryID,CategoryName from Prod_ProductCategory where DeleteFlag=0 and RegisterID=" & VIPApp.RegisterID & " order by CategoryID")
            End Get
        End Property
        ''' <summary>The tenant's units (key UnitID).</summary>
        Public ReadOnly Property UnitIDComboBoxFillItems() As TIntKeyValueList
            Get
                Return FillItemsOf("select UnitID,UnitName from Prod_Unit where DeleteFlag=0 and RegisterID=" & VIPApp.RegisterID & " order by UnitID")
            End Get
        End Property
        Friend Function FillItemsOf(ByVal sql As String) As TIntKeyValueList
            Dim l As New TIntKeyValueList
            Dim t As DataTable = DB.GetDataTable(sql)
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r(0)), CStr(r(1) & ""))
                Next
            End If
            Return l
        End Function

        ''' <summary>Columns the grid must always show.</summary>
        Public ReadOnly Property GetMustSelectedFieldList() As List(Of String)
            Get
                Return New List(Of String) From {"ProductID", "ProductCode", "ProductName"}
            End Get
        End Property
        ''' <summary>An imported row must carry the code and name.</summary>
        Public Sub AddImportMustFields()
            For Each s As String In GetMustSelectedFieldList
                Fields(s).IsUnique = (s = "ProductCode")
                Fields(s).Hidden = False
            Next
        End Sub
        ''' <summary>After the products were cleared: the members' product counts and gift counts go too.</summary>
        Public Sub EmptyQtys()
            Dim o As New CMemberProductQtyTbl(App, False)
            o.EmptyTable()
            Dim g As New CMemberGiftQtyTbl(App, False)
            g.EmptyTable()
        End Sub

        ''' <summary>A product.</summary>
        Partial Public Class CProductRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property ProductID() As Integer
                Get
                    Return IntValue("ProductID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ProductID") = value
                End Set
            End Property
            Public Property ProductCode() As String
                Get
                    Return StrValue("ProductCode")
                End Get
                Set(ByVal value As String)
                    FieldValue("ProductCode") = value
                End Set
            End Property
            Public Property ProductName() As String
                Get
                    Return StrValue("ProductName")
                End Get
                Set(ByVal value As String)
                    FieldValue("ProductName") = value
                End Set
            End Property
            Public Property ProductType() As lbeProductType
                Get
                    Return CType(IntValue("ProductType"), lbeProductType)
                End Get
                Set(ByVal value As lbeProductType)
                    FieldValue("ProductType") = CInt(value)
                End Set
            End Property
            Public Property CategoryID() As Integer
                Get
                    Return IntValue("CategoryID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("CategoryID") = value
                End Set
            End Property
            Public Property State() As Integer
                Get
                    Return IntValue("State")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("State") = value
                End Set
            End Property
            Public Property SalePrice() As Double
                Get
                    Return Val(FieldValue("SalePrice") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("SalePrice") = value
                End Set
            End Property
            Public Property PurchasePrice() As Double
                Get
                    Return Val(FieldValue("PurchasePrice") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("PurchasePrice") = value
                End Set
            End Property

            ''' <summary>A special-price product sells at its special price.</summary>
            Public Sub AdjustSpecialProductSalesPrice()
                If IntValue("SP_IsSpecialProduct") <> 0 Then SalePrice = Val(FieldValue("SP_SpecialPrice") & "")
            End Sub

            ''' <summary>The product's category.</summary>
            Public Function GetCategoryRecord() As CProductCategoryTbl.CProductCategoryRecord
                Dim r As CProductCategoryTbl.CProductCategoryRecord = CType(New CProductCategoryTbl(App, False).NewRecord(lbeRecordState.rsModified), CProductCategoryTbl.CProductCategoryRecord)
                r.CategoryID = CategoryID
                r.GetDetail()
                Return r
            End Function

            ''' <summary>New products are the tenant's.</summary>
            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then
                    FieldValue("RegisterID") = VIPApp.RegisterID
                    If IntValue("ShopID") = 0 Then FieldValue("ShopID") = VIPApp.OpShopID
                    FieldValue("Insert_DateRecent") = Now
                End If
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class

        ''' <summary>A product set: a product made of other products (ProductSetProductTbl), sold in some shops (ProductSetShopTbl).</summary>
        Public Class CProductSetRecord
            Inherits CProductRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("ProductType") = CInt(lbeProductType.SetProduct)
            End Sub
        End Class
    End Class
End Namespace
