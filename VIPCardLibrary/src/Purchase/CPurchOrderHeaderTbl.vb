Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Purchase
    ''' <summary>
    ''' Purchase orders (Purch_OrderHeader): stock in from a vendor, returns to it, transfers
    ''' between shops (a pair: the Adjust order on the receiving shop, the AdjustIn order with the
    ''' negative quantities on the sending shop). Each saved line moves the stock of the order's
    ''' shop by its quantity (CPurchOrderDetailTbl).
    ''' </summary>
    Public Class CPurchOrderHeaderTbl
        Inherits TVIPCardTable

        Private ReadOnly m_OrderType As lbePurchOrderType
        Private m_PurchOrderDetailTbl As CPurchOrderDetailTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, lbePurchOrderType.None, False)
        End Sub
        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            Me.New(oApp, lbePurchOrderType.None, bLoadFillItems)
        End Sub
        ''' <summary>
        ''' eOrderType: the orders listed (None: all); bLoadFillItems: fill the shop, vendor and worker lists (a table of
        ''' one order type, as frmPurchReport's, always has them: its CellFormatting reads the coded columns' texts here).
        ''' </summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal eOrderType As lbePurchOrderType, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Purch_OrderHeader", "采购单")
            m_OrderType = eOrderType
            AddField("OrderNumber", "单号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("OrderType", "单据类型", MyDataCategory.Integer)
            AddField("OrderDate", "日期", MyDataCategory.DateTime)
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("VendorID", "供应商", MyDataCategory.Integer)
            AddField("WorkerID", "经办人", MyDataCategory.Integer)
            AddField("AdjustOutShopID", "调出店铺", MyDataCategory.Integer)
            AddField("AdjustInShopID", "调入店铺", MyDataCategory.Integer)
            AddField("RefOrderNumber", "关联单号", MyDataCategory.Integer)
            AddField("TotalQtyOrdered", "总数量", MyDataCategory.Numeric)
            AddField("SubTotal", "小计", MyDataCategory.Money)
            AddField("TotalDue", "应付金额", MyDataCategory.Money)
            AddField("OrderNote", "备注", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            With Fields("OrderType").ComboBoxFillItems
                .Add(lbePurchOrderType.Order, "采购单")
                .Add(lbePurchOrderType.Adjust, "调拨单")
                .Add(lbePurchOrderType.Returnment, "退货单")
                .Add(lbePurchOrderType.AdjustOut, "调出单")
                .Add(lbePurchOrderType.AdjustIn, "调入单")
            End With
            If bLoadFillItems OrElse eOrderType <> lbePurchOrderType.None Then
                Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
                Fields("AdjustOutShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
                Fields("AdjustInShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
                Fields("WorkerID").ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
                Fields("VendorID").ComboBoxFillItems = New CVendorTbl(oApp).VerdorComboBoxFillItems(False)
            End If
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CPurchOrderHeaderRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim p As String = If(sTableAlias = "", "", sTableAlias & ".")
            Dim s As String = MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), p & "RegisterID=" & VIPApp.RegisterID)
            If m_OrderType <> lbePurchOrderType.None Then s = MergeWhere_And(s, p & "OrderType=" & CInt(m_OrderType))
            Return s
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return If(sTableAlias = "", "", sTableAlias & ".") & "OrderNumber desc"
        End Function

        Friend ReadOnly Property OrderTypeFilter() As lbePurchOrderType
            Get
                Return m_OrderType
            End Get
        End Property

        ''' <summary>The lines of the current order (CurRecord).</summary>
        Public ReadOnly Property PurchOrderDetailTbl() As CPurchOrderDetailTbl
            Get
                If m_PurchOrderDetailTbl Is Nothing Then m_PurchOrderDetailTbl = New CPurchOrderDetailTbl(App, Me)
                Return m_PurchOrderDetailTbl
            End Get
        End Property

        ''' <summary>The orders of the current filter into Rows and the grid.</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal bAppend As Boolean)
            LoadFromTable()
            MyBase.FillGrid(grd, bAppend)
        End Sub

        Public Class CPurchOrderHeaderRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property PurchOrderDetailTbl() As CPurchOrderDetailTbl
                Get
                    Return CType(Table, CPurchOrderHeaderTbl).PurchOrderDetailTbl
                End Get
            End Property

            Public Property OrderNumber() As Integer
                Get
                    Return IntValue("OrderNumber")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("OrderNumber") = value
                End Set
            End Property
            Public Property OrderType() As lbePurchOrderType
                Get
                    Return CType(IntValue("OrderType"), lbePurchOrderType)
                End Get
                Set(ByVal value As lbePurchOrderType)
                    FieldValue("OrderType") = CInt(value)
                End Set
            End Property
            Public Property OrderDate() As Date
                Get
                    Dim v As Object = FieldValue("OrderDate")
                    If v Is Nothing OrElse IsDBNull(v) OrElse Not IsDate(v) Then Return Today
                    Return CDate(v)
                End Get
                Set(ByVal value As Date)
                    FieldValue("OrderDate") = value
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
            Public Property VendorID() As Integer
                Get
                    Return IntValue("VendorID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("VendorID") = value
                End Set
            End Property
            Public Property WorkerID() As Integer
                Get
                    Return IntValue("WorkerID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("WorkerID") = value
                End Set
            End Property
            Public Property AdjustOutShopID() As Integer
                Get
                    Return IntValue("AdjustOutShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("AdjustOutShopID") = value
                End Set
            End Property
            Public Property AdjustInShopID() As Integer
                Get
                    Return IntValue("AdjustInShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("AdjustInShopID") = value
                End Set
            End Property
            Public Property RefOrderNumber() As Integer
                Get
                    Return IntValue("RefOrderNumber")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("RefOrderNumber") = value
                End Set
            End Property
            Public Property TotalQtyOrdered() As Double
                Get
                    Return Val(FieldValue("TotalQtyOrdered") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("TotalQtyOrdered") = value
                End Set
            End Property
            Public Property SubTotal() As Double
                Get
                    Return Val(FieldValue("SubTotal") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("SubTotal") = value
                End Set
            End Property
            Public Property TotalDue() As Double
                Get
                    Return Val(FieldValue("TotalDue") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("TotalDue") = value
                End Set
            End Property

            ''' <summary>Totals of the lines: quantity, sum of the line totals; the amount due is the subtotal.</summary>
            Public Sub CalcTotal()
                Dim dQty As Double = 0, dSum As Double = 0
                With PurchOrderDetailTbl
                    For i As Integer = 0 To .Rows.UBound
                        With CType(.Rows(i), CPurchOrderDetailTbl.CPurchOrderDetailRecord)
                            dQty += .QtyOrdered
                            dSum += .LineTotal
                        End With
                    Next
                End With
                TotalQtyOrdered = dQty
                SubTotal = dSum
                TotalDue = dSum
            End Sub

            ''' <summary>A new order is the tenant's, dated now when undated, on the operator's shop when none.</summary>
            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then
                    FieldValue("RegisterID") = VIPApp.RegisterID
                    Dim v As Object = FieldValue("OrderDate")
                    If v Is Nothing OrElse IsDBNull(v) OrElse Not IsDate(v) Then OrderDate = Now
                    If ShopID = 0 Then ShopID = VIPApp.OpShopID
                End If
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Lines of a purchase order (Purch_OrderDetail). Saving a new line moves the stock of its
    ''' product in the order's shop by QtyOrdered (negative on returns and on the sending shop's
    ''' transfer order), in the caller's transaction.
    ''' </summary>
    Public Class CPurchOrderDetailTbl
        Inherits Products.TProdDetailTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As CPurchOrderHeaderTbl)
            MyBase.New(oApp, oOwner, "OrderNumber", "Purch_OrderDetail", "采购单明细")
            AddField("OrderNumber", "单号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("PurchaseOrderLineID", "行号", MyDataCategory.Integer, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductID", "商品", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductCode", "商品代码", MyDataCategory.General)
            AddField("ProductName", "商品名称", MyDataCategory.General)
            AddField("UnitPrice", "单价", MyDataCategory.Money)
            AddField("QtyOrdered", "数量", MyDataCategory.Numeric)
            AddField("LineTotal", "金额", MyDataCategory.Money)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CPurchOrderDetailRecord(Me)
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return If(sTableAlias = "", "", sTableAlias & ".") & "PurchaseOrderLineID"
        End Function

        ''' <summary>The lines of the owner's current order.</summary>
        Public Overrides Function LoadFromTable() As Boolean
            SyncOwner()
            Return MyBase.LoadFromTable()
        End Function

        ''' <summary>A stored order (the owner's CurRecord): its lines; a new one: the lines in Rows.</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal bAppend As Boolean)
            Dim r As TRecordBase = Owner.CurRecord
            If r IsNot Nothing AndAlso r.RecordState <> lbeRecordState.rsAdded AndAlso OwnerKeyValue() > 0 Then
                SyncOwner()
                LoadFromTable()
            End If
            MyBase.FillGrid(grd, bAppend)
        End Sub

        Public Class CPurchOrderDetailRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
            Public Property PurchaseOrderLineID() As Integer
                Get
                    Return IntValue("PurchaseOrderLineID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("PurchaseOrderLineID") = value
                End Set
            End Property
            Public Property ProductID() As Integer
                Get
                    Return IntValue("ProductID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ProductID") = value
                End Set
            End Property
            Public Property QtyOrdered() As Double
                Get
                    Return Val(FieldValue("QtyOrdered") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("QtyOrdered") = value
                End Set
            End Property
            Public Property UnitPrice() As Double
                Get
                    Return Val(FieldValue("UnitPrice") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("UnitPrice") = value
                End Set
            End Property
            Public Property LineTotal() As Double
                Get
                    Return Val(FieldValue("LineTotal") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("LineTotal") = value
                End Set
            End Property

            ''' <summary>The line takes the product with its purchase price.</summary>
            Public Sub CopyDataFromProduct(ByVal oProduct As Products.CProductTbl.CProductRecord)
                ProductID = oProduct.ProductID
                FieldValue("ProductCode") = oProduct.ProductCode
                FieldValue("ProductName") = oProduct.ProductName
                UnitPrice = oProduct.PurchasePrice
            End Sub
            ''' <summary>LineTotal = UnitPrice × QtyOrdered.</summary>
            Public Sub CalculateFts()
                LineTotal = Math.Round(UnitPrice * QtyOrdered, 2)
            End Sub

            ''' <summary>Saved as a line of the owner's current order; a new line moves the stock of the order's shop.</summary>
            Public Overrides Function Submit() As Boolean
                Dim oTbl As CPurchOrderDetailTbl = CType(Table, CPurchOrderDetailTbl)
                Dim oHeader As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord = CType(oTbl.Owner.CurRecord, CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
                Dim bNew As Boolean = (RecordState = lbeRecordState.rsAdded)
                If oHeader IsNot Nothing Then
                    FieldValue("OrderNumber") = oHeader.OrderNumber
                    FieldValue("ShopID") = oHeader.ShopID
                End If
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("Modify_Date") = Now
                If Not MyBase.Submit() Then Return False
                If Not bNew OrElse ProductID <= 0 Then Return True
                Return New Products.CProductInventoryTbl(App).AddQuantity(ProductID, IntValue("ShopID"), QtyOrdered)
            End Function
        End Class
    End Class
End Namespace
