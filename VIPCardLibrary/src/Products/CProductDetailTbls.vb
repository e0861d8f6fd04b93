Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Products
    ''' <summary>Commission steps of a product (Prod_ProductMention): MentionType/Value/Value2, DeductFromTotal.</summary>
    Public Class CProductMentionTbl
        Inherits TProdDetailTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As TTableBase)
            MyBase.New(oApp, oOwner, "ProductID", "Prod_ProductMention", "商品提成")
            AddField("MentionID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("ProductID", "商品", MyDataCategory.Integer).ShowInGrid = False
            AddField("LineNumber", "序号", MyDataCategory.Integer)
            AddField("MentionName", "提成名称", MyDataCategory.General)
            AddField("MentionType", "提成方式", MyDataCategory.Integer)
            Fields("MentionType").ComboBoxFillItems = HumanResources.CEmployeeMentionTblBase.MentionTypeItems()
            AddField("MentionValue", "提成值", MyDataCategory.Numeric)
            AddField("MentionValue2", "提成值2", MyDataCategory.Numeric)
            AddField("DeductFromTotal", "从总额扣除", MyDataCategory.Flag)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductMentionRecord(Me)
        End Function

        Public Class CProductMentionRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
        End Class
    End Class

    ''' <summary>Overtime charge rules of a timed product (Prod_ProductOverTimeRule).</summary>
    Public Class CProductOverTimeRuleTbl
        Inherits TProdDetailTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As TTableBase)
            MyBase.New(oApp, oOwner, "ProductID", "Prod_ProductOverTimeRule", "超时规则")
            AddField("RuleID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("ProductID", "商品", MyDataCategory.Integer).ShowInGrid = False
            AddField("LineNumber", "序号", MyDataCategory.Integer)
            AddField("LessThanTimePeriod", "少于时段", MyDataCategory.Numeric)
            AddField("ChargeTimePeriod", "计费时段", MyDataCategory.Numeric)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            ' Both are whole numbers of charge periods: 不足 N 个周期, 按 M 个周期计算.
            For i As Integer = 1 To 10
                Fields("LessThanTimePeriod").ComboBoxFillItems.Add(i, CStr(i))
            Next
            Fields("ChargeTimePeriod").ComboBoxFillItems = Fields("LessThanTimePeriod").ComboBoxFillItems
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductOverTimeRuleRecord(Me)
        End Function

        Public Class CProductOverTimeRuleRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
        End Class
    End Class

    ''' <summary>The products (and quantities) a product set is made of (Prod_ProductSetProduct).</summary>
    Public Class CProductSetProductTbl
        Inherits TProdDetailTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As TTableBase)
            MyBase.New(oApp, oOwner, "SetProductID", "Prod_ProductSetProduct", "套餐商品", "ProductID")
            AddField("SetProductID", "套餐", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("ProductID", "商品", MyDataCategory.Integer, True)
            AddField("ProductCode", "商品代码", MyDataCategory.General).TableFieldType = lbeTableFieldType.None
            AddField("ProductName", "商品名称", MyDataCategory.General).TableFieldType = lbeTableFieldType.None
            AddField("SalePrice", "售价", MyDataCategory.Money).TableFieldType = lbeTableFieldType.None
            AddField("Qty", "数量", MyDataCategory.Numeric)
            AddField("SalesAmount", "金额", MyDataCategory.Money)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductSetProductRecord(Me)
        End Function

        ''' <summary>The owner's current set: its stored lines (none for a new set) into Rows and the grid.</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal bAppend As Boolean)
            SyncOwner()
            LoadFromTable()
            MyBase.FillGrid(grd, bAppend)
        End Sub

        ''' <summary>The grid keeps the set's products with their code, name and price (from the product table).</summary>
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & ",(select ProductCode from Prod_Product p where p.ProductID=" & sTableAlias & ".ProductID) as ProductCode,(select ProductName from Prod_Product p where p.ProductID=" & sTableAlias & ".ProductID) as ProductName,(select SalePrice from Prod_Product p where p.ProductID=" & sTableAlias & ".ProductID) as SalePrice"
        End Function

        Public Class CProductSetProductRecord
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
            Public Property Qty() As Double
                Get
                    Return Val(FieldValue("Qty") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("Qty") = value
                End Set
            End Property
        End Class
    End Class

    ''' <summary>Shops where a product set (or a category: CategoryShop) is sold (one row per owner and shop).</summary>
    Public Class CProductSetShopTbl
        Inherits TProdDetailTable

        Private ReadOnly m_OwnerKey As String

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As TTableBase)
            Me.New(oApp, oOwner, "ProductID", "Prod_ProductSetShop", "套餐店铺")
        End Sub
        Friend Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As TTableBase, ByVal sOwnerKey As String, ByVal sTableName As String, ByVal sText As String)
            MyBase.New(oApp, oOwner, sOwnerKey, sTableName, sText)
            m_OwnerKey = sOwnerKey
            AddField(sOwnerKey, "所属", MyDataCategory.Integer, True)
            AddField("ShopID", "店铺", MyDataCategory.Integer, True)
        End Sub

        ''' <summary>The owner's stored shops (key ShopID, value the shop name).</summary>
        Public Function GetShopIDSortedList() As SortedList(Of Integer, String)
            SyncOwner()
            LoadFromTable()
            Dim l As New SortedList(Of Integer, String)
            For i As Integer = 0 To Rows.UBound
                Dim n As Integer = CInt(Rows(i).FieldValue("ShopID"))
                l(n) = CType(App, TVIPCardApplicationLib).AllShopComboBoxFillItems.GetValue(n)
            Next
            Return l
        End Function
        ''' <summary>Rows from the selected shops (saved by EmptyByOwner and SaveAllRecords).</summary>
        Public Sub LoadFromSortedList(ByVal oList As SortedList(Of Integer, String))
            Rows.Clear()
            For Each n As Integer In oList.Keys
                Dim r As TRecordBase = NewRecord(lbeRecordState.rsAdded)
                r.FieldValue(m_OwnerKey) = OwnerKeyValue()
                r.FieldValue("ShopID") = n
                Rows.AddObject(r)
            Next
            DataChanged = True
        End Sub
    End Class

    ''' <summary>The description document of a product (Prod_ProductDocument, one row per product).</summary>
    Public Class CProductDocumentTbl
        Inherits TProdDetailTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As TTableBase)
            MyBase.New(oApp, oOwner, "ProductID", "Prod_ProductDocument", "商品说明")
            AddField("ProductID", "商品", MyDataCategory.Integer, True)
            AddField("Document", "说明", MyDataCategory.General)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductDocumentRecord(Me)
        End Function

        ''' <summary>The document of the owner's current product; saved as the product's.</summary>
        Public Class CProductDocumentRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
            Public Overrides Function GetDetail() As Boolean
                FieldValue("ProductID") = CType(Table, TProdDetailTable).OwnerKeyValue()
                Dim b As Boolean = MyBase.GetDetail()
                RecordState = If(b, lbeRecordState.rsModified, lbeRecordState.rsAdded)
                If Not b Then FieldValue("Document") = ""
                Return b
            End Function
            Public Overrides Function Submit() As Boolean
                FieldValue("ProductID") = CType(Table, TProdDetailTable).OwnerKeyValue()
                FieldValue("Modify_Date") = Now
                If RecordState <> lbeRecordState.rsAdded AndAlso Not CheckExist() Then RecordState = lbeRecordState.rsAdded
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>
    ''' The user's extra product columns: table Prod_ProductExpand (key ProductID) if the user
    ''' created it; its columns are read from the database.
    ''' </summary>
    Public Class CProductExpandTbl
        Inherits TProdDetailTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As TTableBase)
            MyBase.New(oApp, oOwner, "ProductID", "Prod_ProductExpand", "商品扩展属性")
            AddField("ProductID", "商品", MyDataCategory.Integer, True).ShowInGrid = False
            Dim t As DataTable = Nothing
            If oApp.DB IsNot Nothing AndAlso oApp.DB.IsOpen Then
                Dim n As Integer = oApp.DB.Errors.Count
                Dim f As New TFieldBase("TName", "", MyDataCategory.General) With {.Value = TableName.ToUpper}
                t = oApp.DB.GetDataTable("select trim(rdb$field_name) from rdb$relation_fields where rdb$relation_name=" & f.ParameterName & " order by rdb$field_position", New List(Of TFieldBase) From {f})
                If n = 0 AndAlso oApp.DB.Errors.Count > 0 Then oApp.DB.Errors.Clear()
            End If
            If t Is Nothing Then Return
            For Each r As DataRow In t.Rows
                Dim s As String = CStr(r(0))
                If Not Fields.ContainsKey(s) Then AddField(s, s, MyDataCategory.General)
            Next
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductExpanRecord(Me)
        End Function

        ''' <summary>One text box per extra column in the container, nColumns to a row.</summary>
        Public Sub CreateEditorControls(ByVal oContainer As Control, ByVal bReadOnly As Boolean, ByVal nColumns As Integer)
            Dim n As Integer = 0
            For i As Integer = 0 To Fields.UBound
                If Fields(i).IsKey Then Continue For
                Dim c As New CtlTextEditor
                c.Name = "txt" & Fields(i).Name
                c.Width = 200
                c.Location = New Point(8 + (n Mod Math.Max(nColumns, 1)) * 210, 8 + (n \ Math.Max(nColumns, 1)) * 28)
                c.Enabled = Not bReadOnly
                oContainer.Controls.Add(c)
                Fields(i).AttachControl(c)
                n += 1
            Next
        End Sub

        Public Class CProductExpanRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
            Public Overrides Function GetDetail() As Boolean
                FieldValue("ProductID") = CType(Table, TProdDetailTable).OwnerKeyValue()
                Dim b As Boolean = MyBase.GetDetail()
                RecordState = If(b, lbeRecordState.rsModified, lbeRecordState.rsAdded)
                Return b
            End Function
            Public Overrides Function Submit() As Boolean
                FieldValue("ProductID") = CType(Table, TProdDetailTable).OwnerKeyValue()
                If RecordState <> lbeRecordState.rsAdded AndAlso Not CheckExist() Then RecordState = lbeRecordState.rsAdded
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
