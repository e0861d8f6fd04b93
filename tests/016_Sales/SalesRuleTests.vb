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
        Assert.True(oOp.AutoUpgrade(oRules, oMember, sMsg))
        Assert.Contains("Gold", sMsg)
        Assert.Equal(2, CInt(Scalar("select MemberGradeID from Sales_Member where MemberID=" & oMember.MemberID)))
        Assert.Equal(New Object() {100D, 600D}, g_App.DB.GetDataTable("select StoredScoreQty, AccTotalScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID).Rows(0).ItemArray)
        Assert.Equal(New Object() {CInt(Enums.lbeStoredValReasonID.会员升级), -200D}, Array.ConvertAll(g_App.DB.GetDataTable("select ReasonID, StoredScoreQty from Sales_MemberStoredValHistory where MemberID=" & oMember.MemberID).Rows(0).ItemArray, Function(v) If(TypeOf v Is Decimal, v, CObj(CInt(v)))))
        ' Grade 2 has no rule: no second upgrade.
        Assert.False(oOp.AutoUpgrade(oRules, oMember, sMsg))
    End Sub
End Class
