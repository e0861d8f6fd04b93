Imports FirebirdSql.Data.FirebirdClient
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Formulas
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' frmMemberStoreValue's quick top-up as it runs it: the grade's amount band of the typed amount
''' (CMemberGradeQuickStoreValueTbl.FindByStoredValue), its bonus, and the range the form allows.
''' </summary>
Public Class QuickTopUpBandTests
    Implements IDisposable

    Private ReadOnly m_DBFile As String
    Private ReadOnly m_Ini As String

    Public Sub New()
        m_DBFile = TestDB.CreateFreshDB()
        m_Ini = IO.Path.GetTempFileName()
        IO.File.WriteAllText(m_Ini, "[DBInfo]" & vbLf & "Server=127.0.0.1" & vbLf & "DBFile=" & m_DBFile & vbLf)
        Using cn As New FbConnection(TestDB.ConnectionString(m_DBFile))
            cn.Open()
            For Each s As String In New String() {
                "insert into Sales_MemberGradeQuickStore (MemberGradeID, LineNumber, RegisterID, StoredValueAmountFrom, StoredValueAmountTo, GivePercent) values (1, 1, 1, 100, 499.99, 10)",
                "insert into Sales_MemberGradeQuickStore (MemberGradeID, LineNumber, RegisterID, StoredValueAmountFrom, StoredValueAmountTo, GivePercent) values (1, 2, 1, 500, 1000, 20)"}
                Using cmd As New FbCommand(s, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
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

    <Fact>
    Public Sub QuickTopUp_TakesTheBandOfTheAmount_WithinTheBandsRange()
        Dim oMember As CMemberTbl.CMemberRecord = New CMemberTbl(g_App, False, False).NewRecord(lbeRecordState.rsAdded)
        oMember.CardNo = "Q1"
        oMember.MemberName = "Q1"
        oMember.MemberGradeID = 1
        Assert.True(oMember.SubmitExtend(False))
        oMember.MemberDataRecord.SaveZeroData()

        Dim h As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = New CSalesOrderHeaderTbl(g_App, lbeSalesOrderType.ChargePoint).NewRecord(lbeRecordState.rsAdded)
        Dim f As New CQuickStoreHeaderFormula(h, oMember)
        Dim oBands As CMemberGradeQuickStoreValueTbl = f.MemberGradeTbl.MemberGradeQuickStoreValueTbl
        Dim fMin As Single, fMax As Single
        oBands.GetMinMax(fMin, fMax)
        Assert.Equal(100.0F, fMin)
        Assert.Equal(1000.0F, fMax)
        Assert.Null(oBands.FindByStoredValue(99))
        Assert.Equal(10.0, oBands.FindByStoredValue(499.99F).GivePercent)

        f.SetStoredRule(600, oBands.FindByStoredValue(600))
        f.CalculateFts()
        f.Shipping()
        f.CloseOrder()
        Dim oInc As CIncreaseData = f.GenMemberIncreaseData()
        g_App.DB.BeginTransaction()
        f.AddRecordsToBatchSubmit()
        Assert.True(f.CheckOutOrder(0))
        g_App.DB.CommitTransaction()
        Assert.Equal(600.0, h.TotalAmountDiscount)
        Assert.Equal(720.0, Val(g_App.DB.GetDataTable("select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID).Rows(0)(0) & ""))
    End Sub
End Class
