Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sales
    ''' <summary>
    ''' Investment (理财) rules (Sales_MemberInvestRule): a term of PeriodValue days, months or
    ''' years (PeriodType) at IncomeRatePerYear %; PeriodOperation 0 pays interest only at the
    ''' end of the term, 1 pays it for the days stored also when closed ahead of time.
    ''' </summary>
    Public Class CMemberInvestRuleTbl
        Inherits TSalesTable

        Public Const C_PayAtEndOfTerm As Integer = 0
        Public Const C_PayPerDay As Integer = 1

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberInvestRule", "理财规则")
            AddField("RuleID", "规则编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("RuleName", "规则名称", MyDataCategory.General).IsUnique = True
            AddField("PeriodOperation", "计息方式", MyDataCategory.Integer)
            AddField("PeriodValue", "期限", MyDataCategory.Integer)
            AddField("PeriodType", "期限单位", MyDataCategory.Integer)
            AddField("IncomeRatePerYear", "年利率(%)", MyDataCategory.Numeric)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            With Fields("PeriodOperation").ComboBoxFillItems
                .Add(C_PayAtEndOfTerm, "到期计息")
                .Add(C_PayPerDay, "按天计息")
            End With
            With Fields("PeriodType").ComboBoxFillItems
                .Add(CMemberTbl.C_ValidityDay, "天")
                .Add(CMemberTbl.C_ValidityMonth, "月")
                .Add(CMemberTbl.C_ValidityYear, "年")
            End With
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberInvestRuleRecord(Me)
        End Function

        ''' <summary>The rules held in Rows: RuleID → name.</summary>
        Public Function GetRuleNameFillItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            For i As Integer = 0 To Rows.UBound
                l.Add(CType(Rows(i), CMemberInvestRuleRecord).RuleID, Rows(i).FieldValue("RuleName").ToString)
            Next
            Return l
        End Function

        ''' <summary>Text of a rule's term and rate.</summary>
        Friend Shared Function RuleDesc(ByVal oFields As TFieldList, ByVal oRecord As TRecordBase) As String
            Dim nType As Integer = CInt(Val(oRecord.FieldValue("PeriodType")))
            Dim nOp As Integer = CInt(Val(oRecord.FieldValue("PeriodOperation")))
            Return oRecord.FieldValue("RuleName").ToString & "：期限" & Val(oRecord.FieldValue("PeriodValue")) & oFields("PeriodType").ComboBoxFillItems.GetValue(nType) &
                "，年利率" & CFormat.FormatNumber2(oRecord.FieldValue("IncomeRatePerYear")) & "%，" & oFields("PeriodOperation").ComboBoxFillItems.GetValue(nOp)
        End Function

        Public Class CMemberInvestRuleRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property RuleID() As Integer
                Get
                    Return IntValue("RuleID")
                End Get
            End Property
            Public Function GetRuleDesc() As String
                Return RuleDesc(Table.Fields, Me)
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Investments of the members (Sales_MemberInvestHistory): the amount stored under a rule
    ''' (a copy of its term and rate), the cut-off date, and when closed the interest, the
    ''' amount paid out and whether it was closed ahead of time.
    ''' </summary>
    Public Class CMemberInvestHistoryTbl
        Inherits TSalesTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberInvestHistory", "理财记录")
            AddField("InvestID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("MemberID", "会员", MyDataCategory.Integer).ShowInGrid = False
            AddField("OrderID", "单据", MyDataCategory.Integer).ShowInGrid = False
            AddField("RuleID", "规则", MyDataCategory.Integer).ShowInGrid = False
            AddField("RuleName", "理财规则", MyDataCategory.General)
            AddField("PeriodOperation", "计息方式", MyDataCategory.Integer).ShowInGrid = False
            AddField("PeriodValue", "期限", MyDataCategory.Integer).ShowInGrid = False
            AddField("PeriodType", "期限单位", MyDataCategory.Integer).ShowInGrid = False
            AddField("IncomeRatePerYear", "年利率(%)", MyDataCategory.Numeric)
            AddField("StoreTime", "存入时间", MyDataCategory.DateTime)
            AddField("StoredValueAmount", "投资金额", MyDataCategory.Money)
            AddField("CutOffDate", "到期日期", MyDataCategory.Date)
            AddField("SalesWorkerID", "客户经理", MyDataCategory.Integer).ShowInGrid = False
            AddField("Completed", "已结算", MyDataCategory.Flag).ShowInGrid = False
            AddField("ClosedOrderID", "结算单据", MyDataCategory.Integer).ShowInGrid = False
            AddField("ClosedTime", "结算时间", MyDataCategory.DateTime)
            AddField("ClosedIncomeRatePerYear", "结算利率(%)", MyDataCategory.Numeric)
            AddField("IsAHeadOfTime", "提前结算", MyDataCategory.Flag)
            AddField("InterestAmount", "利息", MyDataCategory.Money)
            AddField("ClosedAmount", "结算金额", MyDataCategory.Money)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            For Each sName As String In New String() {"TempDueDays", "TempStoredDays"}
                AddField(New TFormulaField(Me, sName, sName, MyDataCategory.Integer)).ShowInGrid = False
            Next
            For Each sName As String In New String() {"TempInterestAmount", "TempClosedAmount"}
                AddField(New TFormulaField(Me, sName, sName, MyDataCategory.Money)).ShowInGrid = False
            Next
            Dim oRules As New CMemberInvestRuleTbl(oApp)
            Fields("PeriodOperation").ComboBoxFillItems = oRules.Fields("PeriodOperation").ComboBoxFillItems
            Fields("PeriodType").ComboBoxFillItems = oRules.Fields("PeriodType").ComboBoxFillItems
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberInvestHistoryRecord(Me)
        End Function

        Public Class CMemberInvestHistoryRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property RuleName() As String
                Get
                    Return StrValue("RuleName")
                End Get
            End Property
            Public ReadOnly Property StoredValueAmount() As Double
                Get
                    Return DblValue("StoredValueAmount")
                End Get
            End Property
            Public ReadOnly Property StoreTime() As Date
                Get
                    Return DateValue("StoreTime")
                End Get
            End Property
            Public ReadOnly Property CutOffDate() As Date
                Get
                    Return DateValue("CutOffDate")
                End Get
            End Property
            Public ReadOnly Property SalesWorkerID() As Integer
                Get
                    Return IntValue("SalesWorkerID")
                End Get
            End Property
            Public Property Completed() As Integer
                Get
                    Return IntValue("Completed")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("Completed") = value
                End Set
            End Property
            Public ReadOnly Property IsAHeadOfTime() As Boolean
                Get
                    Return BoolValue("IsAHeadOfTime")
                End Get
            End Property
            Public ReadOnly Property ClosedIncomeRatePerYear() As Double
                Get
                    Return DblValue("ClosedIncomeRatePerYear")
                End Get
            End Property
            Public Property InterestAmount() As Double
                Get
                    Return DblValue("InterestAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("InterestAmount") = value
                End Set
            End Property
            Public Property ClosedAmount() As Double
                Get
                    Return DblValue("ClosedAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("ClosedAmount") = value
                End Set
            End Property
            Public ReadOnly Property TempDueDays() As Integer
                Get
                    Return IntValue("TempDueDays")
                End Get
            End Property
            Public ReadOnly Property TempStoredDays() As Integer
                Get
                    Return IntValue("TempStoredDays")
                End Get
            End Property
            Public ReadOnly Property TempInterestAmount() As Double
                Get
                    Return DblValue("TempInterestAmount")
                End Get
            End Property
            Public ReadOnly Property TempClosedAmount() As Double
                Get
                    Return DblValue("TempClosedAmount")
                End Get
            End Property
            Public ReadOnly Property GetRuleDesc() As String
                Get
                    Return CMemberInvestRuleTbl.RuleDesc(Table.Fields, Me)
                End Get
            End Property

            ''' <summary>
            ''' Days stored and still due at dNow and the interest earned by then (amount × rate
            ''' × days / 365, rounded to cents): the days to the cut-off at most; before it,
            ''' none for a rule paying only at the end of the term. bClosing also stores the
            ''' rate applied and whether it is ahead of time.
            ''' </summary>
            Public Sub CalcTempInterest(ByVal dNow As Date, ByVal bClosing As Boolean)
                Dim nStored As Integer = CInt(Math.Max(0, (dNow.Date - StoreTime.Date).TotalDays))
                Dim nDue As Integer = CInt((CutOffDate.Date - dNow.Date).TotalDays)
                Dim bAhead As Boolean = nDue > 0
                Dim nDays As Integer = If(bAhead, nStored, CInt(Math.Max(0, (CutOffDate.Date - StoreTime.Date).TotalDays)))
                Dim dRate As Double = DblValue("IncomeRatePerYear")
                If bAhead AndAlso IntValue("PeriodOperation") = CMemberInvestRuleTbl.C_PayAtEndOfTerm Then dRate = 0
                Dim dInterest As Double = Math.Round(StoredValueAmount * dRate / 100 * nDays / 365, 2)
                FieldValue("TempStoredDays") = nStored
                FieldValue("TempDueDays") = nDue
                FieldValue("TempInterestAmount") = dInterest
                FieldValue("TempClosedAmount") = StoredValueAmount + dInterest
                If bClosing Then
                    FieldValue("ClosedIncomeRatePerYear") = dRate
                    FieldValue("IsAHeadOfTime") = If(bAhead, 1, 0)
                End If
            End Sub
            ''' <summary>The interest and amount paid out if closed now.</summary>
            Public Sub CalcInterest()
                CalcTempInterest(Now, True)
                InterestAmount = TempInterestAmount
                ClosedAmount = TempClosedAmount
            End Sub

            ''' <summary>Reads the investment the order stored (or closed).</summary>
            Public Overloads Function GetDetailExtend(ByVal oSalesOrderHeaderRecord As TRecordBase) As Boolean
                If oSalesOrderHeaderRecord Is Nothing OrElse Not oSalesOrderHeaderRecord.Fields.ContainsKey("OrderID") Then Return False
                Dim nOrderID As Object = oSalesOrderHeaderRecord.FieldValue("OrderID")
                FieldValue("OrderID") = nOrderID
                If CType(Table, TVIPCardTable).LoadRecordByFields(Me, "OrderID") Then Return True
                FieldValue("ClosedOrderID") = nOrderID
                Return CType(Table, TVIPCardTable).LoadRecordByFields(Me, "ClosedOrderID")
            End Function
        End Class
    End Class

    ''' <summary>
    ''' The investments with their members' cards: open ones (eCardRenew) or closed ones
    ''' (eMemberExchange).
    ''' </summary>
    Public Class CMemberInvestHistoryEnquiry
        Inherits TEnquiryBase

        Private ReadOnly m_HistoryTbl As CMemberInvestHistoryTbl
        Private ReadOnly m_bClosed As Boolean

        Public Sub New(ByVal oHistoryTbl As CMemberInvestHistoryTbl, ByVal eOrderType As lbeSalesOrderType)
            MyBase.New(oHistoryTbl.App, oHistoryTbl, oHistoryTbl.TableText)
            m_HistoryTbl = oHistoryTbl
            m_bClosed = (eOrderType = lbeSalesOrderType.eMemberExchange)
            AddField("CardNo", "卡号", MyDataCategory.General)
            AddField("MemberName", "姓名", MyDataCategory.General)
            For i As Integer = 0 To oHistoryTbl.Fields.UBound
                Dim f As TField = oHistoryTbl.Fields(i)
                If Not f.IsTableField Then Continue For
                Dim g As TField = AddField(f.Name, f.Text, f.MyDataCategory, f.IsKey)
                g.ShowInGrid = f.ShowInGrid
                If f.HasComboBoxFillItems Then g.ComboBoxFillItems = f.ComboBoxFillItems
            Next
            Fields("CardNo").TableFieldType = lbeTableFieldType.None
            Fields("MemberName").TableFieldType = lbeTableFieldType.None
            Fields("ShopID").ComboBoxFillItems = CType(App, TVIPCardApplicationLib).AllShopComboBoxFillItems
            Fields("ClosedTime").ShowInGrid = m_bClosed
            Fields("InterestAmount").ShowInGrid = m_bClosed
            Fields("ClosedAmount").ShowInGrid = m_bClosed
            Fields("IsAHeadOfTime").ShowInGrid = m_bClosed
        End Sub

        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & ",b.CardNo,b.MemberName"
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Return m_HistoryTbl.TableName & " " & sTableAlias & " left join Sales_Member b on b.MemberID=" & sTableAlias & ".MemberID"
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim s As String = sTableAlias & ".DeleteFlag=0 and " & sTableAlias & ".Completed=" & If(m_bClosed, "1", "0")
            Return TSalesRecord.TenantWhere(m_HistoryTbl, s, sTableAlias)
        End Function
        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New TVIPCardRecord(Me)
        End Function
    End Class
End Namespace
