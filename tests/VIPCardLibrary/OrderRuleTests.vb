Imports FirebirdSql.Data.FirebirdClient
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Products
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The order rules of Sales.Order and the formulas, on a fresh database from the shipped script,
''' logged on as the seeded administrator (shop 1), run as the payment forms run them.
''' </summary>
Public Class OrderRuleTests
    Implements IDisposable

    Private ReadOnly m_DBFile As String
    Private ReadOnly m_Ini As String

    Public Sub New()
        m_DBFile = TestDB.CreateFreshDB()
        m_Ini = IO.Path.GetTempFileName()
        IO.File.WriteAllText(m_Ini, "[DBInfo]" & vbLf & "Server=127.0.0.1" & vbLf & "DBFile=" & m_DBFile & vbLf)
        Exec("update Sys_Registry set StopProductInventory=1 where RegisterID=1")
        Exec("update Sales_MemberGrade set DiccountFactor=90, ScoreFactor=10 where MemberGradeID=1")
        g_App = Nothing
        InitApp()
        g_App.ReadDBPath(m_Ini)
        Assert.True(mdlMain.ConnectToServer(""))
        Assert.True(g_App.Logon(1, "admin", "admin"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If g_App IsNot Nothing AndAlso g_App.DB IsNot Nothing Then g_App.DB.Close()
        g_App = Nothing
        TestDB.DropDB(m_DBFile)
        IO.File.Delete(m_Ini)
    End Sub

    Private Sub Exec(ByVal sql As String)
        Using cn As New FbConnection(TestDB.ConnectionString(m_DBFile))
            cn.Open()
            Using cmd As New FbCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
    Private Function Scalar(ByVal sql As String) As Double
        Return Val(g_App.DB.GetDataTable(sql).Rows(0)(0) & "")
    End Function

    Private Function NewMember(ByVal sCardNo As String, ByVal dValue As Double, ByVal dScore As Double) As CMemberTbl.CMemberRecord
        Dim oRec As CMemberTbl.CMemberRecord = New CMemberTbl(g_App, False, False).NewRecord(lbeRecordState.rsAdded)
        oRec.CardNo = sCardNo
        oRec.MemberName = "M" & sCardNo
        oRec.MemberGradeID = 1
        Assert.True(oRec.SubmitExtend(False))
        oRec.MemberDataRecord.SaveZeroData()
        g_App.DB.ExecSql("update Sales_MemberData set StoredValueAmount=" & dValue & ", StoredScoreQty=" & dScore & " where MemberID=" & oRec.MemberID)
        oRec.MemberDataRecord.GetDetail()
        Return oRec
    End Function

    Private Function NewProduct(ByVal sCode As String, ByVal dPrice As Double) As CProductTbl.CProductRecord
        Dim r As CProductTbl.CProductRecord = New CProductTbl(g_App).NewRecord(lbeRecordState.rsAdded)
        r.ProductCode = sCode
        r.ProductName = sCode
        r.SalePrice = dPrice
        r.FieldValue("AllowDiscount") = 1
        r.FieldValue("AllowScore") = 1
        Assert.True(r.SubmitExtend(False))
        Return r
    End Function

    ''' <summary>A consumption order of nQty × product as frmMemberConsume builds it.</summary>
    Private Function NewConsumption(ByVal oMember As CMemberTbl.CMemberRecord, ByVal oProduct As CProductTbl.CProductRecord, ByVal nQty As Integer) As CSalesOrderHeaderFormula
        Dim oTbl As New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.Consume)
        Dim h As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = oTbl.NewRecord(lbeRecordState.rsAdded)
        oTbl.CurRecord = h
        Dim f As New CSalesOrderHeaderFormula(h, oMember)
        Dim sdr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = h.OrderDetailTbl.NewRecord(lbeRecordState.rsAdded)
        h.OrderDetailTbl.Rows.AddObject(sdr, -1)
        sdr.CopyDataFromProduct(oProduct)
        sdr.QtyOrdered = nQty
        Dim d As COrderDetailFormulaBase = f.Add(sdr, oProduct)
        f.Add(d)
        d.CalculateFts()
        f.CalculateFts()
        Return f
    End Function

    ''' <summary>The payment form's checkout: all paid by stored value; True when committed.</summary>
    Private Function PayByStoredValue(ByVal f As COrderHeaderFormulaBase) As Boolean
        f.Shipping()
        f.CloseOrder()
        Dim oInc As CIncreaseData = f.GenMemberIncreaseData()
        With f.SalesOrderHeaderRecord
            .ClearPayments()
            .Payment_StoredVal = .TotalAmountDiscount
            oInc.ConsumedAmount = .TotalAmountDiscount
            oInc.ConsumedCount = 1
            oInc.StoredValueAmount = -.Payment_StoredVal
        End With
        g_App.DB.BeginTransaction()
        f.AddRecordsToBatchSubmit()
        f.CheckOutOrder(oInc.StoredValueAmount)
        If g_App.DB.HasError Then
            g_App.DB.RollbackTransaction()
            Return False
        End If
        g_App.DB.CommitTransaction()
        Return True
    End Function

    <Fact>
    Public Sub Checkout_GradeDiscountAndPoints_WritesOrderHistoryBalanceAndStock_SummedThenUndone()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C1", 100, 0)
        Dim oProduct As CProductTbl.CProductRecord = NewProduct("P1", 20)
        Dim f As CSalesOrderHeaderFormula = NewConsumption(oMember, oProduct, 2)
        Assert.Equal(36.0, f.SalesOrderHeaderRecord.TotalAmountDiscount)   ' 2 × 20 × 90%
        Assert.Equal(4.0, f.SalesOrderHeaderRecord.StoredScoreQty)         ' 36 × 10%, rounded
        Assert.True(PayByStoredValue(f))

        Dim nOrderID As Integer = f.SalesOrderHeaderRecord.OrderID
        Assert.Equal(36.0, Scalar("select Payment_StoredVal from Sales_OrderHeader where OrderID=" & nOrderID))
        Assert.Equal(-36.0, Scalar("select StoredValueAmount from Sales_OrderHeader where OrderID=" & nOrderID))
        Assert.Equal(18.0, Scalar("select UnitPriceDiscount from Sales_OrderDetail where OrderID=" & nOrderID))
        Assert.Equal(-36.0, Scalar("select StoredValueAmount from Sales_MemberStoredValHistory where OrderID=" & nOrderID))
        Assert.Equal(4.0, Scalar("select StoredScoreQty from Sales_MemberStoredValHistory where OrderID=" & nOrderID))
        Assert.Equal(64.0, Scalar("select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(4.0, Scalar("select StoredScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(1.0, Scalar("select ConsumedCount from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(-2.0, Scalar("select Quantity from Prod_ProductInventory where ProductID=" & oProduct.ProductID))

        ' the day's summary as frmSummaryReport reads it
        Dim oSum As Summary.CSummaryReportTbl.CSummaryReportRecord = New Summary.CSummaryReportTbl(g_App).NewRecord(lbeRecordState.rsAdded)
        oSum.StartTime = Today
        oSum.EndTime = Today.AddDays(1)
        oSum.GetSalesOrderHeaderDatas()
        Assert.Equal(36.0, oSum.I_SalesNormalAmount.Result)
        Assert.Equal(-36.0, oSum.I_StoredValDeducted.Result)
        Assert.Equal(4.0, oSum.I_StoredScoreAdded.Result)

        ' undo as frmOrderManage does it: a record read back, then the undoer
        Dim oTbl As New CSalesOrderHeaderTbl(g_App)
        Dim rec As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = oTbl.NewRecord(lbeRecordState.rsModified)
        rec.OrderID = nOrderID
        Assert.True(rec.CanDelete())
        Assert.True(Undo.CUndoCreator.RunUndoer(Undo.CUndoCreator.gCreateUndoer(rec)))
        Assert.Equal(100.0, Scalar("select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(0.0, Scalar("select StoredScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(0.0, Scalar("select AccTotalScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(0.0, Scalar("select Quantity from Prod_ProductInventory where ProductID=" & oProduct.ProductID))
        Assert.Equal(1.0, Scalar("select DeleteFlag from Sales_OrderHeader where OrderID=" & nOrderID))
        Assert.False(rec.CanDelete())
        oSum.GetSalesOrderHeaderDatas()
        Assert.Equal(0.0, oSum.I_SalesNormalAmount.Result)
        Assert.Equal(1.0, oSum.I_DeletedOrderCount.Result)
    End Sub

    <Fact>
    Public Sub Checkout_StoredValueShort_IsRefusedAndRolledBack()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C2", 10, 0)
        Dim oProduct As CProductTbl.CProductRecord = NewProduct("P2", 20)
        Assert.False(PayByStoredValue(NewConsumption(oMember, oProduct, 2)))
        Assert.Contains("储值余额不足", g_App.DB.Errors(0).Message)
        Assert.Equal(0.0, Scalar("select count(*) from Sales_OrderHeader"))
        Assert.Equal(10.0, Scalar("select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(0.0, Scalar("select count(*) from Prod_ProductInventory"))
    End Sub

    <Fact>
    Public Sub Checkout_TimeSectionAndWholeOrderRules_DiscountNotBelowTheGradeFloor()
        ' today's weekday uses a time frame at 50% discount and 200% points; orders up to 1000 get 90% and 10% extra points
        Exec("update Sales_ShopParameter set AllowTimeSectionRule=1, AllowWholeOrderRule=1 where ShopID=1")
        Exec("insert into Sales_TimeFrameH (TimeFrameID, RegisterID, TFName) values (1, 1, 'T')")
        Exec("insert into Sales_TimeFrameD (LineID, TimeFrameID, RegisterID, StartTime, EndTime, DiscountFactor, ScoreFactor) values (1, 1, 1, '2000-01-01 00:00:00', '2000-01-01 23:59:59', 50, 200)")
        Dim nWeekDay As Integer = If(Today.DayOfWeek = DayOfWeek.Sunday, 7, CInt(Today.DayOfWeek))
        Exec("insert into Sales_ShopParamTimeRule (ShopID, RuleType, LineNumber, RegisterID, DayOfWeek, TimeFrameID) values (1, 3, 1, 1, " & nWeekDay & ", 1)")
        Exec("insert into Sales_ShopParamOrderRule (ShopID, LineNumber, RegisterID, OrderAmountFrom, OrderAmountTo, DiscountSpecialFavour, ScoreSpecialFavour) values (1, 1, 1, 0, 1000, 90, 10)")
        Exec("update Sys_CoreParameter set ParamValue='50' where ParamName='会员级别最低折扣'")
        Assert.True(g_App.Logon(1, "admin", "admin"))
        Dim f As CSalesOrderHeaderFormula = NewConsumption(NewMember("C3", 0, 0), NewProduct("P3", 20), 1)
        ' 90% grade × 50% time = 45%, raised to the 50% floor: 10.00; whole order 90%: 9.00
        Assert.Equal(10.0, f.SalesOrderHeaderRecord.TotalAmountPayable)
        Assert.Equal(9.0, f.SalesOrderHeaderRecord.TotalAmountDiscount)
        ' points: 10.00 × 10% × 200% = 2, plus 10% of 10.00 for the whole order = 3
        Assert.Equal(3.0, f.SalesOrderHeaderRecord.StoredScoreQty)
        Assert.Contains("整单优惠90%", f.GetWholeOrderRuleDesc())
    End Sub

    <Fact>
    Public Sub RuleTopUp_GivesItsBonus_AndSchedulesTheLaterGifts()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C4", 0, 0)
        Exec("insert into Sales_MemberGradeStoreValueRule (MemberGradeID, LineNumber, RegisterID, StoredValueAmount, FirstGiveAmount, FirstGiveScoreQty, SeperateDays, GiveAmountEveryTime, GiveTotalCount) values (1, 1, 1, 100, 20, 5, 0, 10, 2)")
        Dim h As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.ChargePoint).NewRecord(lbeRecordState.rsAdded)
        Dim f As New CRuleStoreHeaderFormula(h, oMember)
        f.SetStoredRule(f.MemberGradeTbl.MemberGradeStoreValueRuleTbl.Rows(0))
        f.CalculateFts()
        Assert.Equal(100.0, h.TotalAmountDiscount)
        f.Shipping()
        f.CloseOrder()
        Dim oInc As CIncreaseData = f.GenMemberIncreaseData()
        oInc.StoredValueAmount = 0                      ' the payment form: paid in cash
        g_App.DB.BeginTransaction()
        f.AddRecordsToBatchSubmit()
        Assert.True(f.CheckOutOrder(oInc.StoredValueAmount))
        g_App.DB.CommitTransaction()
        Assert.Equal(120.0, Scalar("select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(5.0, Scalar("select StoredScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID))

        Dim oSched As New CRuleStoredValHistoryTblEx(g_App)
        oSched.TableAlias = "a"
        oSched.LoadFromTable()
        Dim r As CRuleStoredValHistoryTblEx.CRuleStoredValHistoryRecordEx = oSched.Rows(0)
        Assert.True(r.IsTodayRun)
        Assert.True(New CTimerStoreValueFormula(g_App, r).SubmitExtend())
        Assert.Equal(130.0, Scalar("select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(1.0, Scalar("select GaveCount from Sales_RuleStoredValHistory"))
    End Sub

    <Fact>
    Public Sub CountConsumption_SpendsPrepaidCounts_RefusedWhenShort()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C5", 0, 0)
        Dim oProduct As CProductTbl.CProductRecord = NewProduct("S1", 50)
        Exec("insert into Sales_MemberProductInventory (MemberID, ProductID, RegisterID, ProductName, Quantity) values (" & oMember.MemberID & "," & oProduct.ProductID & ", 1, 'S1', 5)")
        For Each nQty As Integer In New Integer() {2, 4}
            Dim h As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.计次消费单).NewRecord(lbeRecordState.rsAdded)
            Dim f As New CCountConsumeHeaderFormula(h, oMember)
            Dim sdr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = h.OrderDetailTbl.NewRecord(lbeRecordState.rsAdded)
            sdr.ProductID = oProduct.ProductID
            sdr.UnitPriceDiscount = 50
            sdr.QtyOrdered = nQty
            h.OrderDetailTbl.Rows.AddObject(sdr, -1)
            Dim d As New CCountConsumeDetailFormula(f, sdr, oProduct)
            f.Add(d)
            d.CalculateFts()
            f.CalculateFts()
            f.Shipping()
            f.CloseOrder()
            Dim oInc As CIncreaseData = f.GenMemberIncreaseData()
            f.AddRecordsToBatchSubmit()
            g_App.DB.BeginTransaction()
            Dim bOk As Boolean = f.CheckOutOrder(oInc.StoredValueAmount)
            If g_App.DB.HasError Then g_App.DB.RollbackTransaction() Else g_App.DB.CommitTransaction()
            Assert.Equal(nQty = 2, bOk)
        Next
        Assert.Equal(3.0, Scalar("select Quantity from Sales_MemberProductInventory where MemberID=" & oMember.MemberID))
        Assert.Equal(1.0, Scalar("select count(*) from Sales_OrderHeader where OrderType=" & CInt(lbeSalesOrderType.计次消费单)))
    End Sub

    <Fact>
    Public Sub PointsToCash_ExchangeOrderWithNegativeCashAndPointsTakenOff()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C6", 0, 250)
        ' as frmScoreExchangeMoney: 250 points at 100 points per yuan
        Dim h As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.eMemberExchange).NewRecord(lbeRecordState.rsAdded)
        Dim oHist As New CMemberStoredValHistoryTbl(g_App, oMember, h)
        Dim hr As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = oHist.NewRecord(lbeRecordState.rsAdded)
        hr.ReasonID = h.OrderType
        hr.StoredScoreQty = -250
        h.MemberID = oMember.MemberID
        h.ClearPayments()
        h.Payment_Cash = -Math.Round(250 / g_App.CoreParameter.ConsumeParams.积分抵现值, 2)
        h.TotalAmount = h.Payment_Cash
        h.TotalAmountDiscount = h.Payment_Cash
        h.StoredScoreQty = hr.StoredScoreQty
        g_App.DB.BeginTransaction()
        h.SubmitExtend(False)
        hr.SubmitExtend(False)
        oMember.MemberDataRecord.IncreaseData.Clear()
        oMember.MemberDataRecord.IncreaseData.StoredScoreQty = hr.StoredScoreQty
        oMember.MemberDataRecord.OnUpdateCoreData(oMember.MemberDataRecord.IncreaseData)
        Assert.False(g_App.DB.HasError)
        g_App.DB.CommitTransaction()
        Assert.Equal(-2.5, Scalar("select Payment_Cash from Sales_OrderHeader where OrderID=" & h.OrderID))
        Assert.Equal(CDbl(h.OrderID), Scalar("select OrderID from Sales_MemberStoredValHistory where MemberID=" & oMember.MemberID))
        Assert.False(String.IsNullOrEmpty(h.OrderNumber))
        Assert.Equal(0.0, Scalar("select StoredScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID))
    End Sub

    <Fact>
    Public Sub Return_GivesStockBackTakesPointsAndRefunds_CountsTheReturnedQuantity()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C7", 100, 0)
        Dim oProduct As CProductTbl.CProductRecord = NewProduct("P7", 20)
        Dim f As CSalesOrderHeaderFormula = NewConsumption(oMember, oProduct, 2)
        Assert.True(PayByStoredValue(f))
        Dim oRef As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = New CSalesOrderHeaderTbl(g_App).NewRecord(lbeRecordState.rsModified)
        oRef.OrderID = f.SalesOrderHeaderRecord.OrderID
        Assert.True(oRef.GetDetail())

        ' one of the two units comes back, paid back to the stored value
        Dim h As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.退货单).NewRecord(lbeRecordState.rsAdded)
        Dim r As New CRejectedOrderHeaderFormula(h, oMember, oRef)
        Dim sdr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = h.OrderDetailTbl.NewRecord(lbeRecordState.rsAdded)
        sdr.CopyFrom(oRef.OrderDetailTbl.Rows(0))
        h.OrderDetailTbl.Rows.AddObject(sdr, -1)
        Dim d As COrderDetailFormulaBase = r.Add(sdr, oProduct)
        sdr.QtyOrdered = 1
        r.Add(d)
        d.CalculateFts()
        r.CalculateFts()
        Assert.Equal(-18.0, h.TotalAmountDiscount)
        Assert.Equal(-2.0, h.StoredScoreQty)
        r.Shipping()
        r.CloseOrder()
        r.GenMemberIncreaseData()
        g_App.DB.BeginTransaction()
        r.AddRecordsToBatchSubmit()
        Assert.True(r.CheckOutOrder(18))
        g_App.DB.CommitTransaction()
        Assert.Equal(82.0, Scalar("select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(2.0, Scalar("select StoredScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(-1.0, Scalar("select Quantity from Prod_ProductInventory where ProductID=" & oProduct.ProductID))
        Assert.Equal(1.0, Scalar("select QtyRejected from Sales_OrderDetail where OrderID=" & oRef.OrderID))
    End Sub

    <Fact>
    Public Sub SuspendedOrder_ParkedListedAndTakenUp_MovesNothing()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C8", 100, 0)
        Dim f As CSalesOrderHeaderFormula = NewConsumption(oMember, NewProduct("P8", 20), 3)
        ' parked as frmMemberConsume.btnSuspend does it
        Dim oHCache As New CSalesOrderHeaderCacheTbl(g_App, lbeSalesOrderType.Consume)
        Dim oCache As CSalesOrderDetailCacheTbl = CType(oHCache.OrderDetailTbl, CSalesOrderDetailCacheTbl)
        Dim oLister As New TBatchSubmit(g_App)
        Dim pdr As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = oHCache.NewRecord(lbeRecordState.rsAdded)
        oHCache.CurRecord = pdr
        f.SalesOrderHeaderRecord.OrderDetailTbl.SetLineNumbers()
        pdr.CopyFrom(f.SalesOrderHeaderRecord)
        oLister.Add(pdr)
        Dim odr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = oCache.NewRecord(lbeRecordState.rsAdded)
        odr.CopyFrom(f.SalesOrderHeaderRecord.OrderDetailTbl.Rows(0))
        oCache.Rows.AddObject(odr, -1)
        oLister.Add(odr)
        g_App.DB.BeginTransaction()
        oLister.SubmitExtend(False)
        Assert.False(g_App.DB.HasError)
        g_App.DB.CommitTransaction()
        Assert.Equal(100.0, Scalar("select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID))
        Assert.Equal(0.0, Scalar("select count(*) from Prod_ProductInventory"))

        ' listed and taken up as frmSuspendOrder does it
        Dim oList As New CSalesOrderHeaderCacheTbl(g_App, lbeSalesOrderType.SingleSuspend)
        oList.LoadFromTable()
        Assert.Equal(1, oList.Rows.Count)
        oList.CurOrderHeaderRecord = oList.Rows(0)
        oList.OrderDetailTbl.LoadFromTable()
        Assert.Equal(oMember.MemberID, oList.CurOrderHeaderRecord.MemberID)
        Assert.Equal(3.0, CType(oList.OrderDetailTbl.Rows(0), CSalesOrderDetailTbl.CSalesOrderDetailRecord).QtyOrdered)
        Assert.True(oList.CurOrderHeaderRecord.Delete())
        Assert.Equal(0.0, Scalar("select count(*) from Sales_OrderHeaderCache") + Scalar("select count(*) from Sales_OrderDetailCache"))
    End Sub

    <Fact>
    Public Sub Commission_ByTheConsumptionRule_OrSplitOverTheProductsSteps()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C9", 0, 0)
        Dim oProduct As CProductTbl.CProductRecord = NewProduct("P9", 20)
        Exec("insert into HR_EmployeeConsumeMention (MentionID, RegisterID, ShopID, ProductID, CashMentionType, CashMentionValue, CashMentionValue2) values (1, 1, 0, " & oProduct.ProductID & ", 0, 10, 20)")
        Exec("insert into Prod_ProductMention (MentionID, ProductID, LineNumber, MentionType, MentionValue, MentionValue2) values (1, " & oProduct.ProductID & ", 1, 1, 2, 3)")
        Exec("insert into Prod_ProductMention (MentionID, ProductID, LineNumber, MentionType, MentionValue, MentionValue2) values (2, " & oProduct.ProductID & ", 2, 0, 5, 5)")
        Dim f As CSalesOrderHeaderFormula = NewConsumption(oMember, oProduct, 2)
        Dim d As COrderDetailFormulaBase = f.ItemByProduct(oProduct.ProductID)
        Dim sdr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = d.DetailRecord
        sdr.SalesWorkerID = 1
        d.CalculateFts()
        Assert.Equal(3.6, sdr.MentionMoney)                ' 10% of 36
        sdr.SalesWorkerPointed = True
        d.CalculateFts()
        Assert.Equal(7.2, sdr.MentionMoney)                ' designated worker: 20%
        ' split over the product's steps, the first one with a designated worker
        d.ProductMentionTblWorker.LoadFromTable()
        d.ProductMentionTblWorker.Rows(0).FieldValue("SalesWorkerID") = 1
        d.ProductMentionTblWorker.Rows(0).FieldValue("SalesWorkerPointed") = 1
        d.ProductMentionTblWorker.Rows(1).FieldValue("SalesWorkerID") = 1
        sdr.SalesWorkerID = COrderDetailFormulaBase.C_MultiMentioned
        d.CalculateFts()
        Assert.Equal(7.8, sdr.MentionMoney)                ' 2 × 3 + 5% of 36
    End Sub

    <Fact>
    Public Sub Reports_SumTheOrdersLines_ByProductMemberAndWorker()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C10", 100, 0)
        Dim oProduct As CProductTbl.CProductRecord = NewProduct("P10", 20)
        For i As Integer = 1 To 2
            Dim f As CSalesOrderHeaderFormula = NewConsumption(oMember, oProduct, i)
            Assert.True(PayByStoredValue(f))
        Next
        Dim oTbl As New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.Consume)
        Dim t As DataTable = New CSalesTotalEnquiry(oTbl, CSalesTotalEnquiry.lbeGroupByOption.eProduct).GetDataTable()
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(3.0, CDbl(t.Rows(0)("QtyOrdered")))
        Assert.Equal(54.0, CDbl(t.Rows(0)("LineAmountDiscount")))
        t = New CMemberTotalEnquiry(oTbl, CMemberTotalEnquiry.lbeGroupByOption.eMember).GetDataTable()
        Assert.Equal(2, CInt(t.Rows(0)("OrderCount")))
        Assert.Equal(-54.0, CDbl(t.Rows(0)("StoredValueAmount")))
        Dim oRej As New CSalesRejectedHeadEnquiry(oTbl)
        oRej.UserFilterWhere = "MemberID=" & oMember.MemberID
        Assert.Equal(2, oRej.GetDataTable().Rows.Count)
        t = New CCalcBobiEnquiry(oTbl, CCalcBobiEnquiry.lbeGroupByOption.Product).GetDataTable()
        Assert.Equal(54.0, CDbl(t.Rows(0)("LineAmountDiscount")))
    End Sub
End Class
