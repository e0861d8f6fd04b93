Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sales
    ''' <summary>Shops (Sales_Shop): a tree, ParentShopID 0 marks a top shop.</summary>
    Public Class CShopTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_Shop", "店铺")
            AddField("ShopID", "店铺编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("ShopName", "店铺名称", MyDataCategory.General)
            AddField("ParentShopID", "上级店铺", MyDataCategory.Integer)
            AddField("ShopOwnerUserID", "店主", MyDataCategory.Integer)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("State", "状态", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CShopRecord(Me)
        End Function

        Public Class CShopRecord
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
            Public ReadOnly Property ShopName() As String
                Get
                    Return StrValue("ShopName")
                End Get
            End Property
            Public ReadOnly Property ParentShopID() As Integer
                Get
                    Return IntValue("ParentShopID")
                End Get
            End Property
            Public ReadOnly Property ShopOwnerUserID() As Integer
                Get
                    Return IntValue("ShopOwnerUserID")
                End Get
            End Property
            Public ReadOnly Property State() As Integer
                Get
                    Return IntValue("State")
                End Get
            End Property
            Public Function IsTopShop() As Boolean
                Return ParentShopID = 0
            End Function
        End Class
    End Class
End Namespace
