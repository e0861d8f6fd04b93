Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sales.Order
    ''' <summary>
    ''' The scheduled gifts of rule top-ups (Sales_RuleStoredValHistory): after a top-up by a rule
    ''' with later gifts, GiveAmountEveryTime is given every SeperateDays days, GiveTotalCount
    ''' times (GaveCount so far, LastGiveDate). Listed with the member's card and name.
    ''' </summary>
    Public Class CRuleStoredValHistoryTblEx
        Inherits TSalesTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_RuleStoredValHistory", "定时充值")
            AddField("HistoryID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer).ShowInGrid = False
            AddField("MemberID", "会员", MyDataCategory.Integer).ShowInGrid = False
            AddField(New TFormulaField(Me, "CardNo", "卡号", MyDataCategory.General))
            AddField(New TFormulaField(Me, "MemberName", "姓名", MyDataCategory.General))
            AddField("OrderID", "充值单据", MyDataCategory.Integer).ShowInGrid = False
            AddField("StoreDate", "充值日期", MyDataCategory.Date)
            AddField("StoredValueAmount", "充值金额", MyDataCategory.Money)
            AddField("SeperateDays", "间隔天数", MyDataCategory.Integer)
            AddField("GiveAmountEveryTime", "每次赠送金额", MyDataCategory.Money)
            AddField("GiveTotalCount", "赠送次数", MyDataCategory.Integer)
            AddField("GaveCount", "已赠送次数", MyDataCategory.Integer)
            AddField("LastGiveDate", "最后赠送日期", MyDataCategory.Date)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CRuleStoredValHistoryRecordEx(Me)
        End Function
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Dim s As String = MyBase.OnGetSelectFieldsSegment(sTableAlias)
            If sTableAlias <> "" Then s &= ",m.CardNo,m.MemberName"
            Return s
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            If sTableAlias <> "" Then Return TableName & " " & sTableAlias & " left join Sales_Member m on m.MemberID=" & sTableAlias & ".MemberID"
            Return MyBase.OnGetFromSegment(sTableAlias)
        End Function

        Public Class CRuleStoredValHistoryRecordEx
            Inherits TSalesRecord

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

            ''' <summary>A gift is due today: gifts left, and SeperateDays passed since the last gift (or the top-up).</summary>
            Public ReadOnly Property IsTodayRun() As Boolean
                Get
                    If IntValue("GaveCount") >= IntValue("GiveTotalCount") Then Return False
                    Dim d As Date = DateValue("LastGiveDate")
                    If d = Date.MinValue Then d = DateValue("StoreDate")
                    If d = Date.MinValue Then Return False
                    Return d.Date.AddDays(IntValue("SeperateDays")) <= Today
                End Get
            End Property

            Friend Sub GaveOnce()
                FieldValue("GaveCount") = IntValue("GaveCount") + 1
                FieldValue("LastGiveDate") = Today
            End Sub
        End Class
    End Class
End Namespace
