Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace HumanResources
    ''' <summary>
    ''' The commission rule tables of the employees (rows only; the commission itself is worked out
    ''' by the order formulas): per shop and position, with the kind of value (a rate of the amount
    ''' or a fixed sum) and the value.
    ''' </summary>
    Public MustInherit Class CEmployeeMentionTblBase
        Inherits TVIPCardTable

        Protected Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, ByVal sTableText As String)
            MyBase.New(oApp, sTableName, sTableText)
            AddField("MentionID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
        End Sub

        ''' <summary>Fields every rule table ends with: position, state, flags.</summary>
        Protected Sub AddCommonFields()
            AddField("PosiID", "职位", MyDataCategory.Integer)
            Fields("PosiID").ComboBoxFillItems = CWKTypeTbl.gPosiComboBoxFillItems(App, 0)
            AddField("State", "状态", MyDataCategory.Integer)
            Fields("State").ComboBoxFillItems = StateItems()
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        ''' <summary>The kinds of a commission value: a rate (%) of the amount, or a fixed sum.</summary>
        Public Shared Function MentionTypeItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            l.Add(0, "按比例(%)")
            l.Add(1, "固定金额")
            Return l
        End Function
        Private Shared Function StateItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            l.Add(0, "启用")
            l.Add(1, "停用")
            Return l
        End Function

        ''' <summary>The tenant's rows only.</summary>
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & VIPApp.RegisterID)
        End Function

        Public Class CEmployeeMentionRecordBase
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("State") = 0
            End Sub

            Public Property ShopID() As Integer
                Get
                    Return IntValue("ShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ShopID") = value
                End Set
            End Property

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>Commission on consumption (HR_EmployeeConsumeMention): per product (and its category), member grade and position.</summary>
    Public Class CEmployeeConsumeMentionTbl
        Inherits CEmployeeMentionTblBase

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, "HR_EmployeeConsumeMention", "消费提成")
        End Sub
        Protected Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, ByVal sTableText As String)
            MyBase.New(oApp, sTableName, sTableText)
            AddField("ProductID", "产品", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductCode", "产品代码", MyDataCategory.General)
            AddField("ProductName", "产品名称", MyDataCategory.General)
            AddField("CategoryID", "产品类别", MyDataCategory.Integer)
            Fields("CategoryID").ComboBoxFillItems = Products.CProductTbl.DefaultTbl(oApp).CategIDComboBoxFillItems
            AddField("MemberGradeID", "会员级别", MyDataCategory.Integer)
            Fields("MemberGradeID").ComboBoxFillItems = New Sales.CMemberGradeTbl(oApp).GradeIDComboBoxFillItems()
            AddField("CashMentionType", "提成方式", MyDataCategory.Integer)
            Fields("CashMentionType").ComboBoxFillItems = MentionTypeItems()
            AddField("CashMentionValue", "提成值", MyDataCategory.Numeric)
            AddField("CashMentionValue2", "指定提成值", MyDataCategory.Numeric)
            AddField("ApplyToOtherProduct", "应用到其它产品", MyDataCategory.Flag)
            AddField("ApplyToSameCategoryProduct", "应用到同类产品", MyDataCategory.Flag)
            AddCommonFields()
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CEmployeeConsumeMentionRecord(Me)
        End Function

        Public Class CEmployeeConsumeMentionRecord
            Inherits CEmployeeMentionRecordBase
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>The rule keeps its product's category (for 应用到同类产品).</summary>
            Public Overrides Function Submit() As Boolean
                Dim oProduct As Products.CProductTbl.CProductRecord = CType(Products.CProductTbl.DefaultTbl(App).NewRecord(lbeRecordState.rsModified), Products.CProductTbl.CProductRecord)
                oProduct.ProductID = IntValue("ProductID")
                If oProduct.GetDetail() Then FieldValue("CategoryID") = oProduct.CategoryID
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>Commission on count consumption (HR_EmployeeCountConsumeMention), laid out as the consumption one.</summary>
    Public Class CEmployeeCountConsumeMentionTbl
        Inherits CEmployeeConsumeMentionTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "HR_EmployeeCountConsumeMention", "计次消费提成")
        End Sub
    End Class

    ''' <summary>Commission on top-ups (HR_EmployeeStoreValMention): per band of the amount received.</summary>
    Public Class CEmployeeStoreValMentionTbl
        Inherits CEmployeeMentionTblBase

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "HR_EmployeeStoreValMention", "充值提成")
            AddField("ReceiveMoneyFrom", "充值金额从", MyDataCategory.Money)
            AddField("ReceiveMoneyTo", "充值金额到", MyDataCategory.Money)
            AddField("MentionType", "提成方式", MyDataCategory.Integer)
            Fields("MentionType").ComboBoxFillItems = MentionTypeItems()
            AddField("MentionValue", "提成值", MyDataCategory.Numeric)
            AddCommonFields()
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CEmployeeStoreValMentionRecord(Me)
        End Function

        Public Class CEmployeeStoreValMentionRecord
            Inherits CEmployeeMentionRecordBase
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
        End Class
    End Class

    ''' <summary>Commission on card sales (HR_EmployeeSaleCardMention): per member grade.</summary>
    Public Class CEmployeeSaleCardMentionTbl
        Inherits CEmployeeMentionTblBase

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "HR_EmployeeSaleCardMention", "售卡提成")
            AddField("MemberGradeID", "会员级别", MyDataCategory.Integer)
            Fields("MemberGradeID").ComboBoxFillItems = New Sales.CMemberGradeTbl(oApp).GradeIDComboBoxFillItems()
            AddField("MentionType", "提成方式", MyDataCategory.Integer)
            Fields("MentionType").ComboBoxFillItems = MentionTypeItems()
            AddField("MentionValue", "提成值", MyDataCategory.Numeric)
            AddCommonFields()
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CEmployeeSaleCardMentionRecord(Me)
        End Function

        Public Class CEmployeeSaleCardMentionRecord
            Inherits CEmployeeMentionRecordBase
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
        End Class
    End Class

    ''' <summary>The orders behind a worker's commission, paged into a grid.</summary>
    Public Class CWorkerMentionHeaderEnquiry
        Inherits TEnquiryBase
        Public Sub New(ByVal oApp As TApplicationBase, ByVal oSalesOrderHeaderTbl As TTableBase)
            MyBase.New(oApp, oSalesOrderHeaderTbl, "职员提成单据")
        End Sub
    End Class

    ''' <summary>The commission of the chosen workers per month over the orders' table (the periods in PeriodTbl).</summary>
    Public Class CWorkerMentionTotalByMonthEnquiry
        Inherits TEnquiryBase
        Public Property IsSingleMonth As Boolean
        Public ReadOnly Property PeriodTbl As Sys.CPerioTbl
        Public ReadOnly Property WorkerRecordList As SortedList(Of Integer, CWorkerTbl.CWorkerRecord)

        Public Sub New(ByVal oSalesOrderHeaderTbl As TTableBase, ByVal bIsSingleMonth As Boolean, ByVal oWorkerRecordList As SortedList(Of Integer, CWorkerTbl.CWorkerRecord))
            MyBase.New(oSalesOrderHeaderTbl.App, oSalesOrderHeaderTbl, "职员提成月统计")
            IsSingleMonth = bIsSingleMonth
            WorkerRecordList = oWorkerRecordList
            PeriodTbl = New Sys.CPerioTbl(oSalesOrderHeaderTbl.App)
        End Sub
    End Class
End Namespace
