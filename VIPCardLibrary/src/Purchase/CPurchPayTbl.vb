Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Purchase
    ''' <summary>Payments to vendors (Purch_Pay): paid amount and adjustment (discount); the vendor's balance goes down by both.</summary>
    Public Class CPurchPayTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, False)
        End Sub
        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Purch_Pay", "供应商结款")
            AddField("PayID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("VendorID", "供应商", MyDataCategory.Integer)
            AddField("WorkerID", "经办人", MyDataCategory.Integer)
            AddField("PayDate", "日期", MyDataCategory.DateTime)
            AddField("PayType", "结款方式", MyDataCategory.Integer)
            AddField("PayAmount", "支付金额", MyDataCategory.Money)
            AddField("PayNote", "支付说明", MyDataCategory.General)
            AddField("AdjustAmount", "调整金额", MyDataCategory.Money)
            AddField("AdjustNote", "调整说明", MyDataCategory.General)
            AddField("TotalPayAmount", "合计金额", MyDataCategory.Money).TableFieldType = lbeTableFieldType.None
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            If bLoadFillItems Then
                Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
                Fields("WorkerID").ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
                Fields("VendorID").ComboBoxFillItems = New CVendorTbl(oApp).VerdorComboBoxFillItems(False)
            End If
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CPurchPayRecord(Me)
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & VIPApp.RegisterID)
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return If(sTableAlias = "", "", sTableAlias & ".") & "PayID desc"
        End Function
        ''' <summary>TotalPayAmount: the pay plus the adjustment, as the vendor's balance counts it: a refund from the vendor (ddicPurchCashPayout) negative.</summary>
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Dim p As String = If(sTableAlias = "", "", sTableAlias & ".")
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & ",(case when " & p & "PayType=" & CInt(lbePurchPayType.ddicPurchCashPayout) & " then -1 else 1 end)*(" & p & "PayAmount+" & p & "AdjustAmount) as TotalPayAmount"
        End Function

        ''' <summary>The payments of the current filter into Rows and the grid.</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal bAppend As Boolean)
            LoadFromTable()
            MyBase.FillGrid(grd, bAppend)
        End Sub

        Public Class CPurchPayRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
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
            Public Property PayType() As lbePurchPayType
                Get
                    Return CType(IntValue("PayType"), lbePurchPayType)
                End Get
                Set(ByVal value As lbePurchPayType)
                    FieldValue("PayType") = CInt(value)
                End Set
            End Property
            Public Property PayAmount() As Double
                Get
                    Return Val(FieldValue("PayAmount") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("PayAmount") = value
                End Set
            End Property
            Public Property AdjustAmount() As Double
                Get
                    Return Val(FieldValue("AdjustAmount") & "")
                End Get
                Set(ByVal value As Double)
                    FieldValue("AdjustAmount") = value
                End Set
            End Property
            Public Property PayNote() As String
                Get
                    Return StrValue("PayNote")
                End Get
                Set(ByVal value As String)
                    FieldValue("PayNote") = value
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
                If RecordState = lbeRecordState.rsAdded Then
                    FieldValue("RegisterID") = VIPApp.RegisterID
                    FieldValue("PayDate") = Now
                    If IntValue("ShopID") = 0 Then FieldValue("ShopID") = VIPApp.OpShopID
                End If
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
