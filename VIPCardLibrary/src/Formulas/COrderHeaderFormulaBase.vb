Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Namespace Formulas
    ''' <summary>One factor of a line's discount and points (grade, product, shop, birthday, time, whole order…).</summary>
    Public Class CCalcFactor
        Public Name As String
        ''' <summary>Discount in percent (100 = none).</summary>
        Public DiscountFactor As Double = 100
        ''' <summary>Points in percent of the amount (the factors multiply).</summary>
        Public ScoreFactor As Double = 0
        Public AllowDiscount As Integer
        Public AllowScore As Integer
        Public Note As String = ""

        Public Sub New(ByVal sName As String)
            Name = sName
        End Sub
    End Class

    ''' <summary>The factors a line's figures come from, in the order they apply.</summary>
    Public Class CCalcFactorList
        Inherits List(Of CCalcFactor)

        Public Function UBound() As Integer
            Return Count - 1
        End Function
        ''' <summary>E.g. "折扣 = 90% × 95%".</summary>
        Public Function GetDiscountCalcFormulaDesc() As String
            Dim s As String = ""
            For Each f As CCalcFactor In Me
                If f.AllowDiscount > 0 Then s &= If(s = "", "", " × ") & CStr(f.DiscountFactor) & "%"
            Next
            Return "折扣 = " & If(s = "", "100%", s)
        End Function
        Public Function GetScoreCalcFormulaDesc() As String
            Dim s As String = ""
            For Each f As CCalcFactor In Me
                If f.AllowScore > 0 Then s &= If(s = "", "", " × ") & CStr(f.ScoreFactor) & "%"
            Next
            Return "积分 = 金额 × " & If(s = "", "0%", s)
        End Function
    End Class

    ''' <summary>The factors of the whole order (WholeOrderFt: the shop's amount band rule).</summary>
    Public Class COrderHeaderCalcFactors
        Public ReadOnly WholeOrderFt As New CCalcFactor("整单规则")
    End Class

    ''' <summary>
    ''' The figures of one order line, worked out from its factors (COrderHeaderFormulaBase holds
    ''' one per product).
    ''' </summary>
    Public Class COrderDetailFormulaBase
        Protected ReadOnly m_HeaderFormula As COrderHeaderFormulaBase
        Protected ReadOnly m_DetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord
        Protected ReadOnly m_ProductRecord As Products.CProductTbl.CProductRecord
        Private ReadOnly m_Factors As New CCalcFactorList
        Private m_MentionTblWorker As Products.CProductMentionTblEx

        Public Sub New(ByVal oHeaderFormula As COrderHeaderFormulaBase, ByVal oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord, ByVal oProductRecord As Products.CProductTbl.CProductRecord)
            m_HeaderFormula = oHeaderFormula
            m_DetailRecord = oDetailRecord
            m_ProductRecord = oProductRecord
            LoadCalcParameters()
        End Sub

        Public ReadOnly Property DetailRecord() As CSalesOrderDetailTbl.CSalesOrderDetailRecord
            Get
                Return m_DetailRecord
            End Get
        End Property
        Public ReadOnly Property ProductRecord() As Products.CProductTbl.CProductRecord
            Get
                Return m_ProductRecord
            End Get
        End Property
        Public ReadOnly Property ProductCalcFactors() As CCalcFactorList
            Get
                Return m_Factors
            End Get
        End Property
        ''' <summary>The product's commission steps with the worker chosen for each (multi-worker commission).</summary>
        Public ReadOnly Property ProductMentionTblWorker() As Products.CProductMentionTblEx
            Get
                If m_MentionTblWorker Is Nothing Then m_MentionTblWorker = New Products.CProductMentionTblEx(m_HeaderFormula.App, m_DetailRecord.ProductID)
                Return m_MentionTblWorker
            End Get
        End Property

        ''' <summary>Reads the factors of the line (grade, product, shop, birthday, time section, pointed discount).</summary>
        Public Overridable Sub LoadCalcParameters()
            m_Factors.Clear()
            Dim oGrade As CMemberGradeTbl.CMemberGradeRecord = m_HeaderFormula.GradeRecord
            Dim oParam As TRecordBase = m_HeaderFormula.ShopParamRecord
            Dim bProductDiscount As Boolean = m_ProductRecord Is Nothing OrElse m_ProductRecord.IntValue("AllowDiscount") <> 0 OrElse Not ParamFlag(oParam, "AllowProductDiscount")
            Dim bProductScore As Boolean = m_ProductRecord Is Nothing OrElse m_ProductRecord.IntValue("AllowScore") <> 0 OrElse Not ParamFlag(oParam, "AllowProductScore")
            Dim f As New CCalcFactor("会员级别")
            If oGrade IsNot Nothing Then
                f.DiscountFactor = If(oGrade.DiccountFactor > 0, oGrade.DiccountFactor, 100)
                f.ScoreFactor = oGrade.ScoreFactor
                f.AllowDiscount = If(ParamFlag(oParam, "AllowMemberGradeDiscount"), 1, 0)
                f.AllowScore = If(ParamFlag(oParam, "AllowMemberGradeScore"), 1, 0)
            End If
            m_Factors.Add(f)
            f = New CCalcFactor("项目")
            f.AllowDiscount = If(bProductDiscount, 1, 0)
            f.AllowScore = If(bProductScore, 1, 0)
            m_Factors.Add(f)
            f = New CCalcFactor("店铺")
            If oParam IsNot Nothing AndAlso oGrade IsNot Nothing Then
                f.DiscountFactor = Val(oParam.FieldValue("ShopDiscountFactor") & "")
                f.ScoreFactor = Val(oParam.FieldValue("ShopScoreFactor") & "")
                f.AllowDiscount = If(f.DiscountFactor > 0, 1, 0)
                f.AllowScore = If(f.ScoreFactor > 0, 1, 0)
            End If
            m_Factors.Add(f)
            f = New CCalcFactor("生日")
            If oParam IsNot Nothing AndAlso m_HeaderFormula.IsMemberBirthday Then
                f.DiscountFactor = Val(oParam.FieldValue("BirthdayDiscountFactor") & "")
                f.ScoreFactor = Val(oParam.FieldValue("BirthdayScoreFactor") & "")
                f.AllowDiscount = If(f.DiscountFactor > 0, 1, 0)
                f.AllowScore = If(f.ScoreFactor > 0, 1, 0)
            End If
            m_Factors.Add(f)
            f = New CCalcFactor("时段")
            Dim oSection As TRecordBase = m_HeaderFormula.TimeSectionRow(m_DetailRecord.ProductID)
            If oSection IsNot Nothing Then
                f.DiscountFactor = Val(oSection.FieldValue("DiscountFactor") & "")
                f.ScoreFactor = Val(oSection.FieldValue("ScoreFactor") & "")
                f.AllowDiscount = If(f.DiscountFactor > 0, 1, 0)
                f.AllowScore = If(f.ScoreFactor > 0, 1, 0)
            End If
            m_Factors.Add(f)
            f = New CCalcFactor("指定")
            If m_DetailRecord.DiscountFactorPointed > 0 Then
                f.DiscountFactor = m_DetailRecord.DiscountFactorPointed * 100
                f.AllowDiscount = 1
            End If
            m_Factors.Add(f)
        End Sub

        Private Shared Function ParamFlag(ByVal oParam As TRecordBase, ByVal sName As String) As Boolean
            Return oParam Is Nothing OrElse Val(oParam.FieldValue(sName) & "") <> 0
        End Function

        ''' <summary>
        ''' DiscountFactor, UnitPriceDiscount, LineAmountDiscount, StoredScoreQty and MentionMoney of
        ''' the line. A pointed discount replaces the others; the product's AllowDiscount/AllowScore
        ''' switch them off; the discount never goes below 会员级别最低折扣. Points: the amount times
        ''' the grade's, shop's and birthday's score factors (a walk-in customer earns none).
        ''' </summary>
        Public Overridable Sub CalculateFts()
            Dim dDiscount As Double = 1, dScore As Double = 0
            Dim bDiscount As Boolean = m_Factors(1).AllowDiscount > 0
            Dim bScore As Boolean = m_Factors(1).AllowScore > 0
            If m_Factors(5).AllowDiscount > 0 Then
                dDiscount = m_Factors(5).DiscountFactor / 100
            ElseIf bDiscount Then
                For i As Integer = 0 To m_Factors.UBound
                    If i <> 1 AndAlso i <> 5 AndAlso m_Factors(i).AllowDiscount > 0 Then dDiscount *= m_Factors(i).DiscountFactor / 100
                Next
                Dim dFloor As Double = m_HeaderFormula.App.CoreParameter.ConsumeParams.会员级别最低折扣
                If dFloor > 0 AndAlso dDiscount * 100 < dFloor Then dDiscount = dFloor / 100
            End If
            If bScore AndAlso m_Factors(0).AllowScore > 0 Then
                dScore = 1
                For i As Integer = 0 To m_Factors.UBound
                    If i <> 1 AndAlso m_Factors(i).AllowScore > 0 Then dScore *= m_Factors(i).ScoreFactor / 100
                Next
            End If
            With m_DetailRecord
                .DiscountFactor = Math.Round(dDiscount, 4)
                .UnitPriceDiscount = Math.Round(.UnitPrice * dDiscount, 2)
                .LineAmountDiscount = Math.Round(.UnitPriceDiscount * .QtyOrdered, 2)
                .StoredScoreQty = Math.Round(.LineAmountDiscount * dScore, 2)
                .MentionMoney = CalcMentionMoney()
            End With
        End Sub

        ''' <summary>
        ''' The commission of the line (when 员工提成 is on): a line split over several workers
        ''' (SalesWorkerID = C_MultiMentioned) sums the product's steps with a worker; else the
        ''' worker's consumption rule for the product, its category or any product (or the product's steps). Type 0: percent of
        ''' the amount, 1: fixed sum per unit; the second value applies to a designated worker.
        ''' </summary>
        Protected Overridable Function CalcMentionMoney() As Double
            If m_HeaderFormula.App.CoreParameter.AuthorizeParams.员工提成 <> lbeYesNo.Yes Then Return 0
            Dim d As Double = 0
            With m_DetailRecord
                If .SalesWorkerID = C_MultiMentioned Then
                    For i As Integer = 0 To ProductMentionTblWorker.Rows.UBound
                        Dim r As TRecordBase = ProductMentionTblWorker.Rows(i)
                        If Val(r.FieldValue("SalesWorkerID") & "") > 0 Then
                            d += MentionOf(CInt(Val(r.FieldValue("MentionType") & "")), Val(r.FieldValue("MentionValue") & ""), Val(r.FieldValue("MentionValue2") & ""), Val(r.FieldValue("SalesWorkerPointed") & "") <> 0)
                        End If
                    Next
                ElseIf .SalesWorkerID > 0 Then
                    Dim t As TTableBase = m_HeaderFormula.ConsumeMentionTbl
                    Dim oRule As TRecordBase = Nothing
                    For i As Integer = 0 To t.Rows.UBound
                        Dim r As TRecordBase = t.Rows(i)
                        Dim bSameCategory As Boolean = m_ProductRecord IsNot Nothing AndAlso Val(r.FieldValue("ApplyToSameCategoryProduct") & "") <> 0 AndAlso Val(r.FieldValue("CategoryID") & "") = m_ProductRecord.CategoryID
                        If Val(r.FieldValue("ProductID") & "") = .ProductID OrElse bSameCategory OrElse Val(r.FieldValue("ApplyToOtherProduct") & "") <> 0 Then
                            Dim nGrade As Integer = CInt(Val(r.FieldValue("MemberGradeID") & ""))
                            If nGrade = 0 OrElse nGrade = m_HeaderFormula.MemberRecord.MemberGradeID Then oRule = r : Exit For
                        End If
                    Next
                    If oRule IsNot Nothing Then
                        d = MentionOf(CInt(Val(oRule.FieldValue("CashMentionType") & "")), Val(oRule.FieldValue("CashMentionValue") & ""), Val(oRule.FieldValue("CashMentionValue2") & ""), .SalesWorkerPointed)
                    ElseIf m_ProductRecord IsNot Nothing Then
                        Dim oSteps As New Products.CProductMentionTblEx(m_HeaderFormula.App, .ProductID)
                        oSteps.LoadFromTable()
                        For i As Integer = 0 To oSteps.Rows.UBound
                            Dim r As TRecordBase = oSteps.Rows(i)
                            d += MentionOf(CInt(Val(r.FieldValue("MentionType") & "")), Val(r.FieldValue("MentionValue") & ""), Val(r.FieldValue("MentionValue2") & ""), .SalesWorkerPointed)
                        Next
                    End If
                End If
            End With
            Return Math.Round(d, 2)
        End Function

        Private Function MentionOf(ByVal nType As Integer, ByVal dValue As Double, ByVal dValue2 As Double, ByVal bPointed As Boolean) As Double
            Dim v As Double = If(bPointed AndAlso dValue2 > 0, dValue2, dValue)
            If nType = 0 Then Return m_DetailRecord.LineAmountDiscount * v / 100
            Return m_DetailRecord.QtyOrdered * v
        End Function

        ''' <summary>The worker marker of a line whose commission is split over several workers.</summary>
        Public Const C_MultiMentioned As Integer = -999
    End Class

    ''' <summary>
    ''' An order being made at the counter: the header record, the member, and one line formula
    ''' per product. Checkout: Shipping → CloseOrder → GenMemberIncreaseData (the form fills the
    ''' payments) → DB.BeginTransaction → AddRecordsToBatchSubmit → CheckOutOrder(stored-value
    ''' change) → DB.HasError → commit/rollback. CheckOutOrder writes the order and its lines, the
    ''' member's history row and balances, and the stock, collecting errors in DB.Errors.
    ''' </summary>
    Public Class COrderHeaderFormulaBase
        Protected ReadOnly m_HeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        Protected m_MemberRecord As CMemberTbl.CMemberRecord
        Private ReadOnly m_Items As New Dictionary(Of Integer, COrderDetailFormulaBase)
        Private ReadOnly m_Keys As New List(Of Integer)
        Private ReadOnly m_HeaderFactors As New COrderHeaderCalcFactors
        Private m_Batch As TBatchSubmit
        Private m_IncreaseData As CIncreaseData
        Private m_GradeRecord As CMemberGradeTbl.CMemberGradeRecord
        Private m_ShopParamTbl As CShopParameterTbl
        Private m_ShopParamRecord As TRecordBase
        Private m_ConsumeMentionTbl As HumanResources.CEmployeeConsumeMentionTbl
        Private m_Sections As List(Of TRecordBase)

        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            m_HeaderRecord = oSalesOrderHeaderRecord
            m_MemberRecord = oMemberRecord
        End Sub

        Public ReadOnly Property App() As TVIPCardApplicationLib
            Get
                Return CType(m_HeaderRecord.App, TVIPCardApplicationLib)
            End Get
        End Property
        Protected ReadOnly Property DB() As lbDataAccessHelper.lbnDB.lbcDBBase
            Get
                Return m_HeaderRecord.DB
            End Get
        End Property
        Public ReadOnly Property SalesOrderHeaderRecord() As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
            Get
                Return m_HeaderRecord
            End Get
        End Property
        Public ReadOnly Property MemberRecord() As CMemberTbl.CMemberRecord
            Get
                Return m_MemberRecord
            End Get
        End Property
        Public ReadOnly Property OrderHeaderCalcFactors() As COrderHeaderCalcFactors
            Get
                Return m_HeaderFactors
            End Get
        End Property

        ''' <summary>The member's grade (Nothing for a walk-in customer).</summary>
        Friend ReadOnly Property GradeRecord() As CMemberGradeTbl.CMemberGradeRecord
            Get
                If m_GradeRecord Is Nothing AndAlso m_MemberRecord IsNot Nothing AndAlso Not m_MemberRecord.IsFIT() AndAlso m_MemberRecord.MemberGradeID > 0 Then
                    m_GradeRecord = m_MemberRecord.GetGradeRecord
                End If
                Return m_GradeRecord
            End Get
        End Property
        ''' <summary>The operating shop's parameters (Nothing when the shop has none).</summary>
        Friend ReadOnly Property ShopParamRecord() As TRecordBase
            Get
                If m_ShopParamTbl Is Nothing Then
                    m_ShopParamTbl = New CShopParameterTbl(App, False, App.OpShopID)
                    Dim r As TRecordBase = m_ShopParamTbl.NewRecord(lbeRecordState.rsModified)
                    If r.GetDetail() Then m_ShopParamRecord = r
                End If
                Return m_ShopParamRecord
            End Get
        End Property
        Friend ReadOnly Property ConsumeMentionTbl() As HumanResources.CEmployeeConsumeMentionTbl
            Get
                If m_ConsumeMentionTbl Is Nothing Then
                    m_ConsumeMentionTbl = New HumanResources.CEmployeeConsumeMentionTbl(App)
                    m_ConsumeMentionTbl.UserFilterWhere = "State=0 and DeleteFlag=0 and (ShopID=0 or ShopID=" & CStr(App.OpShopID) & ")"
                    m_ConsumeMentionTbl.LoadFromTable()
                End If
                Return m_ConsumeMentionTbl
            End Get
        End Property
        ''' <summary>
        ''' The time section in force now for the product (a section of the product before one of
        ''' all products), when the shop enables time rules: today's time frame comes from a special
        ''' date, else a yearly date range, else a monthly day range, else the weekday (1 = Monday).
        ''' </summary>
        Friend Function TimeSectionRow(ByVal nProductID As Integer) As TRecordBase
            If m_Sections Is Nothing Then
                m_Sections = New List(Of TRecordBase)
                Dim oParam As TRecordBase = ShopParamRecord
                If oParam Is Nothing OrElse Val(oParam.FieldValue("AllowTimeSectionRule") & "") = 0 OrElse m_MemberRecord Is Nothing OrElse m_MemberRecord.IsFIT() Then Return Nothing
                Dim nFrame As Integer = TodaysTimeFrame()
                If nFrame <= 0 Then Return Nothing
                Dim t As New CTimeFrameDTbl(App)
                t.UserFilterWhere = "TimeFrameID=" & CStr(nFrame) & " and DeleteFlag=0"
                t.LoadFromTable()
                Dim tNow As TimeSpan = Now.TimeOfDay
                For i As Integer = 0 To t.Rows.UBound
                    Dim r As TRecordBase = t.Rows(i)
                    If IsDate(r.FieldValue("StartTime")) AndAlso IsDate(r.FieldValue("EndTime")) AndAlso
                        CDate(r.FieldValue("StartTime")).TimeOfDay <= tNow AndAlso tNow <= CDate(r.FieldValue("EndTime")).TimeOfDay Then m_Sections.Add(r)
                Next
            End If
            Dim oAll As TRecordBase = Nothing
            For Each r As TRecordBase In m_Sections
                Dim n As Integer = CInt(Val(r.FieldValue("ProductID") & ""))
                If n = nProductID AndAlso n > 0 Then Return r
                If n = 0 AndAlso oAll Is Nothing Then oAll = r
            Next
            Return oAll
        End Function
        Private Function TodaysTimeFrame() As Integer
            Dim d As Date = Today
            For Each t As CShopParamTimeRuleTbl In New CShopParamTimeRuleTbl() {m_ShopParamTbl.SpecialDateTimeRuleTbl, m_ShopParamTbl.EverYearTimeRuleTbl, m_ShopParamTbl.EveryMonthTimeRuleTbl, m_ShopParamTbl.EveryWeekTimeRuleTbl}
                t.LoadFromTable()
                For i As Integer = 0 To t.Rows.UBound
                    Dim r As CShopParamTimeRuleTbl.CShopParamTimeRuleRecord = CType(t.Rows(i), CShopParamTimeRuleTbl.CShopParamTimeRuleRecord)
                    If r.TimeFrameID <= 0 Then Continue For
                    Dim bIn As Boolean = False
                    If t.RuleType = CShopParamTimeRuleTbl.C_EveryWeek Then
                        bIn = r.DayOfWeek = If(d.DayOfWeek = System.DayOfWeek.Sunday, 7, CInt(d.DayOfWeek))
                    ElseIf IsDate(r.FieldValue("StartDate")) AndAlso IsDate(r.FieldValue("EndDate")) Then
                        Dim d1 As Date = CDate(r.FieldValue("StartDate")), d2 As Date = CDate(r.FieldValue("EndDate"))
                        Select Case t.RuleType
                            Case CShopParamTimeRuleTbl.C_EveryYear
                                bIn = d.Month * 100 + d.Day >= d1.Month * 100 + d1.Day AndAlso d.Month * 100 + d.Day <= d2.Month * 100 + d2.Day
                            Case CShopParamTimeRuleTbl.C_EveryMonth
                                bIn = d.Day >= d1.Day AndAlso d.Day <= d2.Day
                            Case Else
                                bIn = d >= d1.Date AndAlso d <= d2.Date
                        End Select
                    End If
                    If bIn Then Return r.TimeFrameID
                Next
            Next
            Return 0
        End Function

        Friend ReadOnly Property IsMemberBirthday() As Boolean
            Get
                If m_MemberRecord Is Nothing OrElse m_MemberRecord.IsFIT() Then Return False
                Dim v As Object = m_MemberRecord.FieldValue("Birthday")
                If v Is Nothing OrElse IsDBNull(v) OrElse Not IsDate(v) Then Return False
                Return CDate(v).Month = Today.Month AndAlso CDate(v).Day = Today.Day
            End Get
        End Property

        ' ---- the line formulas, one per product ----
        Public Function ItemByProduct(ByVal nProductID As Integer) As COrderDetailFormulaBase
            Dim f As COrderDetailFormulaBase = Nothing
            m_Items.TryGetValue(nProductID, f)
            Return f
        End Function
        Public Function ContainsKey(ByVal nProductID As Integer) As Boolean
            Return m_Items.ContainsKey(nProductID)
        End Function
        ''' <summary>A line formula for the line and product (not yet held: Add(formula) holds it).</summary>
        Public Overridable Function Add(ByVal oDetailRecord As CSalesOrderDetailTbl.CSalesOrderDetailRecord, ByVal oProductRecord As Products.CProductTbl.CProductRecord) As COrderDetailFormulaBase
            Return New COrderDetailFormulaBase(Me, oDetailRecord, oProductRecord)
        End Function
        Public Sub Add(ByVal oDetailFormula As COrderDetailFormulaBase)
            Dim n As Integer = oDetailFormula.DetailRecord.ProductID
            If Not m_Items.ContainsKey(n) Then m_Keys.Add(n)
            m_Items(n) = oDetailFormula
        End Sub
        Public Sub Remove(ByVal nProductID As Integer)
            m_Items.Remove(nProductID)
            m_Keys.Remove(nProductID)
        End Sub
        Public Sub Clear()
            m_Items.Clear()
            m_Keys.Clear()
        End Sub
        Protected Function Items() As List(Of COrderDetailFormulaBase)
            Dim l As New List(Of COrderDetailFormulaBase)
            For Each n As Integer In m_Keys
                l.Add(m_Items(n))
            Next
            Return l
        End Function

        ''' <summary>
        ''' Header totals from the lines: TotalAmount (list prices), TotalAmountPayable (after the
        ''' line discounts), the whole-order rule of the shop, the pointed order discount and the
        ''' rounding off (RemoveZeroAmount) give TotalAmountDiscount; the points are the lines' plus
        ''' the whole-order bonus.
        ''' </summary>
        Public Overridable Sub CalculateFts()
            Dim dTotal As Double = 0, dPayable As Double = 0, dScore As Double = 0
            For Each f As COrderDetailFormulaBase In Items()
                With f.DetailRecord
                    dTotal += .UnitPrice * .QtyOrdered
                    dPayable += .LineAmountDiscount
                    dScore += .StoredScoreQty
                End With
            Next
            With m_HeaderRecord
                .TotalAmount = Math.Round(dTotal, 2)
                .TotalAmountPayable = Math.Round(dPayable, 2)
                Dim dFactor As Double = 1
                LoadWholeOrderRule(dPayable)
                With m_HeaderFactors.WholeOrderFt
                    If .AllowDiscount > 0 Then dFactor = .DiscountFactor / 100
                    If .AllowScore > 0 Then dScore += dPayable * .ScoreFactor / 100
                End With
                If .DiscountFactorPointed > 0 Then dFactor = .DiscountFactorPointed
                .OrderDiscountFactor = dFactor
                .WholeOrdDiscountAmount = Math.Round(dPayable * (1 - dFactor), 2)
                .TotalAmountDiscount = Math.Round(dPayable - .WholeOrdDiscountAmount - .RemoveZeroAmount, 2)
                .StoredScoreQty = Math.Round(dScore, 0)
                .StoredValueAmount = 0
                If m_MemberRecord IsNot Nothing Then .MemberID = m_MemberRecord.MemberID
            End With
        End Sub

        ''' <summary>The shop's whole-order rule whose amount band holds dAmount (when the shop enables it).</summary>
        Private Sub LoadWholeOrderRule(ByVal dAmount As Double)
            With m_HeaderFactors.WholeOrderFt
                .AllowDiscount = 0
                .AllowScore = 0
                .DiscountFactor = 100
                .ScoreFactor = 0
                Dim oParam As TRecordBase = ShopParamRecord
                If oParam Is Nothing OrElse Val(oParam.FieldValue("AllowWholeOrderRule") & "") = 0 Then Return
                If m_MemberRecord Is Nothing OrElse m_MemberRecord.IsFIT() Then Return
                With m_ShopParamTbl.WholeOrderRuleTbl
                    If .Rows.Count = 0 Then .LoadFromTable()
                    For i As Integer = 0 To .Rows.UBound
                        Dim r As TRecordBase = .Rows(i)
                        If dAmount >= Val(r.FieldValue("OrderAmountFrom") & "") AndAlso dAmount <= Val(r.FieldValue("OrderAmountTo") & "") Then
                            m_HeaderFactors.WholeOrderFt.DiscountFactor = Val(r.FieldValue("DiscountSpecialFavour") & "")
                            m_HeaderFactors.WholeOrderFt.ScoreFactor = Val(r.FieldValue("ScoreSpecialFavour") & "")
                            m_HeaderFactors.WholeOrderFt.AllowDiscount = If(m_HeaderFactors.WholeOrderFt.DiscountFactor > 0, 1, 0)
                            m_HeaderFactors.WholeOrderFt.AllowScore = If(m_HeaderFactors.WholeOrderFt.ScoreFactor > 0, 1, 0)
                            Exit For
                        End If
                    Next
                End With
            End With
        End Sub

        Public Function GetWholeOrderRuleDesc() As String
            With m_HeaderFactors.WholeOrderFt
                If .AllowDiscount = 0 AndAlso .AllowScore = 0 Then Return ""
                Return "整单规则：" & If(.AllowDiscount > 0, "整单优惠" & .DiscountFactor & "% ", "") & If(.AllowScore > 0, "额外赠送" & .ScoreFactor & "%积分", "")
            End With
        End Function

        ''' <summary>The lines are delivered: shipped quantity = ordered quantity.</summary>
        Public Overridable Sub Shipping()
            For Each f As COrderDetailFormulaBase In Items()
                f.DetailRecord.QtyShipped = f.DetailRecord.QtyOrdered
            Next
        End Sub
        ''' <summary>The order is final: lines numbered, totals worked out, member and date set.</summary>
        Public Overridable Sub CloseOrder()
            m_HeaderRecord.OrderDetailTbl.SetLineNumbers()
            If m_MemberRecord IsNot Nothing Then m_HeaderRecord.MemberID = m_MemberRecord.MemberID
            m_HeaderRecord.OrderDate = Now
        End Sub

        ''' <summary>The change to the member's balances (the form adds the payments to it).</summary>
        Public Overridable Function GenMemberIncreaseData() As CIncreaseData
            If m_MemberRecord IsNot Nothing Then m_IncreaseData = m_MemberRecord.MemberDataRecord.IncreaseData Else m_IncreaseData = New CIncreaseData
            m_IncreaseData.Clear()
            m_IncreaseData.SalesOrderType = m_HeaderRecord.OrderType
            m_IncreaseData.StoredValueAmount = m_HeaderRecord.StoredValueAmount
            m_IncreaseData.StoredScoreQty = m_HeaderRecord.StoredScoreQty
            Return m_IncreaseData
        End Function

        ''' <summary>Collects the order and its lines for the checkout.</summary>
        Public Overridable Sub AddRecordsToBatchSubmit()
            m_Batch = New TBatchSubmit(App)
            m_HeaderRecord.SetAdded()
            m_Batch.Add(m_HeaderRecord)
            With m_HeaderRecord.OrderDetailTbl
                For i As Integer = 0 To .Rows.UBound
                    .Rows(i).SetAdded()
                    m_Batch.Add(.Rows(i))
                Next
            End With
        End Sub

        ''' <summary>The stored value the order itself adds (top-ups); consumption adds none.</summary>
        Protected Overridable Function OnGetTopUpStoredValue() As Double
            Return 0
        End Function

        ''' <summary>
        ''' Writes the order (inside the caller's transaction): dStoredValue is the change the
        ''' payment makes to the stored value (−Payment_StoredVal). The order's StoredValueAmount
        ''' becomes the whole stored-value change. A change the member's stored value or points
        ''' cannot bear is refused (error in DB.Errors, nothing written).
        ''' </summary>
        Public Overridable Function CheckOutOrder(ByVal dStoredValue As Double) As Boolean
            If m_IncreaseData Is Nothing Then GenMemberIncreaseData()
            If m_Batch Is Nothing Then AddRecordsToBatchSubmit()
            With m_HeaderRecord
                .StoredValueAmount = Math.Round(OnGetTopUpStoredValue() + dStoredValue, 2)
                m_IncreaseData.StoredValueAmount = .StoredValueAmount
                m_IncreaseData.StoredScoreQty = .StoredScoreQty
                m_IncreaseData.SalesOrderType = .OrderType
            End With
            Dim bMember As Boolean = m_MemberRecord IsNot Nothing AndAlso Not m_MemberRecord.IsFIT() AndAlso m_MemberRecord.MemberID > 0
            If bMember Then
                Dim oData As CMemberDataTbl.CMemberDataRecord = m_MemberRecord.MemberDataRecord
                oData.GetDetail()
                If m_IncreaseData.StoredValueAmount < 0 AndAlso oData.StoredValueAmount + m_IncreaseData.StoredValueAmount < -0.001 Then
                    DB.Errors.Add(1401, "COrderHeaderFormulaBase.CheckOutOrder", "会员储值余额不足！(余额:" & CStr(oData.StoredValueAmount) & ")")
                    Return False
                End If
                If m_IncreaseData.StoredScoreQty < 0 AndAlso oData.StoredScoreQty + m_IncreaseData.StoredScoreQty < -0.001 Then
                    DB.Errors.Add(1402, "COrderHeaderFormulaBase.CheckOutOrder", "会员积分不足！(积分:" & CStr(oData.StoredScoreQty) & ")")
                    Return False
                End If
            End If
            m_Batch.SubmitExtend(False)
            If DB.HasError Then Return False
            If bMember AndAlso (m_IncreaseData.StoredValueAmount <> 0 OrElse m_IncreaseData.StoredScoreQty <> 0) Then
                Dim oHist As New CMemberStoredValHistoryTbl(App, m_MemberRecord, m_HeaderRecord)
                Dim h As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = CType(oHist.NewRecord(lbeRecordState.rsAdded), CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord)
                h.ReasonID = CInt(m_HeaderRecord.OrderType)
                h.StoredValueAmount = m_IncreaseData.StoredValueAmount
                h.StoredScoreQty = m_IncreaseData.StoredScoreQty
                h.Note = m_HeaderRecord.OrderNote
                h.SubmitExtend(False)
            End If
            If bMember AndAlso Not DB.HasError Then m_MemberRecord.MemberDataRecord.OnUpdateCoreData(m_IncreaseData)
            If Not DB.HasError Then OnCheckOutLines()
            Return Not DB.HasError
        End Function

        ''' <summary>What the lines do at checkout: sold goods leave the shop's stock.</summary>
        Protected Overridable Sub OnCheckOutLines()
            Dim oStock As New Products.CProductInventoryTbl(App)
            With m_HeaderRecord.OrderDetailTbl
                For i As Integer = 0 To .Rows.UBound
                    Dim r As CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(.Rows(i), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                    If r.ProductID > 0 Then oStock.ConsumeQuantity(r.ProductID, m_HeaderRecord.ShopID, r.QtyOrdered + r.QtyPresent)
                Next
            End With
        End Sub
    End Class
End Namespace
