Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sales
    ''' <summary>
    ''' Discount and points parameters of a shop (Sales_ShopParameter, one row per shop): the
    ''' shop's and birthday factors, which grade/product factors apply, and whether the
    ''' time-section rules (special dates, every year, month, week) and the whole-order rules
    ''' apply; InheritsFromHomeShop takes the top shop's parameters instead.
    ''' </summary>
    Public Class CShopParameterTbl
        Inherits TSalesTable

        Private ReadOnly m_nShopID As Integer
        Private ReadOnly m_SpecialDate As CShopParamTimeRuleTbl
        Private ReadOnly m_EveryYear As CShopParamTimeRuleTbl
        Private ReadOnly m_EveryMonth As CShopParamTimeRuleTbl
        Private ReadOnly m_EveryWeek As CShopParamTimeRuleTbl
        Private ReadOnly m_WholeOrder As CShopParamOrderRuleTbl

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean, ByVal nShopID As Integer)
            MyBase.New(oApp, "Sales_ShopParameter", "店铺参数")
            m_nShopID = nShopID
            AddField("ShopID", "店铺", MyDataCategory.Integer, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("InheritsFromHomeShop", "继承总店参数", MyDataCategory.Flag)
            AddField("AllowMemberGradeScore", "按会员级别积分", MyDataCategory.Flag)
            AddField("AllowProductScore", "按项目积分", MyDataCategory.Flag)
            AddField("ShopScoreFactor", "店铺积分率(%)", MyDataCategory.Numeric)
            AddField("BirthdayScoreFactor", "生日积分率(%)", MyDataCategory.Numeric)
            AddField("AllowMemberGradeDiscount", "按会员级别折扣", MyDataCategory.Flag)
            AddField("AllowProductDiscount", "按项目折扣", MyDataCategory.Flag)
            AddField("ShopDiscountFactor", "店铺折扣率(%)", MyDataCategory.Numeric)
            AddField("BirthdayDiscountFactor", "生日折扣率(%)", MyDataCategory.Numeric)
            AddField("AllowTimeSectionRule", "启用时段规则", MyDataCategory.Flag)
            AddField("AllowWholeOrderRule", "启用整单规则", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            Dim oTimeFrames As TIntKeyValueList = Nothing
            If bLoadFillItems Then oTimeFrames = New CTimeFrameHTbl(oApp).TimeFrameIDComboBoxFillItems()
            m_SpecialDate = New CShopParamTimeRuleTbl(oApp, CShopParamTimeRuleTbl.C_SpecialDate, oTimeFrames)
            m_EveryYear = New CShopParamTimeRuleTbl(oApp, CShopParamTimeRuleTbl.C_EveryYear, oTimeFrames)
            m_EveryMonth = New CShopParamTimeRuleTbl(oApp, CShopParamTimeRuleTbl.C_EveryMonth, oTimeFrames)
            m_EveryWeek = New CShopParamTimeRuleTbl(oApp, CShopParamTimeRuleTbl.C_EveryWeek, oTimeFrames)
            m_WholeOrder = New CShopParamOrderRuleTbl(oApp)
            ChildTables.AddRange(New TDetailTable() {m_SpecialDate, m_EveryYear, m_EveryMonth, m_EveryWeek, m_WholeOrder})
            SetOwner(nShopID)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Dim oRec As New CShopParameterRecord(Me)
            oRec.ShopID = m_nShopID
            Return oRec
        End Function

        ''' <summary>The shop the table was made for.</summary>
        Public ReadOnly Property ShopID() As Integer
            Get
                Return m_nShopID
            End Get
        End Property

        Public ReadOnly Property SpecialDateTimeRuleTbl() As CShopParamTimeRuleTbl
            Get
                Return m_SpecialDate
            End Get
        End Property
        Public ReadOnly Property EverYearTimeRuleTbl() As CShopParamTimeRuleTbl
            Get
                Return m_EveryYear
            End Get
        End Property
        Public ReadOnly Property EveryMonthTimeRuleTbl() As CShopParamTimeRuleTbl
            Get
                Return m_EveryMonth
            End Get
        End Property
        Public ReadOnly Property EveryWeekTimeRuleTbl() As CShopParamTimeRuleTbl
            Get
                Return m_EveryWeek
            End Get
        End Property
        Public ReadOnly Property WholeOrderRuleTbl() As CShopParamOrderRuleTbl
            Get
                Return m_WholeOrder
            End Get
        End Property

        ''' <summary>The rule tables hold the rows of shop nShopID.</summary>
        Friend Sub SetOwner(ByVal nShopID As Integer)
            For Each t As TSalesDetailTable In ChildTables
                t.SetOwner("ShopID", nShopID)
                If TypeOf t Is CShopParamTimeRuleTbl Then
                    Dim tr As CShopParamTimeRuleTbl = CType(t, CShopParamTimeRuleTbl)
                    tr.UserFilterWhere = tr.MergeWhere_And(tr.UserFilterWhere, "RuleType=" & CStr(tr.RuleType))
                End If
            Next
        End Sub

        Public Class CShopParameterRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Shadows ReadOnly Property Table() As CShopParameterTbl
                Get
                    Return CType(MyBase.Table, CShopParameterTbl)
                End Get
            End Property
            Public Property ShopID() As Integer
                Get
                    Return IntValue("ShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ShopID") = value
                End Set
            End Property
            Public ReadOnly Property InheritsFromHomeShop() As Integer
                Get
                    Return IntValue("InheritsFromHomeShop")
                End Get
            End Property
            Public ReadOnly Property EveryWeekTimeRuleTbl() As CShopParamTimeRuleTbl
                Get
                    Return Table.EveryWeekTimeRuleTbl
                End Get
            End Property

            ''' <summary>The shop has no parent shop.</summary>
            Public ReadOnly Property IsTopShop() As Boolean
                Get
                    Dim oShopTbl As New CShopTbl(App)
                    Dim oShop As CShopTbl.CShopRecord = CType(oShopTbl.NewRecord(lbeRecordState.rsModified), CShopTbl.CShopRecord)
                    oShop.ShopID = ShopID
                    Return Not oShopTbl.LoadRecordByFields(oShop, "ShopID") OrElse oShop.IsTopShop()
                End Get
            End Property

            ''' <summary>The shop's rules go to the form with it: the rule tables are read for this shop first.</summary>
            Public Overrides Sub SetValuesToControls()
                Table.SetOwner(ShopID)
                For Each t As TDetailTable In Table.ChildTables
                    If t.BindingGrid Is Nothing Then t.LoadFromTable()
                Next
                MyBase.SetValuesToControls()
            End Sub
            Public Overrides Function GetDetail() As Boolean
                Table.SetOwner(ShopID)
                Return MyBase.GetDetail()
            End Function
            ''' <summary>The parameters and, with the rule tables pointed at this shop, its rules after it.</summary>
            Public Overrides Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
                Dim b As Boolean = MyBase.SubmitExtend(bShowErrMsg)
                If b Then Table.SetOwner(ShopID)
                Return b
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Time-section rules of a shop (Sales_ShopParamTimeRule): dates (special dates, every year,
    ''' every month) or a weekday that use the time frame TimeFrameID; RuleType tells the kind.
    ''' </summary>
    Public Class CShopParamTimeRuleTbl
        Inherits TSalesDetailTable

        Public Const C_SpecialDate As Integer = 0
        Public Const C_EveryYear As Integer = 1
        Public Const C_EveryMonth As Integer = 2
        Public Const C_EveryWeek As Integer = 3

        Private ReadOnly m_nRuleType As Integer
        Private ReadOnly m_Rows As TKeyedRecordList

        Public Sub New(ByVal oApp As TApplicationBase, ByVal nRuleType As Integer, ByVal oTimeFrames As TIntKeyValueList)
            MyBase.New(oApp, "Sales_ShopParamTimeRule", "时段规则")
            m_nRuleType = nRuleType
            AddField("ShopID", "店铺", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RuleType", "类型", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("LineNumber", "行号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("StartDate", "开始日期", MyDataCategory.Date)
            AddField("EndDate", "结束日期", MyDataCategory.Date)
            AddField("DayOfWeek", "星期", MyDataCategory.Integer).ShowInGrid = (nRuleType = C_EveryWeek)
            AddField("TimeFrameID", "时段", MyDataCategory.Integer)
            If oTimeFrames IsNot Nothing Then Fields("TimeFrameID").ComboBoxFillItems = oTimeFrames
            Select Case nRuleType
                Case C_EveryYear
                    Fields("StartDate").TextFormat = "MM-dd" : Fields("EndDate").TextFormat = "MM-dd"
                Case C_EveryMonth
                    Fields("StartDate").TextFormat = "dd" : Fields("EndDate").TextFormat = "dd"
            End Select
            m_Rows = New TKeyedRecordList(Me, "LineNumber")
        End Sub

        Public ReadOnly Property RuleType() As Integer
            Get
                Return m_nRuleType
            End Get
        End Property
        Public Shadows ReadOnly Property Rows() As TKeyedRecordList
            Get
                Return m_Rows
            End Get
        End Property

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Dim oRec As New CShopParamTimeRuleRecord(Me)
            oRec.FieldValue("RuleType") = m_nRuleType
            Return oRec
        End Function

        ''' <summary>Index in Rows of the rule of weekday nDayOfWeek (-1: none).</summary>
        Public Function FindByWeekDay(ByVal nDayOfWeek As Integer) As Integer
            For i As Integer = 0 To m_Rows.UBound
                If CType(m_Rows(i), CShopParamTimeRuleRecord).DayOfWeek = nDayOfWeek Then Return i
            Next
            Return -1
        End Function

        Public Class CShopParamTimeRuleRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property TimeFrameID() As Integer
                Get
                    Return IntValue("TimeFrameID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("TimeFrameID") = value
                End Set
            End Property
            Public Property DayOfWeek() As Integer
                Get
                    Return IntValue("DayOfWeek")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("DayOfWeek") = value
                End Set
            End Property
        End Class
    End Class

    ''' <summary>Whole-order rules of a shop (Sales_ShopParamOrderRule): an order amount band gets a special discount and points factor.</summary>
    Public Class CShopParamOrderRuleTbl
        Inherits TSalesDetailTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_ShopParamOrderRule", "整单规则")
            AddField("ShopID", "店铺", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("LineNumber", "行号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("OrderAmountFrom", "金额从", MyDataCategory.Money)
            AddField("OrderAmountTo", "金额到", MyDataCategory.Money)
            AddField("DiscountSpecialFavour", "折扣率(%)", MyDataCategory.Numeric)
            AddField("ScoreSpecialFavour", "积分率(%)", MyDataCategory.Numeric)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CShopParamOrderRuleRecord(Me)
        End Function

        Public Class CShopParamOrderRuleRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
        End Class
    End Class

    ''' <summary>Time frame types (Sales_TimeFrameH); their time sections are in Sales_TimeFrameD.</summary>
    Public Class CTimeFrameHTbl
        Inherits TSalesTable

        Private m_TimeFrameDTbl As CTimeFrameDTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_TimeFrameH", "时段类型")
            AddField("TimeFrameID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("TFName", "时段类型", MyDataCategory.General).IsUnique = True
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CTimeFrameHTblRecord(Me)
        End Function

        ''' <summary>The sections of the current time frame type (CurRecord).</summary>
        Public ReadOnly Property TimeFrameDTbl() As CTimeFrameDTbl
            Get
                If m_TimeFrameDTbl Is Nothing Then m_TimeFrameDTbl = New CTimeFrameDTbl(App)
                Dim nID As Integer = 0
                If CurRecord IsNot Nothing Then nID = CType(CurRecord, CTimeFrameHTblRecord).TimeFrameID
                m_TimeFrameDTbl.SetOwner("TimeFrameID", nID)
                Return m_TimeFrameDTbl
            End Get
        End Property

        ''' <summary>The time frame types: TimeFrameID → name.</summary>
        Public Function TimeFrameIDComboBoxFillItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            Dim t As DataTable = GetDataTable()
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r("TimeFrameID")), CStr(r("TFName")))
                Next
            End If
            Return l
        End Function

        Public Class CTimeFrameHTblRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property TimeFrameID() As Integer
                Get
                    Return IntValue("TimeFrameID")
                End Get
            End Property
            Public ReadOnly Property TFName() As String
                Get
                    Return StrValue("TFName")
                End Get
            End Property
        End Class
    End Class

    ''' <summary>Sections of a time frame type (Sales_TimeFrameD): from StartTime to EndTime the discount and points factors (of one product, or all when ProductID is 0).</summary>
    Public Class CTimeFrameDTbl
        Inherits TSalesDetailTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_TimeFrameD", "时段")
            AddField("LineID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("TimeFrameID", "时段类型", MyDataCategory.Integer).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("StartTime", "开始时间", MyDataCategory.DateTime).TextFormat = "HH:mm"
            AddField("EndTime", "结束时间", MyDataCategory.DateTime).TextFormat = "HH:mm"
            AddField("DiscountFactor", "折扣率(%)", MyDataCategory.Numeric)
            AddField("ScoreFactor", "积分率(%)", MyDataCategory.Numeric)
            AddField("ProductID", "项目", MyDataCategory.Integer).ShowInGrid = False
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField(New TFormulaField(Me, "ProductCode", "项目编码", MyDataCategory.General))
            AddField(New TFormulaField(Me, "ProductName", "项目名称", MyDataCategory.General))
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CTimeFrameDRecord(Me)
        End Function
        ''' <summary>The grid keeps the section's product with its code and name (from the product table).</summary>
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & ",(select ProductCode from Prod_Product p where p.ProductID=" & sTableAlias & ".ProductID) as ProductCode,(select ProductName from Prod_Product p where p.ProductID=" & sTableAlias & ".ProductID) as ProductName"
        End Function

        Public Class CTimeFrameDRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>A new section belongs to the time frame type the table shows.</summary>
            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded AndAlso IntValue("TimeFrameID") = 0 Then
                    Dim s As String = Table.UserFilterWhere
                    If s.StartsWith("TimeFrameID=") Then FieldValue("TimeFrameID") = CInt(Val(s.Substring(12)))
                End If
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
