Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Namespace Formulas
    ''' <summary>A line of a consumption order.</summary>
    Public Class CSalesOrderDetailFormula
        Inherits COrderDetailFormulaBase
        Public Sub New(ByVal oHeaderFormula As COrderHeaderFormulaBase, ByVal oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord, ByVal oProductRecord As Products.CProductTbl.CProductRecord)
            MyBase.New(oHeaderFormula, oDetailRecord, oProductRecord)
        End Sub
    End Class

    ''' <summary>
    ''' A consumption order (member or walk-in): grade discount and points per line, whole-order
    ''' rule, stock; with the introducer function on, the member's introducers get their bonus
    ''' points (IntroducerTbl) in the same transaction.
    ''' </summary>
    Public Class CSalesOrderHeaderFormula
        Inherits COrderHeaderFormulaBase

        Private m_IntroducerTbl As CMemberTbl

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
        End Sub

        Public Overrides Function Add(ByVal oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord, ByVal oProductRecord As Products.CProductTbl.CProductRecord) As COrderDetailFormulaBase
            Return New CSalesOrderDetailFormula(Me, oDetailRecord, oProductRecord)
        End Function

        ''' <summary>The introducers given bonus points by the last checkout (Nothing when none).</summary>
        Public ReadOnly Property IntroducerTbl() As CMemberTbl
            Get
                Return m_IntroducerTbl
            End Get
        End Property

        Public Overrides Function CheckOutOrder(ByVal dStoredValue As Double) As Boolean
            If Not MyBase.CheckOutOrder(dStoredValue) Then Return False
            If App.RegistryInfo IsNot Nothing AndAlso App.RegistryInfo.AllowIntroducerFunc > 0 Then GiveIntroducerBonus()
            Return Not DB.HasError
        End Function

        ''' <summary>
        ''' Walks up the introducers (level 1 = the member's introducer…); each level's rule gives
        ''' points when the order reaches its minimum amount: type 0 a percent of the amount,
        ''' else a fixed number.
        ''' </summary>
        Private Sub GiveIntroducerBonus()
            m_IntroducerTbl = Nothing
            If m_MemberRecord Is Nothing OrElse m_MemberRecord.IsFIT() OrElse m_MemberRecord.IntroducerID <= 0 Then Return
            Dim oRules As New CIntroducerRuleTbl(App, False)
            oRules.LoadFromTable()
            If oRules.Rows.Count = 0 Then Return
            m_IntroducerTbl = New CMemberTbl(App, False, False)
            Dim dAmount As Double = SalesOrderHeaderRecord.TotalAmountDiscount
            Dim nID As Integer = m_MemberRecord.IntroducerID
            For nLvl As Integer = 1 To 9
                If nID <= 0 Then Exit For
                Dim oRule As TRecordBase = Nothing
                For i As Integer = 0 To oRules.Rows.UBound
                    If Val(oRules.Rows(i).FieldValue("Lvl") & "") = nLvl Then oRule = oRules.Rows(i)
                Next
                Dim r As CMemberTbl.CMemberRecord = CType(m_IntroducerTbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
                r.MemberID = nID
                If Not r.GetDetail() Then Exit For
                If oRule IsNot Nothing AndAlso dAmount >= Val(oRule.FieldValue("MinSalesAmountLtd") & "") Then
                    Dim v As Double = Val(oRule.FieldValue("MemtionValue") & "")
                    Dim dScore As Double = Math.Round(If(Val(oRule.FieldValue("MemtionType") & "") = 0, dAmount * v / 100, v), 0)
                    If dScore > 0 Then
                        r.MemberDataRecord.GetDetail()
                        Dim h As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = CType(New CMemberStoredValHistoryTbl(App, r, SalesOrderHeaderRecord).NewRecord(lbeRecordState.rsAdded), CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord)
                        h.ReasonID = CInt(SalesOrderHeaderRecord.OrderType)
                        h.StoredScoreQty = dScore
                        h.Note = "下线交易:" & m_MemberRecord.CardNo
                        h.SubmitExtend(False)
                        With r.MemberDataRecord.IncreaseData
                            .Clear()
                            .StoredScoreQty = dScore
                        End With
                        r.MemberDataRecord.OnUpdateCoreData(r.MemberDataRecord.IncreaseData)
                        m_IntroducerTbl.Rows.AddObject(r)
                    End If
                End If
                nID = r.IntroducerID
            Next
        End Sub
    End Class

    ''' <summary>A line of a count consumption (spends the member's prepaid counts of the product).</summary>
    Public Class CCountConsumeDetailFormula
        Inherits COrderDetailFormulaBase
        Public Sub New(ByVal oHeaderFormula As COrderHeaderFormulaBase, ByVal oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord, ByVal oProductRecord As Products.CProductTbl.CProductRecord)
            MyBase.New(oHeaderFormula, oDetailRecord, oProductRecord)
        End Sub
        ''' <summary>The counts were paid before: the line's value is at its price, no discount and no points.</summary>
        Public Overrides Sub CalculateFts()
            With DetailRecord
                .DiscountFactor = 1
                .LineAmountDiscount = Math.Round(.UnitPriceDiscount * .QtyOrdered, 2)
                .StoredScoreQty = 0
                .MentionMoney = CalcMentionMoney()
            End With
        End Sub
    End Class

    ''' <summary>A count consumption: each line takes its quantity off the member's prepaid counts (refused when short).</summary>
    Public Class CCountConsumeHeaderFormula
        Inherits COrderHeaderFormulaBase
        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
        End Sub
        Public Overrides Sub CalculateFts()
            MyBase.CalculateFts()
            SalesOrderHeaderRecord.StoredScoreQty = 0
        End Sub
        Protected Overrides Sub OnCheckOutLines()
            Dim oInv As New CMemberProductInventoryTbl(App, MemberRecord)
            For Each f As COrderDetailFormulaBase In Items()
                If Not oInv.DeductQuantity(MemberRecord.MemberID, f.DetailRecord.ProductID, f.DetailRecord.QtyOrdered) Then Return
            Next
        End Sub
    End Class

    ''' <summary>Base of the top-up formulas: the order's amount is what the member pays; the grade's top-up rules.</summary>
    Public MustInherit Class CStoreHeaderFormulaBase
        Inherits COrderHeaderFormulaBase

        Private m_MemberGradeTbl As CMemberGradeTbl
        Protected m_PayAmount As Double
        Protected m_StoredValue As Double
        Protected m_StoredScore As Double

        Protected Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
        End Sub

        ''' <summary>The member's grade with its top-up rules loaded.</summary>
        Public ReadOnly Property MemberGradeTbl() As CMemberGradeTbl
            Get
                If m_MemberGradeTbl Is Nothing Then
                    m_MemberGradeTbl = New CMemberGradeTbl(App)
                    Dim r As CMemberGradeTbl.CMemberGradeRecord = CType(m_MemberGradeTbl.NewRecord(lbeRecordState.rsModified), CMemberGradeTbl.CMemberGradeRecord)
                    r.MemberGradeID = If(MemberRecord Is Nothing, 0, MemberRecord.MemberGradeID)
                    If r.GetDetail() Then m_MemberGradeTbl.CurRecord = r
                    m_MemberGradeTbl.MemberGradeStoreValueRuleTbl.UserFilterWhere = "MemberGradeID=" & CStr(r.MemberGradeID)
                    m_MemberGradeTbl.MemberGradeStoreValueRuleTbl.LoadFromTable()
                    m_MemberGradeTbl.MemberGradeQuickStoreValueTbl.UserFilterWhere = "MemberGradeID=" & CStr(r.MemberGradeID)
                    m_MemberGradeTbl.MemberGradeQuickStoreValueTbl.LoadFromTable()
                End If
                Return m_MemberGradeTbl
            End Get
        End Property

        ''' <summary>Amount paid, stored value and points of the top-up onto the order.</summary>
        Public Overrides Sub CalculateFts()
            With SalesOrderHeaderRecord
                .TotalAmount = m_PayAmount
                .TotalAmountPayable = m_PayAmount
                .TotalAmountDiscount = m_PayAmount
                .StoredValueAmount = m_StoredValue
                .StoredScoreQty = m_StoredScore
                If MemberRecord IsNot Nothing Then .MemberID = MemberRecord.MemberID
            End With
        End Sub
        Protected Overrides Function OnGetTopUpStoredValue() As Double
            Return m_StoredValue
        End Function
        Protected Overrides Sub OnCheckOutLines()
        End Sub
    End Class

    ''' <summary>
    ''' A quick top-up: the amount paid plus the bonus of the grade's amount band (GivePercent);
    ''' also quick point grants and deductions and stored-value deductions (no money paid).
    ''' </summary>
    Public Class CQuickStoreHeaderFormula
        Inherits CStoreHeaderFormulaBase
        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
        End Sub
        ''' <summary>dAmount paid; the band record (Nothing: no bonus).</summary>
        Public Sub SetStoredRule(ByVal dAmount As Double, ByVal oQuickRecord As CMemberGradeQuickStoreValueTbl.CMemberGradeQuickStoreValueRecord)
            m_PayAmount = dAmount
            m_StoredValue = dAmount
            m_StoredScore = 0
            If oQuickRecord IsNot Nothing Then m_StoredValue = Math.Round(dAmount * (1 + Val(oQuickRecord.FieldValue("GivePercent") & "") / 100), 2)
        End Sub
        Public Sub QuickAddScoreQty(ByVal dQty As Double)
            m_PayAmount = 0 : m_StoredValue = 0 : m_StoredScore = Math.Abs(dQty)
        End Sub
        Public Sub QuickDeductScoreQty(ByVal dQty As Double)
            m_PayAmount = 0 : m_StoredValue = 0 : m_StoredScore = -Math.Abs(dQty)
        End Sub
        Public Sub QuickDeductStoredValue(ByVal dAmount As Double)
            m_PayAmount = 0 : m_StoredValue = -Math.Abs(dAmount) : m_StoredScore = 0
        End Sub
    End Class

    ''' <summary>
    ''' A top-up by the grade's rule: the rule's amount plus its first gift (FirstGiveAmount,
    ''' FirstGiveScoreQty); a rule with later gifts (GiveAmountEveryTime every SeperateDays,
    ''' GiveTotalCount times) is scheduled in Sales_RuleStoredValHistory for the timer task.
    ''' </summary>
    Public Class CRuleStoreHeaderFormula
        Inherits CStoreHeaderFormulaBase

        Private m_Rule As TRecordBase

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
        End Sub
        Public Sub SetStoredRule(ByVal oRuleRecord As TRecordBase)
            m_Rule = oRuleRecord
            m_PayAmount = Val(oRuleRecord.FieldValue("StoredValueAmount") & "")
            m_StoredValue = m_PayAmount + Val(oRuleRecord.FieldValue("FirstGiveAmount") & "")
            m_StoredScore = Val(oRuleRecord.FieldValue("FirstGiveScoreQty") & "")
        End Sub
        Public Overrides Function CheckOutOrder(ByVal dStoredValue As Double) As Boolean
            If Not MyBase.CheckOutOrder(dStoredValue) Then Return False
            If m_Rule Is Nothing OrElse Val(m_Rule.FieldValue("GiveTotalCount") & "") <= 0 OrElse Val(m_Rule.FieldValue("GiveAmountEveryTime") & "") <= 0 Then Return True
            Dim t As New CRuleStoredValHistoryTblEx(App)
            Dim r As TRecordBase = t.NewRecord(lbeRecordState.rsAdded)
            r.FieldValue("MemberID") = MemberRecord.MemberID
            r.FieldValue("OrderID") = SalesOrderHeaderRecord.OrderID
            r.FieldValue("StoreDate") = Today
            For Each s As String In New String() {"StoredValueAmount", "SeperateDays", "GiveAmountEveryTime", "GiveTotalCount"}
                r.FieldValue(s) = m_Rule.FieldValue(s)
            Next
            r.FieldValue("GaveCount") = 0
            r.SubmitExtend(False)
            Return Not DB.HasError
        End Function
    End Class

    ''' <summary>A card sale: the card's price is paid; the grade's initial stored value and points go to the new member.</summary>
    Public Class CSaleCardHeaderFormula
        Inherits COrderHeaderFormulaBase
        Private m_TopUp As Double = Double.NaN
        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
        End Sub
        Public Overrides Sub CalculateFts()
            With SalesOrderHeaderRecord
                Dim oGrade As CMemberGradeTbl.CMemberGradeRecord = MemberRecord.GetGradeRecord
                If oGrade IsNot Nothing Then
                    .TotalAmount = Val(oGrade.FieldValue("CardSalePrice") & "")
                    .TotalAmountPayable = .TotalAmount
                    .TotalAmountDiscount = .TotalAmount
                    .StoredValueAmount = oGrade.InitStoredValueAmount
                    .StoredScoreQty = oGrade.InitStoredScoreQty
                End If
            End With
        End Sub
        Protected Overrides Function OnGetTopUpStoredValue() As Double
            If Double.IsNaN(m_TopUp) Then m_TopUp = SalesOrderHeaderRecord.StoredValueAmount
            Return m_TopUp
        End Function
        Protected Overrides Sub OnCheckOutLines()
        End Sub
    End Class

    ''' <summary>An investment (理财): the amount is paid in and kept as an investment of the member under the chosen rule.</summary>
    Public Class CInvestStoreHeaderFormula
        Inherits CStoreHeaderFormulaBase

        Private ReadOnly m_HistoryTbl As CMemberInvestHistoryTbl
        Private ReadOnly m_HistoryRecord As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
            m_HistoryTbl = New CMemberInvestHistoryTbl(App)
            m_HistoryRecord = CType(m_HistoryTbl.NewRecord(lbeRecordState.rsAdded), CMemberInvestHistoryTbl.CMemberInvestHistoryRecord)
        End Sub
        Public ReadOnly Property MemberInvestHistoryRecord() As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord
            Get
                Return m_HistoryRecord
            End Get
        End Property
        ''' <summary>The amount invested under the rule (its period gives the cut-off date).</summary>
        Public Sub SetStoredRule(ByVal dAmount As Double, ByVal oRule As CMemberInvestRuleTbl.CMemberInvestRuleRecord)
            m_PayAmount = dAmount
            m_StoredValue = 0
            m_StoredScore = 0
            With m_HistoryRecord
                For Each s As String In New String() {"RuleID", "RuleName", "PeriodOperation", "PeriodValue", "PeriodType", "IncomeRatePerYear"}
                    .FieldValue(s) = oRule.FieldValue(s)
                Next
                .FieldValue("StoredValueAmount") = dAmount
                .FieldValue("StoreTime") = Now
                .FieldValue("CutOffDate") = CMemberTbl.CMemberRecord.CalcCutOffDate(Today, CInt(Val(oRule.FieldValue("PeriodType") & "")), CInt(Val(oRule.FieldValue("PeriodValue") & "")))
                .FieldValue("Completed") = 0
            End With
        End Sub
        Public Overrides Function CheckOutOrder(ByVal dStoredValue As Double) As Boolean
            If Not MyBase.CheckOutOrder(dStoredValue) Then Return False
            With m_HistoryRecord
                .FieldValue("MemberID") = MemberRecord.MemberID
                .FieldValue("OrderID") = SalesOrderHeaderRecord.OrderID
                .FieldValue("SalesWorkerID") = SalesOrderHeaderRecord.SalesWorkerID
                .SetAdded()
                .SubmitExtend(False)
            End With
            Return Not DB.HasError
        End Function
    End Class

    ''' <summary>Closing an investment: principal and interest are paid out (negative order total), the investment is marked closed.</summary>
    Public Class CInvestClosingHeaderFormula
        Inherits COrderHeaderFormulaBase

        Private ReadOnly m_HistoryRecord As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByVal oMemberInvestHistoryRecord As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
            m_HistoryRecord = oMemberInvestHistoryRecord
        End Sub
        Public ReadOnly Property MemberInvestHistoryRecord() As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord
            Get
                Return m_HistoryRecord
            End Get
        End Property
        ''' <summary>The payout (set by the form on the order) stays; no points, no stored value.</summary>
        Public Overrides Sub CalculateFts()
            With SalesOrderHeaderRecord
                .TotalAmountPayable = .TotalAmount
                .StoredScoreQty = 0
                .StoredValueAmount = 0
                If MemberRecord IsNot Nothing Then .MemberID = MemberRecord.MemberID
            End With
        End Sub
        Public Overrides Function CheckOutOrder(ByVal dStoredValue As Double) As Boolean
            If Not MyBase.CheckOutOrder(dStoredValue) Then Return False
            With m_HistoryRecord
                .FieldValue("ClosedOrderID") = SalesOrderHeaderRecord.OrderID
                .FieldValue("ClosedTime") = Now
                .Completed = 1
                .SetModified()
                .SubmitExtend(False)
            End With
            Return Not DB.HasError
        End Function
        Protected Overrides Sub OnCheckOutLines()
        End Sub
    End Class

    ''' <summary>
    ''' A return against an earlier order (RefOrderRecord): the returned lines bring the goods back
    ''' to stock, take back their points and pay back the money (negative totals); the original
    ''' lines count what was returned (QtyRejected).
    ''' </summary>
    Public Class CRejectedOrderHeaderFormula
        Inherits COrderHeaderFormulaBase

        Private ReadOnly m_RefOrderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByVal oRefOrderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
            m_RefOrderRecord = oRefOrderRecord
            oSalesOrderHeaderRecord.OrderType = lbeSalesOrderType.退货单
            If oRefOrderRecord IsNot Nothing Then oSalesOrderHeaderRecord.RefOrderID = oRefOrderRecord.OrderID
        End Sub
        ''' <summary>A returned line keeps the price and points per unit of the original line.</summary>
        Public Overrides Function Add(ByVal oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord, ByVal oProductRecord As Products.CProductTbl.CProductRecord) As COrderDetailFormulaBase
            Return New CRejectedDetailFormula(Me, oDetailRecord, oProductRecord)
        End Function
        Public Overrides Sub CalculateFts()
            MyBase.CalculateFts()
            With SalesOrderHeaderRecord
                .TotalAmount = -Math.Abs(.TotalAmount)
                .TotalAmountPayable = -Math.Abs(.TotalAmountPayable)
                .WholeOrdDiscountAmount = 0
                .TotalAmountDiscount = .TotalAmountPayable
                Dim dScore As Double = 0
                For Each f As COrderDetailFormulaBase In Items()
                    dScore += f.DetailRecord.StoredScoreQty
                Next
                .StoredScoreQty = -Math.Abs(Math.Round(dScore, 0))
            End With
        End Sub
        Protected Overrides Sub OnCheckOutLines()
            Dim oStock As New Products.CProductInventoryTbl(App)
            For Each f As COrderDetailFormulaBase In Items()
                With f.DetailRecord
                    oStock.ConsumeQuantity(.ProductID, SalesOrderHeaderRecord.ShopID, -.QtyOrdered)
                    If m_RefOrderRecord IsNot Nothing Then
                        Dim pQty As New TFieldBase("dQty", "", MyDataCategory.Numeric) With {.Value = f.DetailRecord.QtyOrdered}
                        Dim pOrder As New TFieldBase("nOrderID", "", MyDataCategory.Integer) With {.Value = m_RefOrderRecord.OrderID}
                        Dim pProduct As New TFieldBase("nProductID", "", MyDataCategory.Integer) With {.Value = f.DetailRecord.ProductID}
                        Try
                            Dim cmd As lbDataAccessHelper.lbnDB.lbcCommandBase = DB.CreateUpdatingCmd(DB.UpdateHead() & "Sales_OrderDetail set QtyRejected=" & DB.AddIsNull("QtyRejected", 0) & "+@dQty where OrderID=@nOrderID and ProductID=@nProductID")
                            cmd.AddParameter(pQty)
                            cmd.AddParameter(pOrder)
                            cmd.AddParameter(pProduct)
                            cmd.Execute()
                        Catch ex As Exception
                            DB.Errors.Add(1501, "CRejectedOrderHeaderFormula", ex.Message)
                        End Try
                    End If
                End With
            Next
        End Sub
    End Class

    ''' <summary>A returned line: the original discounted price; points and commission in proportion to the original line's.</summary>
    Public Class CRejectedDetailFormula
        Inherits COrderDetailFormulaBase
        Private ReadOnly m_ScorePerUnit As Double
        Private ReadOnly m_MentionPerUnit As Double
        Public Sub New(ByVal oHeaderFormula As COrderHeaderFormulaBase, ByVal oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord, ByVal oProductRecord As Products.CProductTbl.CProductRecord)
            MyBase.New(oHeaderFormula, oDetailRecord, oProductRecord)
            If oDetailRecord.QtyOrdered <> 0 Then
                m_ScorePerUnit = oDetailRecord.StoredScoreQty / oDetailRecord.QtyOrdered
                m_MentionPerUnit = oDetailRecord.MentionMoney / oDetailRecord.QtyOrdered
            End If
        End Sub
        Public Overrides Sub CalculateFts()
            With DetailRecord
                .LineAmountDiscount = Math.Round(.UnitPriceDiscount * .QtyOrdered, 2)
                .StoredScoreQty = Math.Round(m_ScorePerUnit * .QtyOrdered, 2)
                .MentionMoney = Math.Round(m_MentionPerUnit * .QtyOrdered, 2)
            End With
        End Sub
    End Class
End Namespace
