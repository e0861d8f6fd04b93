Imports FirebirdSql.Data.FirebirdClient
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The Sales area's rules on a fresh database from the shipped script, logged on as the seeded
''' administrator: members and cards, balance changes with their history, grade upgrades.
''' </summary>
Public Class SalesRuleTests
    Implements IDisposable

    Private ReadOnly m_DBFile As String
    Private ReadOnly m_Ini As String

    Public Sub New()
        m_DBFile = TestDB.CreateFreshDB()
        m_Ini = IO.Path.GetTempFileName()
        IO.File.WriteAllText(m_Ini, "[DBInfo]" & vbLf & "Server=127.0.0.1" & vbLf & "DBFile=" & m_DBFile & vbLf)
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

    Private Function Scalar(ByVal sql As String) As Object
        Return g_App.DB.GetDataTable(sql).Rows(0)(0)
    End Function

    ''' <summary>A new member (its zero balances saved with it) holding the given balances.</summary>
    Private Function NewMember(ByVal sCardNo As String, ByVal dScore As Double, ByVal dAcc As Double) As CMemberTbl.CMemberRecord
        Dim oTbl As New CMemberTbl(g_App, True, False)
        Dim oRec As CMemberTbl.CMemberRecord = oTbl.NewRecord(lbeRecordState.rsAdded)
        oRec.CardNo = sCardNo
        oRec.MemberName = "M" & sCardNo
        oRec.MemberGradeID = 1
        g_App.DB.BeginTransaction()
        Assert.True(oRec.SubmitExtend(False))
        oRec.MemberDataRecord.SaveZeroData()
        g_App.DB.CommitTransaction()
        g_App.DB.ExecSql("update Sales_MemberData set StoredScoreQty=" & dScore & ", AccTotalScoreQty=" & dAcc & " where MemberID=" & oRec.MemberID)
        Return oRec
    End Function

    <Fact>
    Public Sub Member_CardLookupDuplicateCheckAndValidity()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C001", 0, 0)
        Assert.True(oMember.MemberID > 0)
        Assert.Equal(1, CInt(Scalar("select count(*) from Sales_MemberData where MemberID=" & oMember.MemberID)))

        Dim oTbl As New CMemberTbl(g_App, False, False)
        Dim oRead As CMemberTbl.CMemberRecord = oTbl.NewRecord(lbeRecordState.rsUnknown)
        Assert.True(oRead.GetDetailExtend("C001"))
        Assert.Equal(oMember.MemberID, oRead.MemberID)
        Assert.False(oRead.CheckCardNoExist("C001"))
        Dim oOther As CMemberTbl.CMemberRecord = oTbl.NewRecord(lbeRecordState.rsAdded)
        Assert.True(oOther.CheckCardNoExist("C001"))
        Assert.False(oOther.GetDetailExtend("NONE"))
        Assert.True(New CMemberTbl.CMemberFITRecord(oTbl).IsFIT())

        oRead.FieldValue("ValidityType") = CMemberTbl.C_ValidityMonth
        oRead.FieldValue("PeriodOfValidity") = 2
        Assert.Equal(#3/15/2020#, oRead.CalcCut_Off_Date(#1/15/2020#))
        oRead.FieldValue("Cut_Off_Date") = Today.AddDays(-1)
        Assert.True(oRead.IsCutOffDate)
        oRead.FieldValue("ValidityType") = CMemberTbl.C_ValidityForever
        oRead.FieldValue("Cut_Off_Date") = oRead.CalcCut_Off_Date(Today)
        Assert.False(oRead.IsCutOffDate)
    End Sub

    <Fact>
    Public Sub BalanceChange_HistoryRowAndBalanceInOneTransaction()
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C002", 0, 0)
        Dim oHistTbl As New CMemberStoredValHistoryTbl(g_App, oMember, Nothing)
        For Each bCommit As Boolean In {True, False}
            Dim oHist As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = oHistTbl.NewRecord(lbeRecordState.rsAdded)
            oHist.ReasonID = Enums.lbeStoredValReasonID.MemberOp_AddStoredVal
            oHist.StoredValueAmount = 100
            oHist.StoredScoreQty = 50
            g_App.DB.BeginTransaction()
            Assert.True(oHist.SubmitExtend(False))
            With oMember.MemberDataRecord
                .IncreaseData.Clear()
                .IncreaseData.StoredValueAmount = oHist.StoredValueAmount
                .IncreaseData.StoredScoreQty = oHist.StoredScoreQty
                Assert.True(.OnUpdateCoreData(.IncreaseData))
            End With
            If bCommit Then g_App.DB.CommitTransaction() Else g_App.DB.RollbackTransaction()
        Next
        Assert.Equal(1, CInt(Scalar("select count(*) from Sales_MemberStoredValHistory where MemberID=" & oMember.MemberID & " and ReasonID=" & CInt(Enums.lbeStoredValReasonID.MemberOp_AddStoredVal))))
        ' Points spent lower the available points only, not the accumulated ones.
        With oMember.MemberDataRecord
            .IncreaseData.Clear()
            .IncreaseData.StoredScoreQty = -20
            .IncreaseData.ConsumedCount = 1
            Assert.True(.OnUpdateCoreData(.IncreaseData))
            Assert.True(.GetDetail())
            Assert.Equal(New Double() {100, 30, 50, 1}, New Double() {.StoredValueAmount, .StoredScoreQty, .AccTotalScoreQty, CDbl(.FieldValue("ConsumedCount"))})
            Assert.Equal(Today, .LastConsumedDate.Date)
        End With
    End Sub

    <Fact>
    Public Sub AutoUpgrade_NeedsThresholdAndDeductablePoints_WritesHistoryGradeAndBalance()
        g_App.DB.ExecSql("insert into Sales_MemberGrade (MemberGradeID, RegisterID, GradeName) values (2, 1, 'Gold')")
        g_App.DB.ExecSql("insert into Sales_MemberUpgrade (UpgradeID, RegisterID, MemberGradeIDBefore, StoredScoreQty, MemberGradeIDAfter, DeductScoreQty, DeleteFlag) values (1, 1, 1, 500, 2, 200, 0)")
        Dim oRules As New CMemberUpgradeTbl(g_App)
        Assert.True(oRules.LoadFromTable())
        Dim oOp As New Arithmetic.CMemberUpgradeOp(g_App)
        Dim sMsg As String = ""

        Dim oLow As CMemberTbl.CMemberRecord = NewMember("C003", 300, 499)
        Dim oPoor As CMemberTbl.CMemberRecord = NewMember("C004", 199, 900)
        Assert.False(oOp.AutoUpgrade(oRules, oLow, sMsg))
        Assert.False(oOp.AutoUpgrade(oRules, oPoor, sMsg))
        Assert.Equal(0, CInt(Scalar("select count(*) from Sales_MemberStoredValHistory")))

        Dim oMember As CMemberTbl.CMemberRecord = NewMember("C005", 300, 600)
        ' A balance update that fails takes the history row and the new grade back with it.
        g_App.DB.ExecSql("CREATE EXCEPTION E_SALES_TEST 'no update'")
        g_App.DB.ExecSql("CREATE TRIGGER T_SALES_TEST FOR Sales_MemberData BEFORE UPDATE AS BEGIN EXCEPTION E_SALES_TEST; END")
        Assert.False(oOp.AutoUpgrade(oRules, oMember, sMsg))
        Assert.NotEqual("", sMsg)
        Assert.Equal(1, oMember.MemberGradeID)
        Assert.Equal(0, CInt(Scalar("select count(*) from Sales_MemberStoredValHistory")))
        Assert.Equal(1, CInt(Scalar("select MemberGradeID from Sales_Member where MemberID=" & oMember.MemberID)))
        g_App.DB.Errors.Clear()
        g_App.DB.ExecSql("DROP TRIGGER T_SALES_TEST")
        Assert.True(oOp.AutoUpgrade(oRules, oMember, sMsg))
        Assert.Contains("Gold", sMsg)
        Assert.Equal(2, CInt(Scalar("select MemberGradeID from Sales_Member where MemberID=" & oMember.MemberID)))
        Assert.Equal(New Object() {100D, 600D}, g_App.DB.GetDataTable("select StoredScoreQty, AccTotalScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID).Rows(0).ItemArray)
        Assert.Equal(New Object() {CInt(Enums.lbeStoredValReasonID.会员升级), -200D}, Array.ConvertAll(g_App.DB.GetDataTable("select ReasonID, StoredScoreQty from Sales_MemberStoredValHistory where MemberID=" & oMember.MemberID).Rows(0).ItemArray, Function(v) If(TypeOf v Is Decimal, v, CObj(CInt(v)))))
        ' Grade 2 has no rule: no second upgrade.
        Assert.False(oOp.AutoUpgrade(oRules, oMember, sMsg))
    End Sub
    <Fact>
    Public Sub Investment_InterestByTermRuleAndClosingDate()
        Dim oTbl As New CMemberInvestHistoryTbl(g_App)
        Dim oRec As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord = oTbl.NewRecord(lbeRecordState.rsAdded)
        oRec.FieldValue("StoredValueAmount") = 10000
        oRec.FieldValue("IncomeRatePerYear") = 3.65
        oRec.FieldValue("StoreTime") = #1/1/2020#
        oRec.FieldValue("CutOffDate") = #1/1/2021#
        oRec.FieldValue("PeriodOperation") = CMemberInvestRuleTbl.C_PayAtEndOfTerm
        oRec.CalcTempInterest(#3/1/2020#, True)
        Assert.Equal(New Double() {60, 306, 0, 10000}, New Double() {oRec.TempStoredDays, oRec.TempDueDays, oRec.TempInterestAmount, oRec.TempClosedAmount})
        Assert.True(oRec.IsAHeadOfTime)
        oRec.FieldValue("PeriodOperation") = CMemberInvestRuleTbl.C_PayPerDay
        oRec.CalcTempInterest(#3/1/2020#, True)
        Assert.Equal(60.0, oRec.TempInterestAmount)
        ' After the cut-off the interest stops at the term's 366 days.
        oRec.CalcTempInterest(#6/1/2021#, True)
        Assert.Equal(366.0, oRec.TempInterestAmount)
        Assert.False(oRec.IsAHeadOfTime)
        Assert.Equal(3.65, oRec.ClosedIncomeRatePerYear)
    End Sub

    <Fact>
    Public Sub IntroducerTree_LowerMembersAndIntroducerChain_TeamSumsPeriod()
        Dim a As CMemberTbl.CMemberRecord = NewMember("T1", 10, 10)
        Dim b As CMemberTbl.CMemberRecord = NewMember("T2", 20, 20)
        Dim c As CMemberTbl.CMemberRecord = NewMember("T3", 30, 30)
        g_App.DB.ExecSql("update Sales_Member set IntroducerID=" & a.MemberID & " where MemberID=" & b.MemberID)
        g_App.DB.ExecSql("update Sales_Member set IntroducerID=" & b.MemberID & " where MemberID=" & c.MemberID)
        Dim oTree As New CMemberTreeNodeTbl(g_App)
        oTree.LoadAllLowerMembers(a.MemberID, 1)
        Assert.Equal(1, oTree.Rows.Count)
        oTree.Rows.Clear()
        oTree.LoadAllLowerMembers(a.MemberID, 20)
        Assert.True(oTree.Rows.ContainsKey(c.MemberID) AndAlso oTree.Rows.Count = 2)
        Dim oUp As New CMemberTreeNodeTbl(g_App)
        oUp.LoadAllIntroducersExtend(c.MemberID, 9)
        Assert.Equal(New String() {CStr(b.MemberID), CStr(a.MemberID)}, New String() {CType(oUp.Rows(0), CMemberTreeNodeTbl.CMemberTreeNodeRecord).GetNodeKey(), CType(oUp.Rows(1), CMemberTreeNodeTbl.CMemberTreeNodeRecord).GetNodeKey()})
        Assert.Equal(CStr(a.MemberID), CType(oUp.Rows(0), CMemberTreeNodeTbl.CMemberTreeNodeRecord).GetParentNodeKey())

        g_App.DB.ExecSql("insert into Sales_MemberStoredValHistory (HistoryID, RegisterID, MemberID, StoredValueAmount, StoredScoreQty, StoredDate, DeleteFlag) values (1, 1, " & c.MemberID & ", 50, 5, '2020-05-01', 0)")
        Dim oTeam As New CMemberTeamTbl(g_App)
        oTeam.LoadAllLowerMembers(a.MemberID, 9)
        Assert.Equal(3, oTeam.Rows.Count)
        oTeam.FillPeriodData(#1/1/2020#, #12/31/2020#)
        oTeam.Rows.HasKeyList = True
        Dim oTop As CMemberTeamTbl.CMemberTeamRecord = oTeam.Rows.FindByKey(a.MemberID)
        oTop.EmptyTeamValues()
        For i As Integer = 0 To oTeam.Rows.UBound
            oTop.IncreaseTeamValues(oTeam.Rows(i))
        Next
        Assert.Equal(New Double() {60, 60, 50, 5}, New Double() {oTop.TeamStoredScoreQty, oTop.TeamAccTotalScoreQty, oTop.TeamPdStoredValueAmount, oTop.TeamPdStoredScoreQty})
    End Sub

    <Fact>
    Public Sub GradeDetailRows_BelongToTheSavedGradeAndComeBackWithIt()
        Dim oGrades As New CMemberGradeTbl(g_App)
        Dim oGrade As CMemberGradeTbl.CMemberGradeRecord = oGrades.NewRecord(lbeRecordState.rsAdded)
        oGrade.FieldValue("GradeName") = "Silver"
        oGrades.CurRecord = oGrade
        Dim oRule As TRecordBase = oGrades.MemberGradeQuickStoreValueTbl.NewRecord(lbeRecordState.rsAdded)
        oRule.FieldValue("StoredValueAmountFrom") = 100
        oRule.FieldValue("GivePercent") = 10
        oGrades.MemberGradeQuickStoreValueTbl.Rows.AddObject(oRule)
        g_App.DB.BeginTransaction()
        Assert.True(oGrade.SubmitExtend(False))
        oGrades.MemberGradeQuickStoreValueTbl.SetLineNumbers()
        Assert.True(oGrades.MemberGradeQuickStoreValueTbl.SaveAllRecords())
        g_App.DB.CommitTransaction()
        Assert.Equal(oGrade.MemberGradeID, CInt(Scalar("select MemberGradeID from Sales_MemberGradeQuickStore")))
        ' Saving again (as the master/detail form does) replaces the grade's stored rows by those held.
        With oGrades.MemberGradeQuickStoreValueTbl
            .Rows(0).SetAdded()
            Assert.True(.PutToRecycleByOwner())
            Assert.True(.SaveAllRecords())
        End With
        Assert.Equal(1, CInt(Scalar("select count(*) from Sales_MemberGradeQuickStore")))

        Dim oOther As New CMemberGradeTbl(g_App)
        Dim oRead As CMemberGradeTbl.CMemberGradeRecord = oOther.NewRecord(lbeRecordState.rsModified)
        oRead.MemberGradeID = 1
        oRead.SetValuesToControls()
        Assert.Equal(0, oOther.MemberGradeQuickStoreValueTbl.Rows.Count)
        oRead.MemberGradeID = oGrade.MemberGradeID
        oRead.SetValuesToControls()
        Assert.Equal(10.0, CType(oOther.MemberGradeQuickStoreValueTbl.Rows(0), CMemberGradeQuickStoreValueTbl.CMemberGradeQuickStoreValueRecord).GivePercent)
        Assert.Contains("Silver", oOther.GradeIDComboBoxFillItems().GetValue(oGrade.MemberGradeID))
    End Sub

    <Fact>
    Public Sub ShopTotalEnquiry_SumsTheFilteredChangesByShop()
        g_App.DB.ExecSql("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID) values (2, 1, 'A', 1)")
        Dim i As Integer = 0
        For Each v As String In {"1,0,100,'2020-01-05'", "1,2,30,'2020-01-06'", "2,0,7,'2020-01-07'", "1,0,1000,'2019-01-01'"}
            i += 1
            g_App.DB.ExecSql("insert into Sales_ShopStoredValHistory (HistoryID, RegisterID, ShopID, OpType, StoredValue, StoredDate, DeleteFlag) values (" & i & ", 1, " & v & ", 0)")
        Next
        Dim oView As New CShopStoredValHistoryView(g_App, Enums.lbeShopDataType.AllShop, False)
        Dim oEnq As New CShopTotalEnquiy(oView, CShopTotalEnquiy.lbeGroupByOption.Shop)
        oEnq.UserFilterWhere = "(StoredDate between '2020-01-01' and '2020-12-31')"
        oEnq.NewEnquiry()
        Assert.Equal(2, oEnq.EnquiryRecordCount)
        Dim grd As New beldeLio.NetGrid
        oEnq.FillGrid(grd, 1, 10)
        Assert.Equal(New Object() {70D, 7D}, New Object() {grd.Rows(0)("TotalValue").Value, grd.Rows(1)("TotalValue").Value})
        oView.UserFilterWhere = oView.FdPrefix & "ParentShopID<1"
        oEnq = New CShopTotalEnquiy(oView, CShopTotalEnquiy.lbeGroupByOption.Shop)
        oEnq.NewEnquiry()
        Assert.Equal(1, oEnq.EnquiryRecordCount)
    End Sub
    <Fact>
    Public Sub BirthdayEnquiry_TakesTheNextDaysAcrossTheYearEnd()
        For Each v As String() In {New String() {"B1", "1990-12-31"}, New String() {"B2", "1985-01-02"}, New String() {"B3", "1985-01-05"}}
            Dim oMember As CMemberTbl.CMemberRecord = NewMember(v(0), 0, 0)
            g_App.DB.ExecSql("update Sales_Member set Birthday='" & v(1) & "' where MemberID=" & oMember.MemberID)
        Next
        Dim oEnq As New CMemberBirthdayTbl(g_App)
        oEnq.UserFilterWhere = oEnq.GenUserFilterWhere(#12/30/2021#, 3)
        oEnq.NewEnquiry()
        Assert.Equal(2, oEnq.EnquiryRecordCount)
        Dim t As DataTable = oEnq.GetDataTable()
        Assert.Equal(New Object() {"B1", "B2"}, New Object() {t.Rows(0)("CardNo"), t.Rows(1)("CardNo")})
    End Sub

    <Fact>
    Public Sub ImportedMember_KeepsTheSheetsBalancesInItsMemberData()
        Dim oTbl As New CMemberTblImport(g_App, True, False)
        oTbl.AddImportMustFields()
        Dim oRec As CMemberTbl.CMemberRecord = oTbl.NewRecord(lbeRecordState.rsAdded)
        oRec.CardNo = "IMP1"
        oRec.FieldValue("StoredValueAmount") = 88.5
        oRec.FieldValue("StoredScoreQty") = 12
        Assert.True(oRec.SubmitExtend(False))
        Assert.Equal(New Object() {88.5D, 12D, 12D}, g_App.DB.GetDataTable("select StoredValueAmount, StoredScoreQty, AccTotalScoreQty from Sales_MemberData where MemberID=" & oRec.MemberID).Rows(0).ItemArray)
    End Sub
    <Fact>
    Public Sub ExpandTable_FieldsAddedToItAreWrittenAndListed()
        Assert.False(New CMemberTbl(g_App, False, False).HasExpandTable())
        g_App.DB.ExecSql("ALTER TABLE Sales_MemberExpand ADD Hobby VARCHAR(50)")
        Dim oMember As CMemberTbl.CMemberRecord = NewMember("E1", 0, 0)
        Dim oTbl As New CMemberTbl(g_App, True, False)
        Assert.True(oTbl.HasExpandTable())
        Dim oRec As CMemberTbl.CMemberRecord = oTbl.NewRecord(lbeRecordState.rsModified)
        oRec.MemberID = oMember.MemberID
        oRec.MemberExpandRecord.FieldValue("HOBBY") = "chess"
        Assert.True(oRec.MemberExpandRecord.SubmitExtend(False))
        oRec.MemberExpandRecord.FieldValue("HOBBY") = "go"
        Assert.True(oRec.MemberExpandRecord.SubmitExtend(False))
        Dim oEnq As New CMemberMainEnquiry(oTbl)
        Assert.Equal("go", oEnq.GetDataTable().Rows(0)("HOBBY"))
    End Sub
    <Fact>
    Public Sub ShopParameters_RuleTablesHoldTheShopsRulesOfTheirKind()
        g_App.DB.ExecSql("insert into Sales_TimeFrameH (TimeFrameID, RegisterID, TFName, DeleteFlag) values (1, 1, 'Happy hour', 0)")
        Dim oTbl As New CShopParameterTbl(g_App, True, 1)
        Dim oRec As CShopParameterTbl.CShopParameterRecord = oTbl.NewRecord(lbeRecordState.rsModified)
        Assert.True(oRec.GetDetail())
        Assert.True(oRec.IsTopShop)
        Dim oWeek As CShopParamTimeRuleTbl = oRec.EveryWeekTimeRuleTbl
        Dim oRule As CShopParamTimeRuleTbl.CShopParamTimeRuleRecord = oWeek.NewRecord()
        oRule.DayOfWeek = 3
        oRule.TimeFrameID = oWeek.Fields("TimeFrameID").ComboBoxFillItems.GetKey("Happy hour")
        oWeek.Rows.AddObject(oRule, -1)
        Assert.True(oRec.SubmitExtend(False))
        oWeek.SetLineNumbers()
        Assert.True(oWeek.PutToRecycleByOwner() AndAlso oWeek.SaveAllRecords())

        Dim oRead As New CShopParameterTbl(g_App, True, 1)
        Dim oRec2 As CShopParameterTbl.CShopParameterRecord = oRead.NewRecord(lbeRecordState.rsModified)
        oRec2.SetValuesToControls()
        Assert.Equal(0, oRead.EveryWeekTimeRuleTbl.FindByWeekDay(3))
        Assert.Equal(1, CType(oRead.EveryWeekTimeRuleTbl.Rows(0), CShopParamTimeRuleTbl.CShopParamTimeRuleRecord).TimeFrameID)
        Assert.Equal(0, oRead.SpecialDateTimeRuleTbl.Rows.Count)
    End Sub
End Class
