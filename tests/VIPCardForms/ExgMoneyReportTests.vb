Imports System.Linq
Imports VIPCardLibrary
Imports beldeLio

''' <summary>积分提现报告 (rptMemberExgMoneyRpt), run from the logged-on main window.</summary>
Public Class ExgMoneyReportTests
    ''' <summary>
    ''' Two points cashed out (too many points refused first), stored value cashed out once and a
    ''' 积分换储值, each from its menu key; the report lists only the cash payouts: the points ones on
    ''' tab 0, the stored value one on tab 1, and its footers sum them.
    ''' </summary>
    <Fact>
    Public Sub ExgMoneyReport_ListsOnlyTheCashPayouts()
        Dim aRows0 As String() = {}, aRows1 As String() = {}, aFoot0 As String() = {}, aFoot1 As String() = {}, aTexts As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                CheckoutJobTests.NewMember(oApp, "C01", 100, 1000)
                Pay(Of VIPCardForms.frmScoreExchangeMoney)(oApp, oMain, "opScoreExchangeMoney", "txtCostScoreQty", "2000", "200", "150")
                Pay(Of VIPCardForms.frmStoredValExchangeMoney)(oApp, oMain, "opStoredValExchangeMoney", "txtTakeOutMoney", "30")
                Pay(Of VIPCardForms.frmScoreExchangeStoredVal)(oApp, oMain, "opScoreExchangeStoredVal", "txtCostScoreQty", "100")
                SystemJobTests.RunKey(oApp, oMain, VIPCardForms.frmMemberExgMoneyRpt.C_FuncKey)
                Dim r As Form = oMain.GetDockForm("frmMemberExgMoneyRpt")
                aRows0 = Cells(r, "grd0", "StoredScoreQty", "TotalAmountDiscount", aFoot0)
                ReportJobTests.Ctl(Of TabControl)(r, "TabControl1").SelectedIndex = 1
                Application.DoEvents()
                aRows1 = Cells(r, "grd1", "StoredValueAmount", "TotalAmountDiscount", aFoot1)
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"兑换积分数量大于会员积分数量！"}, aTexts.Where(Function(s) s <> "真要进行兑换吗？"))
        Assert.Equal({"C01|-150|-1.5", "C01|-200|-2"}, aRows0)
        Assert.Equal({"-350.0", "-3.5"}, aFoot0)
        Assert.Equal({"C01|-30|-30"}, aRows1)
        Assert.Equal({"-30.0", "-30.0"}, aFoot1)
    End Sub

    ''' <summary>Runs the menu key; in its window reads card C01 and checks out each amount typed into sBox (the window has no card after a payout).</summary>
    Private Shared Sub Pay(Of T As Form)(ByVal oApp As TVIPCardApplication, ByVal oMain As Form, ByVal sKey As String, ByVal sBox As String, ByVal ParamArray aAmounts() As String)
        CheckoutJobTests.WhenShown(Of T)(
            Sub(f)
                For Each s As String In aAmounts
                    CheckoutJobTests.ReadCard(f, "C01")
                    SystemJobTests.Editor(f, sBox).EditorValue = s
                    CheckoutJobTests.Click(f, "btnCheckOut")
                Next
                f.Close()
            End Sub)
        SystemJobTests.RunKey(oApp, oMain, sKey)
    End Sub

    ''' <summary>The grid's rows as painted (card, the two columns) and the two columns' footers.</summary>
    Private Shared Function Cells(ByVal f As Form, ByVal sGrid As String, ByVal sCol1 As String, ByVal sCol2 As String, ByRef aFoot As String()) As String()
        Dim g As NetGrid = ReportJobTests.Ctl(Of NetGrid)(f, sGrid)
        aFoot = {g.ColumnFooters.Text(sCol1), g.ColumnFooters.Text(sCol2)}
        Return Enumerable.Range(0, g.Rows.Count).Select(Function(i) String.Join("|", {"CardNo", sCol1, sCol2}.Select(Function(c) g(i, g.Columns(c).Index)))).ToArray()
    End Function
End Class
