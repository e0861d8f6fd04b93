Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Products
    ''' <summary>
    ''' The commission steps of one product with the worker chosen for each step (SalesWorkerID,
    ''' SalesWorkerPointed): a sale line's commission split over several workers.
    ''' </summary>
    Public Class CProductMentionTblEx
        Inherits TVIPCardTable

        Private ReadOnly m_ProductID As Integer

        Public Sub New(ByVal oApp As TApplicationBase, ByVal nProductID As Integer)
            MyBase.New(oApp, "Prod_ProductMention", "商品提成")
            m_ProductID = nProductID
            AddField("MentionID", "编号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("ProductID", "商品", MyDataCategory.Integer).ShowInGrid = False
            AddField("LineNumber", "序号", MyDataCategory.Integer).ShowInGrid = False
            AddField("MentionName", "提成名称", MyDataCategory.General)
            AddField("MentionType", "提成方式", MyDataCategory.Integer)
            Fields("MentionType").ComboBoxFillItems = HumanResources.CEmployeeMentionTblBase.MentionTypeItems()
            AddField("MentionValue", "提成值", MyDataCategory.Numeric)
            AddField("MentionValue2", "提成值2", MyDataCategory.Numeric)
            AddField("DeductFromTotal", "从总额扣除", MyDataCategory.Flag).ShowInGrid = False
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            Dim f As TField = AddField("SalesWorkerID", "服务员", MyDataCategory.Integer)
            f.TableFieldType = lbeTableFieldType.None
            f.ComboBoxFillItems = VIPApp.AllWorkerComboBoxFillItems
            AddField("SalesWorkerPointed", "点钟", MyDataCategory.Flag).TableFieldType = lbeTableFieldType.None
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductMentionRecordEx(Me)
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "ProductID=" & m_ProductID)
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return If(sTableAlias = "", "", sTableAlias & ".") & "LineNumber"
        End Function

        ''' <summary>Each step takes the worker chosen for it in oWorkerTbl (same position).</summary>
        Public Sub UpdateSalesWorkerID(ByVal oWorkerTbl As CProductMentionTblEx)
            For i As Integer = 0 To Math.Min(Rows.UBound, oWorkerTbl.Rows.UBound)
                Rows(i).FieldValue("SalesWorkerID") = oWorkerTbl.Rows(i).FieldValue("SalesWorkerID")
                Rows(i).FieldValue("SalesWorkerPointed") = oWorkerTbl.Rows(i).FieldValue("SalesWorkerPointed")
            Next
        End Sub
        ''' <summary>Rows become copies of oSource's rows.</summary>
        Public Sub CopyFrom(ByVal oSource As CProductMentionTblEx)
            Rows.Clear()
            For i As Integer = 0 To oSource.Rows.UBound
                Dim r As TRecordBase = NewRecord(oSource.Rows(i).RecordState)
                r.CopyFrom(oSource.Rows(i))
                Rows.AddObject(r)
            Next
        End Sub

        Public Class CProductMentionRecordEx
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
            Public Property SalesWorkerPointed() As Boolean
                Get
                    Return IntValue("SalesWorkerPointed") <> 0
                End Get
                Set(ByVal value As Boolean)
                    FieldValue("SalesWorkerPointed") = If(value, 1, 0)
                End Set
            End Property
        End Class
    End Class

    ''' <summary>The commission steps of each product sold on an order, read once per product.</summary>
    Public Class CProductMentionDict
        Inherits Dictionary(Of Integer, CProductMentionTblEx)

        Private ReadOnly m_ProductTbl As CProductTbl

        Public Sub New(ByVal oProductTbl As CProductTbl)
            m_ProductTbl = oProductTbl
        End Sub

        ''' <summary>The product's steps (read from the database the first time).</summary>
        Public Function SafeAdd(ByVal nProductID As Integer) As CProductMentionTblEx
            Dim t As CProductMentionTblEx = Nothing
            If TryGetValue(nProductID, t) Then Return t
            t = New CProductMentionTblEx(m_ProductTbl.App, nProductID)
            t.LoadFromTable()
            Add(nProductID, t)
            Return t
        End Function
    End Class

    ''' <summary>
    ''' Discount and points rules of single products in a shop (Prod_ProductParam): DiscountFactor,
    ''' ScoreFactor (ScoreFactorType), for the member grades in MemberGradeIDList; b = the product.
    ''' </summary>
    Public Class CProductParamTbl
        Inherits TVIPCardTable

        Private ReadOnly m_ShopID As Integer

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, CType(oApp, TVIPCardApplicationLib).OpShopID)
        End Sub
        Public Sub New(ByVal oApp As TApplicationBase, ByVal nShopID As Integer)
            MyBase.New(oApp, "Prod_ProductParam", "商品折扣积分")
            m_ShopID = nShopID
            AddField("ParamID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductID", "商品", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductCode", "商品代码", MyDataCategory.General).TableFieldType = lbeTableFieldType.None
            AddField("ProductName", "商品名称", MyDataCategory.General).TableFieldType = lbeTableFieldType.None
            AddField("DiscountFactor", "折扣", MyDataCategory.Numeric)
            Dim f As TField = AddField("ScoreFactorType", "积分方式", MyDataCategory.Integer)
            f.ComboBoxFillItems.Add(0, "按倍数")
            f.ComboBoxFillItems.Add(1, "按比例")
            AddField("ScoreFactor", "积分", MyDataCategory.Numeric)
            AddField("OnlyProductScore", "只按商品积分", MyDataCategory.Flag)
            AddField("ApplyToSameCategoryProduct", "用于同类商品", MyDataCategory.Flag)
            AddField("MemberGradeIDList", "会员级别", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProductParamRecord(Me)
        End Function
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & ",b.ProductCode,b.ProductName"
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetFromSegment(sTableAlias) & " left join Prod_Product b on b.ProductID=" & sTableAlias & ".ProductID"
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim p As String = If(sTableAlias = "", "", sTableAlias & ".")
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), p & "RegisterID=" & VIPApp.RegisterID & " and " & p & "ShopID=" & m_ShopID)
        End Function
        Public Overrides Function NewTable() As TTableBase
            Return New CProductParamTbl(App, m_ShopID)
        End Function

        ''' <summary>The names of the member grades in a list of grade IDs "1,3".</summary>
        Public Function GetMemberGradeListDesc(ByVal sIDList As String) As String
            Dim oItems As TIntKeyValueList = CType(CObj(App).GradeIDComboBoxFillItems, TIntKeyValueList)
            Dim l As New List(Of String)
            For Each s As String In (sIDList & "").Split(","c)
                If Trim(s) = "" Then Continue For
                Dim n As Integer = CInt(Val(s))
                l.Add(If(oItems IsNot Nothing AndAlso oItems.ContainsKey(n), oItems.GetValue(n), CStr(n)))
            Next
            Return String.Join(",", l)
        End Function

        Public Class CProductParamRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then
                    FieldValue("RegisterID") = VIPApp.RegisterID
                    FieldValue("ShopID") = CType(Table, CProductParamTbl).m_ShopID
                End If
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
