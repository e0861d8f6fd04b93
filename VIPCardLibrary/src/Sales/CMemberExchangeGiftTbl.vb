Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sales
    ''' <summary>
    ''' Gifts a member takes for points (Sales_MemberExchangeGift), the lines of one exchange
    ''' order: QtyOrdered of GiftID at NeedScoreQty points each, CostedScoreQty in all.
    ''' </summary>
    Public Class CMemberExchangeGiftTbl
        Inherits TSalesTable

        Private ReadOnly m_OrderRecord As TRecordBase

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean, ByVal oSalesOrderHeaderRecord As TRecordBase)
            MyBase.New(oApp, "Sales_MemberExchangeGift", "礼品兑换")
            m_OrderRecord = oSalesOrderHeaderRecord
            AddField("ExchangeID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer).ShowInGrid = False
            AddField("OrderID", "单据", MyDataCategory.Integer).ShowInGrid = False
            AddField("LineNumber", "行号", MyDataCategory.Integer).ShowInGrid = False
            AddField("MemberID", "会员", MyDataCategory.Integer).ShowInGrid = False
            AddField("GiftID", "礼品", MyDataCategory.Integer)
            AddField("QtyOrdered", "数量", MyDataCategory.Numeric)
            AddField("NeedScoreQty", "所需积分", MyDataCategory.Numeric)
            AddField("CostedScoreQty", "消耗积分", MyDataCategory.Numeric)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            If bLoadFillItems Then Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberExchangeGiftRecord(Me)
        End Function

        ''' <summary>An empty table with a column per field (for setting up the grid).</summary>
        Public ReadOnly Property CreateDataTable() As DataTable
            Get
                Dim t As New DataTable(TableName)
                For i As Integer = 0 To Fields.UBound
                    t.Columns.Add(Fields(i).Name)
                Next
                Return t
            End Get
        End Property

        Public Class CMemberExchangeGiftRecord
            Inherits TSalesRecord

            ''' <summary>The gift record the line was made from.</summary>
            Public Tag As Object

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property MemberID() As Integer
                Get
                    Return IntValue("MemberID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("MemberID") = value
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
            Public ReadOnly Property GiftID() As Integer
                Get
                    Return IntValue("GiftID")
                End Get
            End Property
            Public Property LineNumber() As Integer
                Get
                    Return IntValue("LineNumber")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("LineNumber") = value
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
            Public ReadOnly Property NeedScoreQty() As Double
                Get
                    Return DblValue("NeedScoreQty")
                End Get
            End Property
            Public Property CostedScoreQty() As Double
                Get
                    Return DblValue("CostedScoreQty")
                End Get
                Set(ByVal value As Double)
                    FieldValue("CostedScoreQty") = value
                End Set
            End Property

            ''' <summary>
            ''' A line for nQty of the gift: its ID and points each (the gift's GiftID and
            ''' NeedScoreQty); the gift's name joins the GiftID list.
            ''' </summary>
            Public Sub CopyDataFromGift(ByVal oGift As TRecordBase, ByVal nQty As Double)
                FieldValue("GiftID") = oGift.FieldValue("GiftID")
                FieldValue("NeedScoreQty") = oGift.FieldValue("NeedScoreQty")
                QtyOrdered = nQty
                CostedScoreQty = NeedScoreQty * nQty
                Dim oList As TIntKeyValueList = Table.Fields("GiftID").ComboBoxFillItems
                For Each sName As String In New String() {"GiftName", "ProductName"}
                    If oGift.Fields.ContainsKey(sName) Then
                        If Not oList.ContainsKey(GiftID) Then oList.Add(GiftID, CStr(oGift.FieldValue(sName)))
                        Exit For
                    End If
                Next
            End Sub

            ''' <summary>A new line takes the exchange order's ID.</summary>
            Public Overrides Function Submit() As Boolean
                Dim oOrder As TRecordBase = CType(Table, CMemberExchangeGiftTbl).m_OrderRecord
                If RecordState = lbeRecordState.rsAdded AndAlso oOrder IsNot Nothing AndAlso oOrder.Fields.ContainsKey("OrderID") Then FieldValue("OrderID") = oOrder.FieldValue("OrderID")
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
