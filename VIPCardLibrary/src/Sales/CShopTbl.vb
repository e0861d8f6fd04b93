Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree

Namespace Sales
    ''' <summary>Shops (Sales_Shop): a tree, ParentShopID 0 marks a top shop.</summary>
    Partial Public Class CShopTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_Shop", "店铺")
            AddField("ShopID", "店铺编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("ShopName", "店铺名称", MyDataCategory.General)
            AddField("ParentShopID", "上级店铺", MyDataCategory.Integer)
            AddField("ShopOwnerUserID", "店主", MyDataCategory.Integer)
            AddField("ContactPerson", "联系人", MyDataCategory.General)
            AddField("PhoneNo", "电话", MyDataCategory.General)
            AddField("AddressLine1", "地址1", MyDataCategory.General)
            AddField("AddressLine2", "地址2", MyDataCategory.General)
            AddField("AddressLine3", "地址3", MyDataCategory.General)
            AddField("AddressLine4", "地址4", MyDataCategory.General)
            AddField("PostNo", "邮编", MyDataCategory.General)
            AddField("Note", "备注", MyDataCategory.General)
            AddField("MentionRateForOtherShop", "跨店提成率", MyDataCategory.Numeric)
            AddField("StoredValConsumeModeIfNo", "储值消费方式", MyDataCategory.Integer)
            AddField("ScoreConsumeModeIfNo", "积分消费方式", MyDataCategory.Integer)
            AddField("AllowSendMsgIfNo", "允许发短信", MyDataCategory.Integer)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("State", "状态", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CShopRecord(Me)
        End Function

        ''' <summary>The rows into the grid, the parent shop and the owner by name (the lists are read when the rows are first shown).</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
            If Not Fields("ParentShopID").HasComboBoxFillItems Then Fields("ParentShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            If Not Fields("ShopOwnerUserID").HasComboBoxFillItems Then Fields("ShopOwnerUserID").ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
            MyBase.FillGrid(grd, nStartRow, nEndRow)
        End Sub

        ''' <summary>The tenant's shops (Nothing when it cannot be read).</summary>
        Public Function GetTenantShops(ByVal nRegisterID As Integer) As DataTable
            Dim oRec As TRecordBase = NewRecord()
            oRec.FieldValue("RegisterID") = nRegisterID
            Return GetDataTableByFields(oRec, "RegisterID")
        End Function

        ''' <summary>A table holding the shop nTopShopID and every shop under it, level by level.</summary>
        Public Shared Function LoadShopTree(ByVal oApp As TApplicationBase, ByVal nRegisterID As Integer, ByVal nTopShopID As Integer) As CShopTbl
            Dim oTbl As New CShopTbl(oApp)
            Dim t As DataTable = oTbl.GetTenantShops(nRegisterID)
            If t Is Nothing Then Return oTbl
            Dim oIDs As New List(Of Integer) From {nTopShopID}
            Dim i As Integer = 0
            Do While i < oIDs.Count
                For Each r As DataRow In t.Rows
                    If CInt(r("ParentShopID")) = oIDs(i) AndAlso Not oIDs.Contains(CInt(r("ShopID"))) Then oIDs.Add(CInt(r("ShopID")))
                Next
                i += 1
            Loop
            For Each nID As Integer In oIDs
                For Each r As DataRow In t.Rows
                    If CInt(r("ShopID")) <> nID Then Continue For
                    Dim oRec As TRecordBase = oTbl.NewRecord(lbeRecordState.rsModified)
                    oRec.GetValuesFromDataRow(r)
                    oTbl.Rows.AddObject(oRec)
                Next
            Next
            Return oTbl
        End Function

        Partial Public Class CShopRecord
            Inherits TVIPCardRecord
            Implements ITreeViewMgrTreeNode

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>A node of the shop trees (pdProductParamList, urViewUserAndShop): the shop under its parent shop.</summary>
            Public Function GetNodeText() As String Implements ITreeViewMgrTreeNode.GetNodeText
                Return ShopName
            End Function
            Public Function GetNodeKey() As String Implements ITreeViewMgrTreeNode.GetNodeKey
                Return CStr(ShopID)
            End Function
            Public Function GetParentNodeKey() As String Implements ITreeViewMgrTreeNode.GetParentNodeKey
                Return CStr(ParentShopID)
            End Function
            Public Function GetNodeImageIndex() As Integer Implements ITreeViewMgrTreeNode.GetNodeImageIndex
                Return 1
            End Function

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
            Public Property ParentShopID() As Integer
                Get
                    Return IntValue("ParentShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ParentShopID") = value
                End Set
            End Property
            Public ReadOnly Property ShopOwnerUserID() As Integer
                Get
                    Return IntValue("ShopOwnerUserID")
                End Get
            End Property
            Public Property State() As Integer
                Get
                    Return IntValue("State")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("State") = value
                End Set
            End Property
            Public Function IsTopShop() As Boolean
                Return ParentShopID = 0
            End Function
        End Class
    End Class
End Namespace
