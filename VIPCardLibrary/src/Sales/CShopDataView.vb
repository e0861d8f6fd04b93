Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree
Imports VIPCardLibrary.Enums

Namespace Sales
    ''' <summary>
    ''' Quotas a shop holds (Sales_ShopData, one row per shop): stored value, points and SMS
    ''' count, given out by the parent shop and used by the shop's members; a shop without a row
    ''' holds none.
    ''' </summary>
    Public Class CShopDataTbl
        Inherits TSalesTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_ShopData", "店铺数据")
            AddField("ShopID", "店铺", MyDataCategory.Integer, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("StoredValueAmount", "储值", MyDataCategory.Money)
            AddField("StoredScoreQty", "积分", MyDataCategory.Numeric)
            AddField("StoredMsgCount", "短信条数", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            AddField(New TFormulaField(Me, "ShopName", "店铺名称", MyDataCategory.General))
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CShopDataRecord(Me)
        End Function

        Public Function GetShopName(ByVal nShopID As Integer) As String
            Dim oShopTbl As New CShopTbl(App)
            Dim oShop As CShopTbl.CShopRecord = CType(oShopTbl.NewRecord(lbeRecordState.rsModified), CShopTbl.CShopRecord)
            oShop.ShopID = nShopID
            If oShopTbl.LoadRecordByFields(oShop, "ShopID") Then Return oShop.ShopName
            Return ""
        End Function

        Public Class CShopDataRecord
            Inherits TSalesRecord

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
            Public Property ShopName() As String
                Get
                    Return StrValue("ShopName")
                End Get
                Set(ByVal value As String)
                    FieldValue("ShopName") = value
                End Set
            End Property

            ''' <summary>Reads the shop's quotas (zero, and the record then to be added, when it has none).</summary>
            Public Overrides Function GetDetail() As Boolean
                Dim sName As String = ShopName
                Dim nID As Integer = ShopID
                If MyBase.GetDetail() Then
                    SetModified()
                Else
                    EmptyValues()
                    ShopID = nID
                    SetAdded()
                End If
                ShopName = If(sName <> "", sName, CType(Table, CShopDataTbl).GetShopName(nID))
                Return True
            End Function
        End Class
    End Class

    ''' <summary>The shops (alias a) with their quotas (alias b): the shop manager's tree grid.</summary>
    Public Class CShopDataView
        Inherits TSalesTable

        Private ReadOnly m_Rows As TKeyedRecordList

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_Shop", "店铺数据")
            AddField("ShopID", "店铺编号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopName", "店铺名称", MyDataCategory.General)
            AddField("ParentShopID", "上级店铺", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopOwnerUserID", "店主", MyDataCategory.Integer).ShowInGrid = False
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField(New TFormulaField(Me, "StoredValueAmount", "储值", MyDataCategory.Money))
            AddField(New TFormulaField(Me, "StoredScoreQty", "积分", MyDataCategory.Numeric))
            AddField(New TFormulaField(Me, "StoredMsgCount", "短信条数", MyDataCategory.Integer))
            m_Rows = New TKeyedRecordList(Me, "ShopID")
        End Sub

        Public Shadows ReadOnly Property Rows() As TKeyedRecordList
            Get
                Return m_Rows
            End Get
        End Property
        Public Shadows ReadOnly Property App() As TVIPCardApplicationLib
            Get
                Return VIPApp
            End Get
        End Property

        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & ",coalesce(b.StoredValueAmount,0) as StoredValueAmount,coalesce(b.StoredScoreQty,0) as StoredScoreQty,coalesce(b.StoredMsgCount,0) as StoredMsgCount"
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Return TableName & " " & sTableAlias & " left join Sales_ShopData b on b.ShopID=" & sTableAlias & ".ShopID"
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return sTableAlias & ".ParentShopID," & sTableAlias & ".ShopID"
        End Function

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CShopDataViewRecord(Me)
        End Function

        Public Class CShopDataViewRecord
            Inherits TSalesRecord
            Implements ITreeViewMgrTreeNode

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>A node of the shop tree (sysShopSetup): the shop under its parent shop.</summary>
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
                Return NodeImgIndex
            End Function

            Public ReadOnly Property ShopID() As Integer
                Get
                    Return IntValue("ShopID")
                End Get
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
            Public Property StoredMsgCount() As Double
                Get
                    Return DblValue("StoredMsgCount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredMsgCount") = value
                End Set
            End Property
            ''' <summary>Image of the shop's node: 0 a top shop, 1 a shop under another.</summary>
            Public ReadOnly Property NodeImgIndex() As Integer
                Get
                    Return If(ParentShopID > 0, 1, 0)
                End Get
            End Property

            ''' <summary>Reads the shop with its quotas.</summary>
            Public Overrides Function GetDetail() As Boolean
                Dim oTbl As CShopDataView = CType(Table, CShopDataView)
                Dim sOld As String = oTbl.UserFilterWhere
                oTbl.UserFilterWhere = oTbl.TableAlias & ".ShopID=" & CStr(ShopID)
                Dim t As DataTable = oTbl.GetDataTable()
                oTbl.UserFilterWhere = sOld
                If t Is Nothing OrElse t.Rows.Count = 0 Then Return False
                GetValuesFromDataRow(t.Rows(0))
                Return True
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Changes of the shops' quotas (Sales_ShopStoredValHistory, alias a, with the shop's
    ''' parent): StoredType is the quota (lbeShopDataType), OpType the change (lbeShopDataOpType).
    ''' eShopDataType Money/Score/lbsdStoredMsgCount shows that quota only; DirectShop only the
    ''' top shops' rows; bOnlyOpShop only the operator's shop.
    ''' </summary>
    Public Class CShopStoredValHistoryView
        Inherits TSalesTable

        Private ReadOnly m_eShopDataType As lbeShopDataType
        Private ReadOnly m_bOnlyOpShop As Boolean

        Public Sub New(ByVal oApp As TApplicationBase, ByVal eShopDataType As lbeShopDataType, ByVal bOnlyOpShop As Boolean)
            MyBase.New(oApp, "Sales_ShopStoredValHistory", "店铺数据变动")
            m_eShopDataType = eShopDataType
            m_bOnlyOpShop = bOnlyOpShop
            AddField("HistoryID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("RelatedShopID", "对方店铺", MyDataCategory.Integer)
            AddField("StoredType", "类型", MyDataCategory.Integer)
            AddField("OpType", "操作", MyDataCategory.Integer)
            AddField("StoredValue", "数量", MyDataCategory.Numeric)
            AddField("Note", "备注", MyDataCategory.General)
            AddField("OpUserID", "操作员", MyDataCategory.Integer)
            AddField("StoredDate", "日期", MyDataCategory.DateTime)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField(New TFormulaField(Me, "ParentShopID", "上级店铺", MyDataCategory.Integer)).ShowInGrid = False
            Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            Fields("RelatedShopID").ComboBoxFillItems = Fields("ShopID").ComboBoxFillItems
            With Fields("StoredType").ComboBoxFillItems
                .Add(lbeShopDataType.Money, "储值")
                .Add(lbeShopDataType.Score, "积分")
                .Add(lbeShopDataType.lbsdStoredMsgCount, "短信")
            End With
            With Fields("OpType").ComboBoxFillItems
                .Add(lbeShopDataOpType.Increase, "增加")
                .Add(lbeShopDataOpType.DeleteData, "扣除")
                .Add(lbeShopDataOpType.Decrease, "减少")
            End With
        End Sub

        ''' <summary>The rows into the grid, the operators by name (the users' list is read when the rows are first shown).</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
            If Not Fields("OpUserID").HasComboBoxFillItems Then Fields("OpUserID").ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
            MyBase.FillGrid(grd, nStartRow, nEndRow)
        End Sub

        ''' <summary>The alias prefix of the history's columns in where-clauses.</summary>
        Public ReadOnly Property FdPrefix() As String
            Get
                Return TableAlias & "."
            End Get
        End Property

        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & "," & sTableAlias & ".ParentShopID"
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Return "(select h.*, coalesce(p.ParentShopID,0) as ParentShopID from " & TableName & " h left join Sales_Shop p on p.ShopID=h.ShopID) " & sTableAlias
        End Function
        ''' <summary>Its rows are written as the tenant's (RegisterID), as the other Sales tables' rows.</summary>
        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New TSalesRecord(Me)
        End Function
        Friend Function FromFor(ByVal sTableAlias As String) As String
            Return OnGetFromSegment(sTableAlias)
        End Function
        Friend Function WhereFor(ByVal sTableAlias As String) As String
            Return MergeWhere_And(OnGetBaseWhere(sTableAlias), UserFilterWhere)
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim s As String = MyBase.OnGetBaseWhere(sTableAlias)
            Select Case m_eShopDataType
                Case lbeShopDataType.Money, lbeShopDataType.Score, lbeShopDataType.lbsdStoredMsgCount
                    s = MergeWhere_And(s, sTableAlias & ".StoredType=" & CStr(CInt(m_eShopDataType)))
                Case lbeShopDataType.DirectShop
                    s = MergeWhere_And(s, sTableAlias & ".ParentShopID<1")
            End Select
            If m_bOnlyOpShop Then s = MergeWhere_And(s, sTableAlias & ".ShopID=" & CStr(VIPApp.OpShopID))
            Return s
        End Function
    End Class

    ''' <summary>The quota changes of a CShopStoredValHistoryView summed by shop (or by shop and type).</summary>
    Public Class CShopTotalEnquiy
        Inherits TEnquiryBase

        Public Enum lbeGroupByOption
            Shop = 0
            ShopAndType = 1
        End Enum

        Private ReadOnly m_View As CShopStoredValHistoryView
        Private ReadOnly m_eGroupBy As lbeGroupByOption

        Public Sub New(ByVal oView As CShopStoredValHistoryView, ByVal eGroupBy As lbeGroupByOption)
            MyBase.New(oView.App, oView, oView.TableText)
            m_View = oView
            m_eGroupBy = eGroupBy
            AddField("ShopID", "店铺", MyDataCategory.Integer, True).ComboBoxFillItems = oView.Fields("ShopID").ComboBoxFillItems
            If eGroupBy = lbeGroupByOption.ShopAndType Then AddField("StoredType", "类型", MyDataCategory.Integer, True).ComboBoxFillItems = oView.Fields("StoredType").ComboBoxFillItems
            AddField("IncreaseValue", "增加", MyDataCategory.Numeric)
            AddField("DecreaseValue", "减少", MyDataCategory.Numeric)
            AddField("TotalValue", "合计", MyDataCategory.Numeric)
            UserFilterWhere = oView.UserFilterWhere
        End Sub

        Private m_sFilter As String = ""

        Private Function GroupColumns(ByVal sTableAlias As String) As String
            Return sTableAlias & ".ShopID" & If(m_eGroupBy = lbeGroupByOption.ShopAndType, "," & sTableAlias & ".StoredType", "")
        End Function
        ''' <summary>The sums by shop of the view's rows that its filter and this enquiry's filter select.</summary>
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Dim v As String = "a.StoredValue", d As String = "a.OpType=" & CStr(CInt(lbeShopDataOpType.Increase))
            Dim w As String = MergeWhere_And(m_View.WhereFor("a"), m_sFilter)
            Return "(select " & GroupColumns("a") & ",sum(case when " & d & " then " & v & " else 0 end) as IncreaseValue,sum(case when " & d & " then 0 else " & v & " end) as DecreaseValue," &
                "sum(case when " & d & " then " & v & " else -" & v & " end) as TotalValue from " & m_View.FromFor("a") & If(w = "", "", " where " & w) & " group by " & GroupColumns("a") & ") " & sTableAlias
        End Function
        ''' <summary>The filter applies to the rows before they are summed.</summary>
        Public Overrides Sub NewEnquiry()
            m_sFilter = UserFilterWhere
            UserFilterWhere = ""
            Try
                MyBase.NewEnquiry()
            Finally
                UserFilterWhere = m_sFilter
            End Try
        End Sub
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
            m_sFilter = UserFilterWhere
            UserFilterWhere = ""
            Try
                MyBase.FillGrid(grd, nStartRow, nEndRow)
            Finally
                UserFilterWhere = m_sFilter
            End Try
        End Sub
    End Class
End Namespace
