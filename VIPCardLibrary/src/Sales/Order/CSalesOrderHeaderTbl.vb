Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sales.Order
    ''' <summary>
    ''' Sales orders (Sales_OrderHeader): consumption, top-ups, card sales, count consumption,
    ''' exchanges, investments, returns… (OrderType). Payments are split over Payment_*; the
    ''' stored-value and points changes of the member are StoredValueAmount and StoredScoreQty.
    ''' Each order record holds its lines (OrderDetailTbl).
    ''' </summary>
    Public Class CSalesOrderHeaderTbl
        Inherits TSalesTable

        Friend Const C_AllTypes As Integer = -1
        Private ReadOnly m_OrderType As Integer
        Private m_DefaultDetailTbl As CSalesOrderDetailTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, "Sales_OrderHeader", C_AllTypes)
        End Sub
        ''' <summary>The orders of one type (new records take it).</summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal eOrderType As lbeSalesOrderType)
            Me.New(oApp, "Sales_OrderHeader", CInt(eOrderType))
        End Sub
        Protected Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, ByVal nOrderType As Integer)
            MyBase.New(oApp, sTableName, "销售单")
            m_OrderType = nOrderType
            AddField("OrderID", "单据编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("OrderNumber", "单号", MyDataCategory.General)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("OrderType", "单据类型", MyDataCategory.Integer)
            AddField("OrderType2", "单据子类", MyDataCategory.Integer).ShowInGrid = False
            AddField("OrderDate", "日期", MyDataCategory.DateTime)
            AddField("MemberID", "会员", MyDataCategory.Integer).ShowInGrid = False
            AddField("MemberSex", "性别", MyDataCategory.Integer).ShowInGrid = False
            AddField("SalesWorkerID", "服务员", MyDataCategory.Integer)
            AddField("OpUserID", "操作员", MyDataCategory.Integer)
            AddField("TotalAmount", "原价金额", MyDataCategory.Money)
            AddField("TotalAmountPayable", "应付金额", MyDataCategory.Money)
            AddField("OrderDiscountFactor", "整单折扣", MyDataCategory.Numeric).ShowInGrid = False
            AddField("DiscountFactorPointed", "指定折扣", MyDataCategory.Numeric).ShowInGrid = False
            AddField("DiscountUserID", "折扣授权人", MyDataCategory.Integer).ShowInGrid = False
            AddField("WholeOrdDiscountAmount", "整单优惠", MyDataCategory.Money)
            AddField("RemoveZeroAmount", "抹零", MyDataCategory.Money)
            AddField("RemoveZeroUserID", "抹零授权人", MyDataCategory.Integer).ShowInGrid = False
            AddField("TotalAmountDiscount", "实收金额", MyDataCategory.Money)
            AddField("StoredValueAmount", "储值", MyDataCategory.Money)
            AddField("StoredScoreQty", "积分", MyDataCategory.Numeric)
            AddField("Payment_Cash", "现金", MyDataCategory.Money)
            AddField("Payment_StoredVal", "储值支付", MyDataCategory.Money)
            AddField("Payment_BankCard", "银行卡", MyDataCategory.Money)
            AddField("Payment_Other", "其它", MyDataCategory.Money)
            AddField("Payment_ReplaceMoney", "代金券", MyDataCategory.Money)
            AddField("RefOrderID", "原单据", MyDataCategory.Integer).ShowInGrid = False
            AddField("OrderNote", "备注", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            With Fields("MemberSex").ComboBoxFillItems
                .Add(lbeSex.Male, "男")
                .Add(lbeSex.Female, "女")
            End With
            With Fields("OrderType").ComboBoxFillItems
                .Add(lbeSalesOrderType.Consume, "消费")
                .Add(lbeSalesOrderType.ChargePoint, "充值")
                .Add(lbeSalesOrderType.smMemberStorePoint, "充次")
                .Add(lbeSalesOrderType.SaleCard, "售卡")
                .Add(lbeSalesOrderType.计次消费单, "计次消费")
                .Add(lbeSalesOrderType.退货单, "退货")
                .Add(lbeSalesOrderType.退款单, "退款")
                .Add(lbeSalesOrderType.eMemberExchange, "兑换")
                .Add(lbeSalesOrderType.smInvestment, "理财")
                .Add(lbeSalesOrderType.smClosingInvestment, "理财结算")
                .Add(lbeSalesOrderType.simInitStock, "初始库存")
                .Add(lbeSalesOrderType.smStockUpdate, "库存调整")
                .Add(lbeSalesOrderType.eCardRenew, "续卡")
            End With
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSalesOrderHeaderRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim s As String = MyBase.OnGetBaseWhere(sTableAlias)
            If m_OrderType <> C_AllTypes Then s = MergeWhere_And(s, If(sTableAlias = "", "", sTableAlias & ".") & "OrderType=" & CStr(m_OrderType))
            Return s
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return If(sTableAlias = "", "", sTableAlias & ".") & "OrderID desc"
        End Function
        ''' <summary>The orders of the range (OrderDate) go.</summary>
        Protected Overrides Function OnGetDateRangeFieldName() As String
            Return "OrderDate"
        End Function
        ''' <summary>The orders of the range go with their lines, and no other lines (a line's own Modify_Date changes with a later return).</summary>
        Public Overrides Function DeleteByDateRange(ByVal dStart As Date, ByVal dEnd As Date) As Boolean
            Dim d1 As New TFieldBase("D1", "", MyDataCategory.DateTime) With {.Value = dStart.Date}
            Dim d2 As New TFieldBase("D2", "", MyDataCategory.DateTime) With {.Value = dEnd.Date.AddDays(1)}
            Dim cmd As lbDataAccessHelper.lbnDB.lbcCommandBase = DB.CreateUpdatingCmd(DB.DeleteHead() & " " & OrderDetailTbl.TableName & " where OrderID in (select OrderID from " & TableName & " where OrderDate >= @D1 and OrderDate < @D2)")
            cmd.AddParameter(d1)
            cmd.AddParameter(d2)
            cmd.Execute()
            Return MyBase.DeleteByDateRange(dStart, dEnd)
        End Function

        ''' <summary>The order type of the table (new records take it).</summary>
        Public ReadOnly Property OrderType() As lbeSalesOrderType
            Get
                Return CType(If(m_OrderType = C_AllTypes, 0, m_OrderType), lbeSalesOrderType)
            End Get
        End Property
        Friend ReadOnly Property HasOrderType() As Boolean
            Get
                Return m_OrderType <> C_AllTypes
            End Get
        End Property

        ''' <summary>The lines table of a record (the cache tables give their own).</summary>
        Protected Friend Overridable Function CreateOrderDetailTbl(ByVal oOwner As CSalesOrderHeaderRecord) As CSalesOrderDetailTbl
            Return New CSalesOrderDetailTbl(App, Me, oOwner)
        End Function

        ''' <summary>The lines of the current order (of the table when it has none).</summary>
        Public ReadOnly Property OrderDetailTbl() As CSalesOrderDetailTbl
            Get
                If CurRecord IsNot Nothing AndAlso TypeOf CurRecord Is CSalesOrderHeaderRecord Then Return CType(CurRecord, CSalesOrderHeaderRecord).OrderDetailTbl
                If m_DefaultDetailTbl Is Nothing Then m_DefaultDetailTbl = CreateOrderDetailTbl(Nothing)
                Return m_DefaultDetailTbl
            End Get
        End Property

        Public Property CurOrderHeaderRecord() As CSalesOrderHeaderRecord
            Get
                Return CType(CurRecord, CSalesOrderHeaderRecord)
            End Get
            Set(ByVal value As CSalesOrderHeaderRecord)
                CurRecord = value
            End Set
        End Property

        ''' <summary>The orders of the current filter into Rows and the grid.</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal bAppend As Boolean)
            LoadFromTable()
            MyBase.FillGrid(grd, bAppend)
        End Sub

        Public Class CSalesOrderHeaderRecord
            Inherits TSalesRecord

            Private m_OrderDetailTbl As CSalesOrderDetailTbl

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                Dim t As CSalesOrderHeaderTbl = CType(oTable, CSalesOrderHeaderTbl)
                If t.HasOrderType Then FieldValue("OrderType") = CInt(t.OrderType)
            End Sub

            Public Shadows ReadOnly Property Table() As CSalesOrderHeaderTbl
                Get
                    Return CType(MyBase.Table, CSalesOrderHeaderTbl)
                End Get
            End Property

            ''' <summary>Amount the customer handed over beyond the total (shown as change, not stored).</summary>
            Public Property TmpMemberRemainMoney As Double

            Public ReadOnly Property OrderDetailTbl() As CSalesOrderDetailTbl
                Get
                    If m_OrderDetailTbl Is Nothing Then
                        m_OrderDetailTbl = CType(Table, CSalesOrderHeaderTbl).CreateOrderDetailTbl(Me)
                    End If
                    Return m_OrderDetailTbl
                End Get
            End Property

            Public Property OrderID() As Integer
                Get
                    Return IntValue("OrderID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("OrderID") = value
                End Set
            End Property
            Public Property OrderNumber() As String
                Get
                    Return StrValue("OrderNumber")
                End Get
                Set(ByVal value As String)
                    FieldValue("OrderNumber") = value
                End Set
            End Property
            Public Property OrderType() As lbeSalesOrderType
                Get
                    Return CType(IntValue("OrderType"), lbeSalesOrderType)
                End Get
                Set(ByVal value As lbeSalesOrderType)
                    FieldValue("OrderType") = CInt(value)
                End Set
            End Property
            ''' <summary>The type the stored order has (as read from the database or grid).</summary>
            Public ReadOnly Property StoredOrderType() As lbeSalesOrderType
                Get
                    Return OrderType
                End Get
            End Property
            Public Property OrderType2() As Integer
                Get
                    Return IntValue("OrderType2")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("OrderType2") = value
                End Set
            End Property
            Public Property OrderDate() As Date
                Get
                    Dim d As Date = DateValue("OrderDate")
                    Return If(d = Date.MinValue, Now, d)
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
            Public Property MemberID() As Integer
                Get
                    Return IntValue("MemberID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("MemberID") = value
                End Set
            End Property
            Public Property MemberSex() As lbeSex
                Get
                    Return CType(IntValue("MemberSex"), lbeSex)
                End Get
                Set(ByVal value As lbeSex)
                    FieldValue("MemberSex") = CInt(value)
                End Set
            End Property
            Public Property SalesWorkerID() As Integer
                Get
                    Return IntValue("SalesWorkerID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("SalesWorkerID") = value
                End Set
            End Property
            Public Property OpUserID() As Integer
                Get
                    Return IntValue("OpUserID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("OpUserID") = value
                End Set
            End Property
            Public Property TotalAmount() As Double
                Get
                    Return DblValue("TotalAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("TotalAmount") = value
                End Set
            End Property
            Public Property TotalAmountPayable() As Double
                Get
                    Return DblValue("TotalAmountPayable")
                End Get
                Set(ByVal value As Double)
                    FieldValue("TotalAmountPayable") = value
                End Set
            End Property
            ''' <summary>Whole-order discount factor (1 = none).</summary>
            Public Property OrderDiscountFactor() As Double
                Get
                    Dim v As Double = DblValue("OrderDiscountFactor")
                    Return If(v = 0, 1, v)
                End Get
                Set(ByVal value As Double)
                    FieldValue("OrderDiscountFactor") = value
                End Set
            End Property
            Public Property DiscountFactorPointed() As Double
                Get
                    Return DblValue("DiscountFactorPointed")
                End Get
                Set(ByVal value As Double)
                    FieldValue("DiscountFactorPointed") = value
                End Set
            End Property
            Public Property DiscountUserID() As Integer
                Get
                    Return IntValue("DiscountUserID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("DiscountUserID") = value
                End Set
            End Property
            Public Property WholeOrdDiscountAmount() As Double
                Get
                    Return DblValue("WholeOrdDiscountAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("WholeOrdDiscountAmount") = value
                End Set
            End Property
            Public Property RemoveZeroAmount() As Double
                Get
                    Return DblValue("RemoveZeroAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("RemoveZeroAmount") = value
                End Set
            End Property
            Public Property RemoveZeroUserID() As Integer
                Get
                    Return IntValue("RemoveZeroUserID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("RemoveZeroUserID") = value
                End Set
            End Property
            Public Property TotalAmountDiscount() As Double
                Get
                    Return DblValue("TotalAmountDiscount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("TotalAmountDiscount") = value
                End Set
            End Property
            Public Property StoredValueAmount() As Double
                Get
                    Return DblValue("StoredValueAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredValueAmount") = value
                End Set
            End Property
            Public Property StoredScoreQty() As Double
                Get
                    Return DblValue("StoredScoreQty")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredScoreQty") = value
                End Set
            End Property
            Public Property Payment_Cash() As Double
                Get
                    Return DblValue("Payment_Cash")
                End Get
                Set(ByVal value As Double)
                    FieldValue("Payment_Cash") = value
                End Set
            End Property
            Public Property Payment_StoredVal() As Double
                Get
                    Return DblValue("Payment_StoredVal")
                End Get
                Set(ByVal value As Double)
                    FieldValue("Payment_StoredVal") = value
                End Set
            End Property
            Public Property Payment_BankCard() As Double
                Get
                    Return DblValue("Payment_BankCard")
                End Get
                Set(ByVal value As Double)
                    FieldValue("Payment_BankCard") = value
                End Set
            End Property
            Public Property Payment_Other() As Double
                Get
                    Return DblValue("Payment_Other")
                End Get
                Set(ByVal value As Double)
                    FieldValue("Payment_Other") = value
                End Set
            End Property
            Public Property Payment_ReplaceMoney() As Double
                Get
                    Return DblValue("Payment_ReplaceMoney")
                End Get
                Set(ByVal value As Double)
                    FieldValue("Payment_ReplaceMoney") = value
                End Set
            End Property
            Public Property RefOrderID() As Integer
                Get
                    Return IntValue("RefOrderID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("RefOrderID") = value
                End Set
            End Property
            Public Property OrderNote() As String
                Get
                    Return StrValue("OrderNote")
                End Get
                Set(ByVal value As String)
                    FieldValue("OrderNote") = value
                End Set
            End Property

            ''' <summary>All payments to zero.</summary>
            Public Sub ClearPayments()
                Payment_Cash = 0
                Payment_StoredVal = 0
                Payment_BankCard = 0
                Payment_Other = 0
                Payment_ReplaceMoney = 0
            End Sub

            ''' <summary>A stored, not yet undone order can be undone; else the reason goes to DB.Errors.</summary>
            Public Function CanDelete() As Boolean
                If OrderID <= 0 OrElse Not CheckExist(True) Then
                    DB.Errors.Add(1201, "CSalesOrderHeaderRecord.CanDelete", "单据不存在！")
                    Return False
                End If
                If IntValue("DeleteFlag") <> 0 Then
                    DB.Errors.Add(1202, "CSalesOrderHeaderRecord.CanDelete", "单据已撤消！")
                    Return False
                End If
                Return True
            End Function

            ''' <summary>Deletes the order with its lines (a suspended order taken up again).</summary>
            Public Overrides Function Delete() As Boolean
                If Not MyBase.Delete() Then Return False
                DB.ExecSql(DB.DeleteHead() & " " & OrderDetailTbl.TableName & " where OrderID=" & CStr(OrderID))
                Return Not DB.HasError
            End Function

            Public Overrides Function GetSysLogText() As String
                Return "单号:" & OrderNumber & ",金额:" & CStr(TotalAmountDiscount) & ",积分:" & CStr(StoredScoreQty)
            End Function

            ''' <summary>Reads the stored order and its lines.</summary>
            Public Overrides Function GetDetail() As Boolean
                If Not MyBase.GetDetail() Then Return False
                OrderDetailTbl.LoadFromTable()
                Return True
            End Function

            ''' <summary>A new order takes the shop, the operator, the date and a number (shop, date, ID).</summary>
            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then
                    If DateValue("OrderDate") = Date.MinValue Then OrderDate = Now
                    If OpUserID = 0 AndAlso VIPApp.CurrentUser IsNot Nothing Then OpUserID = VIPApp.CurrentUser.UserID
                    If Fields("DeleteFlag").Value Is Nothing OrElse IsDBNull(Fields("DeleteFlag").Value) Then FieldValue("DeleteFlag") = 0
                End If
                If Not MyBase.Submit() Then Return False
                If OrderNumber = "" Then
                    OrderNumber = Format(OrderDate, "yyyyMMdd") & Format(OrderID, "000000")
                    RecordState = lbeRecordState.rsModified
                    Return SubmitFields("OrderNumber")
                End If
                Return True
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Lines of a sales order (Sales_OrderDetail): product, price, quantity, the discount and
    ''' points of the line, the worker with the commission (MentionMoney).
    ''' </summary>
    Public Class CSalesOrderDetailTbl
        Inherits TSalesDetailTable

        Private ReadOnly m_HeaderTbl As CSalesOrderHeaderTbl
        Private ReadOnly m_Owner As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oHeaderTbl As CSalesOrderHeaderTbl, ByVal oOwner As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            Me.New(oApp, "Sales_OrderDetail", oHeaderTbl, oOwner)
        End Sub
        Protected Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, ByVal oHeaderTbl As CSalesOrderHeaderTbl, ByVal oOwner As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oApp, sTableName, "销售单明细")
            m_HeaderTbl = oHeaderTbl
            m_Owner = oOwner
            AddField("OrderID", "单据编号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("LineNumber", "行号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductID", "商品", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductCode", "商品代码", MyDataCategory.General)
            AddField("ProductName", "商品名称", MyDataCategory.General)
            AddField("UnitPrice", "单价", MyDataCategory.Money)
            AddField("DiscountFactor", "折扣", MyDataCategory.Numeric)
            AddField("UnitPriceDiscount", "折后单价", MyDataCategory.Money)
            AddField("QtyOrdered", "数量", MyDataCategory.Numeric)
            AddField("QtyPresent", "赠送数量", MyDataCategory.Numeric)
            AddField("QtyShipped", "出货数量", MyDataCategory.Numeric).ShowInGrid = False
            AddField("QtyRejected", "已退数量", MyDataCategory.Numeric).ShowInGrid = False
            AddField("LineAmountDiscount", "金额", MyDataCategory.Money)
            AddField("StoredScoreQty", "积分", MyDataCategory.Numeric)
            AddField("SalesWorkerID", "服务员", MyDataCategory.Integer)
            AddField("SalesWorkerPointed", "点钟", MyDataCategory.Flag)
            AddField("MentionMoney", "提成", MyDataCategory.Money)
            AddField("DiscountFactorPointed", "指定折扣", MyDataCategory.Numeric).ShowInGrid = False
            AddField("DiscountUserID", "折扣授权人", MyDataCategory.Integer).ShowInGrid = False
            AddField("PresentUserID", "赠送授权人", MyDataCategory.Integer).ShowInGrid = False
            AddField("IsGift", "礼品", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            AddField(New TFormulaField(Me, "ActualConsumedQty", "实际数量", MyDataCategory.Numeric)).ShowInGrid = False
            AddField(New TFormulaField(Me, "ActualConsumedAmount", "实际金额", MyDataCategory.Money)).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSalesOrderDetailRecord(Me)
        End Function
        ''' <summary>What is left of each line after earlier returns: ActualConsumedQty, and its amount at the line's price.</summary>
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Dim p As String = If(sTableAlias = "", "", sTableAlias & ".")
            Dim sQty As String = "(" & p & "QtyOrdered-" & DB.AddIsNull(p & "QtyRejected", 0) & ")"
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & "," & sQty & " as ActualConsumedQty," & sQty & "*" & p & "UnitPriceDiscount as ActualConsumedAmount"
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return If(sTableAlias = "", "", sTableAlias & ".") & "LineNumber"
        End Function

        ''' <summary>The order the lines belong to (the header table's current one for the table-level lines).</summary>
        Public ReadOnly Property OwnerRecord() As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
            Get
                If m_Owner IsNot Nothing Then Return m_Owner
                If m_HeaderTbl Is Nothing Then Return Nothing
                Return CType(m_HeaderTbl.CurRecord, CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            End Get
        End Property

        ''' <summary>The lines read are those of the owner order (unless a filter is set).</summary>
        Public Overrides Function LoadFromTable() As Boolean
            If Trim(UserFilterWhere) = "" AndAlso OwnerRecord IsNot Nothing Then
                UserFilterWhere = "OrderID=" & CStr(OwnerRecord.OrderID)
                Dim b As Boolean = MyBase.LoadFromTable()
                UserFilterWhere = ""
                Return b
            End If
            Return MyBase.LoadFromTable()
        End Function
        ''' <summary>The grid shows the lines of the owner order (those of the filter set among them).</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
            If OwnerRecord Is Nothing Then MyBase.FillGrid(grd, nStartRow, nEndRow) : Return
            Dim sWhere As String = UserFilterWhere
            UserFilterWhere = MergeWhere_And(sWhere, "OrderID=" & CStr(OwnerRecord.OrderID))
            MyBase.FillGrid(grd, nStartRow, nEndRow)
            UserFilterWhere = sWhere
        End Sub
        ''' <summary>The lines into the grid, the workers by name (the workers' list is read when the lines are first shown).</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal bReload As Boolean)
            If Not Fields("SalesWorkerID").HasComboBoxFillItems Then Fields("SalesWorkerID").ComboBoxFillItems = VIPApp.AllWorkerComboBoxFillItems
            MyBase.FillGrid(grd, bReload)
        End Sub

        ''' <summary>Writes the lines as the owner's (numbered 1, 2, 3… when unnumbered).</summary>
        Public Overrides Function SaveAllRecords() As Boolean
            For i As Integer = 0 To Rows.UBound
                If Val(Rows(i).FieldValue("LineNumber") & "") = 0 Then Rows(i).FieldValue("LineNumber") = i + 1
            Next
            Return MyBase.SaveAllRecords()
        End Function

        Public Class CSalesOrderDetailRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>What the form hangs on the line (e.g. the member's count row).</summary>
            Public Property Tag As Object

            Public Property LineNumber() As Short
                Get
                    Return CShort(IntValue("LineNumber"))
                End Get
                Set(ByVal value As Short)
                    FieldValue("LineNumber") = value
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
            Public Property UnitPrice() As Double
                Get
                    Return DblValue("UnitPrice")
                End Get
                Set(ByVal value As Double)
                    FieldValue("UnitPrice") = value
                End Set
            End Property
            Public Property DiscountFactor() As Double
                Get
                    Return DblValue("DiscountFactor")
                End Get
                Set(ByVal value As Double)
                    FieldValue("DiscountFactor") = value
                End Set
            End Property
            Public Property UnitPriceDiscount() As Double
                Get
                    Return DblValue("UnitPriceDiscount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("UnitPriceDiscount") = value
                End Set
            End Property
            Public Property QtyOrdered() As Double
                Get
                    Return DblValue("QtyOrdered")
                End Get
                Set(ByVal value As Double)
                    FieldValue("QtyOrdered") = value
                End Set
            End Property
            Public Property QtyPresent() As Double
                Get
                    Return DblValue("QtyPresent")
                End Get
                Set(ByVal value As Double)
                    FieldValue("QtyPresent") = value
                End Set
            End Property
            Public Property QtyShipped() As Double
                Get
                    Return DblValue("QtyShipped")
                End Get
                Set(ByVal value As Double)
                    FieldValue("QtyShipped") = value
                End Set
            End Property
            Public Property LineAmountDiscount() As Double
                Get
                    Return DblValue("LineAmountDiscount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("LineAmountDiscount") = value
                End Set
            End Property
            Public Property StoredScoreQty() As Double
                Get
                    Return DblValue("StoredScoreQty")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredScoreQty") = value
                End Set
            End Property
            Public Property SalesWorkerID() As Integer
                Get
                    Return IntValue("SalesWorkerID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("SalesWorkerID") = value
                End Set
            End Property
            Public Property SalesWorkerPointed() As Boolean
                Get
                    Return BoolValue("SalesWorkerPointed")
                End Get
                Set(ByVal value As Boolean)
                    FieldValue("SalesWorkerPointed") = If(value, 1, 0)
                End Set
            End Property
            Public Property MentionMoney() As Double
                Get
                    Return DblValue("MentionMoney")
                End Get
                Set(ByVal value As Double)
                    FieldValue("MentionMoney") = value
                End Set
            End Property
            Public Property DiscountFactorPointed() As Double
                Get
                    Return DblValue("DiscountFactorPointed")
                End Get
                Set(ByVal value As Double)
                    FieldValue("DiscountFactorPointed") = value
                End Set
            End Property
            Public Property DiscountUserID() As Integer
                Get
                    Return IntValue("DiscountUserID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("DiscountUserID") = value
                End Set
            End Property
            Public Property PresentUserID() As Integer
                Get
                    Return IntValue("PresentUserID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("PresentUserID") = value
                End Set
            End Property
            Public Property IsGift() As Boolean
                Get
                    Return BoolValue("IsGift")
                End Get
                Set(ByVal value As Boolean)
                    FieldValue("IsGift") = If(value, 1, 0)
                End Set
            End Property

            ''' <summary>The line takes the product at its sale price.</summary>
            Public Sub CopyDataFromProduct(ByVal oProduct As Products.CProductTbl.CProductRecord)
                ProductID = oProduct.ProductID
                ProductCode = oProduct.ProductCode
                ProductName = oProduct.ProductName
                UnitPrice = oProduct.SalePrice
                UnitPriceDiscount = oProduct.SalePrice
            End Sub

            ''' <summary>Saved as a line of the owner order (its ID and shop).</summary>
            Public Overrides Function Submit() As Boolean
                Dim oHeader As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(Table, CSalesOrderDetailTbl).OwnerRecord
                If oHeader IsNot Nothing Then
                    FieldValue("OrderID") = oHeader.OrderID
                    If IntValue("ShopID") = 0 Then FieldValue("ShopID") = oHeader.ShopID
                End If
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
