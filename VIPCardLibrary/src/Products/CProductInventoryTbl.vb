Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Products
    ''' <summary>
    ''' Stock per product and shop (Prod_ProductInventory). Purchase orders (in, return, transfers
    ''' between shops) add their lines' quantities (AddQuantity); a sale takes its quantity off
    ''' (ConsumeQuantity) unless the registration stops the inventory.
    ''' </summary>
    Public Class CProductInventoryTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, False)
        End Sub
        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Prod_ProductInventory", "商品库存")
            AddField("ProductID", "商品", MyDataCategory.Integer, True)
            AddField("ShopID", "店铺", MyDataCategory.Integer, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("Quantity", "库存数量", MyDataCategory.Numeric)
            AddField("OpUserID", "操作员", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            If bLoadFillItems Then
                Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
                Fields("OpUserID").ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
            End If
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductInventoryRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & VIPApp.RegisterID)
        End Function

        ''' <summary>Stock of the product in the shop changes by dQty (a missing row starts at 0); False on a database error.</summary>
        Public Function AddQuantity(ByVal nProductID As Integer, ByVal nShopID As Integer, ByVal dQty As Double) As Boolean
            If dQty = 0 Then Return True
            Dim r As CProductInventoryRecord = CType(NewRecord(lbeRecordState.rsModified), CProductInventoryRecord)
            r.ProductID = nProductID
            r.ShopID = nShopID
            If r.GetDetail() Then r.SetModified() Else r.SetAdded()
            r.Quantity = r.Quantity + dQty
            Return r.Submit()
        End Function

        ''' <summary>
        ''' A sale of dQty of the product in the shop lowers the stock (a product set: the stock of
        ''' each of its products by its quantity in the set) when the registration keeps the stock
        ''' (StopProductInventory above zero, as the product forms read it). A sale's return passes
        ''' a negative quantity.
        ''' </summary>
        Public Function ConsumeQuantity(ByVal nProductID As Integer, ByVal nShopID As Integer, ByVal dQty As Double) As Boolean
            Dim oReg As VIPServer.Registry.CRegistryTbl.CRegistryRecord = VIPApp.RegistryInfo
            If oReg Is Nothing OrElse oReg.StopProductInventory <= 0 Then Return True
            Dim oProducts As New CProductTbl(App, lbeProductType.SetProduct, False)
            Dim oSet As TRecordBase = oProducts.NewRecord(lbeRecordState.rsModified)
            oSet.FieldValue("ProductID") = nProductID
            If oSet.GetDetail() AndAlso CInt(oSet.FieldValue("ProductType")) = CInt(lbeProductType.SetProduct) Then
                oProducts.CurRecord = oSet
                oProducts.ProductSetProductTbl.SyncOwner()
                oProducts.ProductSetProductTbl.LoadFromTable()
                For i As Integer = 0 To oProducts.ProductSetProductTbl.Rows.UBound
                    With CType(oProducts.ProductSetProductTbl.Rows(i), CProductSetProductTbl.CProductSetProductRecord)
                        If Not AddQuantity(.ProductID, nShopID, -dQty * .Qty) Then Return False
                    End With
                Next
                Return True
            End If
            Return AddQuantity(nProductID, nShopID, -dQty)
        End Function

        Public Class CProductInventoryRecord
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
            Public Property ShopID() As Integer
                Get
                    Return IntValue("ShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ShopID") = value
                End Set
            End Property
            Public Property Quantity() As Double
                Get
                    Return Val(FieldValue("Quantity") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("Quantity") = value
                End Set
            End Property
            Public ReadOnly Property OpUserID() As Integer
                Get
                    Return IntValue("OpUserID")
                End Get
            End Property
            ''' <summary>Reads the product's stock in the shop; none stored: quantity 0.</summary>
            Public Overrides Function GetDetail() As Boolean
                Dim b As Boolean = MyBase.GetDetail()
                If Not b Then Quantity = 0
                Return b
            End Function
            ''' <summary>Writes the stock with the operator and time.</summary>
            Public Overrides Function Submit() As Boolean
                FieldValue("RegisterID") = VIPApp.RegisterID
                If VIPApp.CurrentUser IsNot Nothing Then FieldValue("OpUserID") = VIPApp.CurrentUser.UserID
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>Stocktaking corrections (Prod_InventoryAdjustHistory): quantity before, after and the difference.</summary>
    Public Class CInventoryAdjustHistoryTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Prod_InventoryAdjustHistory", "库存调整记录")
            AddField("AdjustID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductID", "商品", MyDataCategory.Integer)
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("QtyBeforeAdjust", "调整前数量", MyDataCategory.Numeric)
            AddField("QtyAfterAdjust", "调整后数量", MyDataCategory.Numeric)
            AddField("QtyAdjusted", "调整数量", MyDataCategory.Numeric)
            AddField("AdjustNote", "备注", MyDataCategory.General)
            AddField("OpUserID", "操作员", MyDataCategory.Integer)
            AddField("Modify_Date", "调整时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CInventoryAdjustHistoryRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & VIPApp.RegisterID)
        End Function

        Public Class CInventoryAdjustHistoryRecord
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
            Public Property ShopID() As Integer
                Get
                    Return IntValue("ShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ShopID") = value
                End Set
            End Property
            Public Property QtyBeforeAdjust() As Double
                Get
                    Return Val(FieldValue("QtyBeforeAdjust") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("QtyBeforeAdjust") = value
                End Set
            End Property
            Public Property QtyAfterAdjust() As Double
                Get
                    Return Val(FieldValue("QtyAfterAdjust") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("QtyAfterAdjust") = value
                End Set
            End Property
            Public Property QtyAdjusted() As Double
                Get
                    Return Val(FieldValue("QtyAdjusted") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("QtyAdjusted") = value
                End Set
            End Property
            Public Property AdjustNote() As String
                Get
                    Return StrValue("AdjustNote")
                End Get
                Set(ByVal value As String)
                    FieldValue("AdjustNote") = value
                End Set
            End Property
            Public Overrides Function Submit() As Boolean
                FieldValue("RegisterID") = VIPApp.RegisterID
                If VIPApp.CurrentUser IsNot Nothing Then FieldValue("OpUserID") = VIPApp.CurrentUser.UserID
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
