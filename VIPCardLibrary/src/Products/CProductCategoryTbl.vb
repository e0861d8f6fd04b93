Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree

Namespace Products
    ''' <summary>
    ''' Product categories (Prod_ProductCategory) of a shop owner; a category limited to some shops
    ''' (AllowShopLimited) lists them in Prod_CategoryShop.
    ''' </summary>
    Public Class CProductCategoryTbl
        Inherits TVIPCardTable

        ''' <summary>The shop owner whose categories are listed (0: all).</summary>
        Public Property PointedShopOwnerUserID As Integer = 0
        ''' <summary>The category whose shops CategoryShopTbl holds.</summary>
        Public Property CurProductCategRecord As CProductCategoryRecord

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, False)
        End Sub
        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Prod_ProductCategory", "商品类别")
            AddField("CategoryID", "类别编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopOwnerUserID", "店主", MyDataCategory.Integer).ShowInGrid = False
            AddField("CategoryName", "类别名称", MyDataCategory.General)
            AddField("CategoryType", "类别类型", MyDataCategory.Integer)
            AddField("SafetyStockLevel", "安全库存", MyDataCategory.Numeric)
            AddField("AllowShopLimited", "限定店铺", MyDataCategory.Flag)
            AddField("CategoryNote", "备注", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            Fields("CategoryType").ComboBoxFillItems.Add(Enums.lbeCategoryType.Normal, "普通商品")
            Fields("CategoryType").ComboBoxFillItems.Add(Enums.lbeCategoryType.OverTime, "计时项目")
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductCategoryRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim p As String = If(sTableAlias = "", "", sTableAlias & ".")
            Dim s As String = MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), p & "RegisterID=" & VIPApp.RegisterID)
            If PointedShopOwnerUserID > 0 Then s = MergeWhere_And(s, p & "ShopOwnerUserID=" & PointedShopOwnerUserID)
            Return s
        End Function

        ''' <summary>The categories the shop carries: those not limited to shops and those limited to it.</summary>
        Public Function GetShopCategoryIDItems(ByVal nShopID As Integer) As TIntKeyValueList
            Dim l As New TIntKeyValueList
            Dim p As New TFieldBase("ShopID", "", MyDataCategory.Integer) With {.Value = nShopID}
            Dim t As DataTable = DB.GetDataTable("select a.CategoryID,a.CategoryName from Prod_ProductCategory a where " & GetWhere() &
                " and (a.AllowShopLimited=0 or exists(select 1 from Prod_CategoryShop s where s.CategoryID=a.CategoryID and s.ShopID=" & p.ParameterName & ")) order by a.CategoryID", New List(Of TFieldBase) From {p})
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r(0)), CStr(r(1) & ""))
                Next
            End If
            Return l
        End Function

        Public Class CProductCategoryRecord
            Inherits TVIPCardRecord
            Implements ITreeViewMgrTreeNode
            Private m_CategoryShopTbl As CProductSetShopTbl

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>A node of the category tree (pdProductParamList): the name, keyed by the category's ID.</summary>
            Public Function GetNodeText() As String Implements ITreeViewMgrTreeNode.GetNodeText
                Return StrValue("CategoryName")
            End Function
            Public Function GetNodeKey() As String Implements ITreeViewMgrTreeNode.GetNodeKey
                Return CStr(CategoryID)
            End Function
            Public Function GetParentNodeKey() As String Implements ITreeViewMgrTreeNode.GetParentNodeKey
                Return "0"
            End Function
            Public Function GetNodeImageIndex() As Integer Implements ITreeViewMgrTreeNode.GetNodeImageIndex
                Return 0
            End Function

            Public Property CategoryID() As Integer
                Get
                    Return IntValue("CategoryID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("CategoryID") = value
                End Set
            End Property
            Public ReadOnly Property CategoryType() As Enums.lbeCategoryType
                Get
                    Return CType(IntValue("CategoryType"), Enums.lbeCategoryType)
                End Get
            End Property
            ''' <summary>The shops of the category (rows of the table's CurProductCategRecord).</summary>
            Public ReadOnly Property CategoryShopTbl() As CProductSetShopTbl
                Get
                    If m_CategoryShopTbl Is Nothing Then m_CategoryShopTbl = New CProductSetShopTbl(App, Table, "CategoryID", "Prod_CategoryShop", "类别店铺")
                    Table.CurRecord = Me
                    m_CategoryShopTbl.SyncOwner()
                    Return m_CategoryShopTbl
                End Get
            End Property
            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then
                    FieldValue("RegisterID") = VIPApp.RegisterID
                    Dim n As Integer = CType(Table, CProductCategoryTbl).PointedShopOwnerUserID
                    FieldValue("ShopOwnerUserID") = If(n > 0, n, VIPApp.ShopOwnerUserID)
                End If
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>Units of measure (Prod_Unit) of a shop owner.</summary>
    Public Class CUnitTbl
        Inherits TVIPCardTable

        ''' <summary>The shop owner whose units are listed (0: all).</summary>
        Public Property PointedShopOwnerUserID As Integer = 0

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, False)
        End Sub
        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Prod_Unit", "计量单位")
            AddField("UnitID", "单位编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopOwnerUserID", "店主", MyDataCategory.Integer).ShowInGrid = False
            AddField("UnitName", "单位名称", MyDataCategory.General).IsUnique = True
            AddField("UnitNote", "备注", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CUnitRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim p As String = If(sTableAlias = "", "", sTableAlias & ".")
            Dim s As String = MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), p & "RegisterID=" & VIPApp.RegisterID)
            If PointedShopOwnerUserID > 0 Then s = MergeWhere_And(s, p & "ShopOwnerUserID=" & PointedShopOwnerUserID)
            Return s
        End Function

        Public Class CUnitRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then
                    FieldValue("RegisterID") = VIPApp.RegisterID
                    Dim n As Integer = CType(Table, CUnitTbl).PointedShopOwnerUserID
                    FieldValue("ShopOwnerUserID") = If(n > 0, n, VIPApp.ShopOwnerUserID)
                End If
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
