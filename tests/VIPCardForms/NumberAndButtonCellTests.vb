Imports System.Data
Imports System.Linq
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Products
Imports lbDataAccessHelper.lbnUtilities.Security
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Number cells and button cells, each from its menu key in the logged-on main window.</summary>
Public Class NumberAndButtonCellTests
    ''' <summary>opMemberRejected: an unknown card refused, then the order's 购买金额 shows 60.00 and 12.50, not 0.00.</summary>
    <Fact>
    Public Sub MemberRejected_AmountsShowTheirNumbers()
        Dim aShown As String() = Nothing
        Dim aTexts As List(Of String) = RunJob("opMemberRejected",
            Sub(oApp)
                Dim oMember As CMemberTbl.CMemberRecord = CheckoutJobTests.NewMember(oApp, "C01", 0, 0)
                CheckoutJobTests.NewMember(oApp, "C02", 0, 0)
                NewConsumption(oApp, oMember, NewProduct(oApp, "P01", 30), 2, NewProduct(oApp, "P02", 12.5), 1)
                WhenShown(Of VIPCardForms.frmMemberRejected)(
                    Sub(f)
                        WhenShown(Of VIPCardForms.frmGetMemberRecord)(
                            Sub(g)
                                g.Controls.Find("txtCardNo", True)(0).Text = "C09"
                                CheckoutJobTests.Click(g, "OK_Button")
                                g.Controls.Find("txtCardNo", True)(0).Text = "C01"
                                CheckoutJobTests.Click(g, "OK_Button")
                            End Sub)
                        CheckoutJobTests.Click(f, "btnGetCard")
                        Dim grd As beldeLio.NetGrid = CType(f.Controls.Find("grdDetail", True)(0), beldeLio.NetGrid)
                        Dim c As Integer = grd.Columns("ActualConsumedAmount").Index
                        aShown = Enumerable.Range(0, grd.Rows.Count).Select(Function(r) grd(r, c)).ToArray()
                        f.Close()
                    End Sub)
            End Sub)
        Assert.Equal({"会员卡号不存在！"}, aTexts)
        Assert.Equal({"60.00", "12.50"}, aShown)
    End Sub

    ''' <summary>
    ''' sysAutoTasks: the 立即执行 cell shows its text; a click on a due row's cell tops the member up
    ''' (an order 定时充值赠送), on a row not due it is refused.
    ''' </summary>
    <Fact>
    Public Sub AutoTasks_ExecuteNowCellShowsAndRunsTheRule()
        Dim nInk As Integer, sValue As String = "", sOrder As String = "", sGave As String = ""
        Dim aTexts As List(Of String) = RunJob("sysAutoTasks",
            Sub(oApp)
                NewSchedule(oApp, CheckoutJobTests.NewMember(oApp, "C01", 0, 0), 0)
                NewSchedule(oApp, CheckoutJobTests.NewMember(oApp, "C02", 0, 0), 30)
            End Sub,
            Sub(oApp)
                Dim f As Form = Application.OpenForms.OfType(Of VIPCardForms.frmAutoTaskViewer)().First()
                Dim grd As beldeLio.NetGrid = CType(f.Controls.Find("grd1", True)(0), beldeLio.NetGrid)
                Dim c As Integer = grd.Columns("ExecuteNow").Index
                Dim rc As Rectangle = grd.Cells(0, c).GetClipRect()
                grd.Refresh()
                Using bmp As New Bitmap(grd.Width, grd.Height)
                    grd.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                    rc.Inflate(-4, -4)
                    For x As Integer = rc.Left To rc.Right - 1
                        For y As Integer = rc.Top To rc.Bottom - 1
                            If bmp.GetPixel(x, y).GetBrightness() < 0.3 Then nInk += 1
                        Next
                    Next
                End Using
                For Each sCard As String In {"C02", "C01"}
                    Dim r As Integer = Enumerable.Range(0, grd.Rows.Count).First(Function(i) CStr(grd.Rows(i)("CardNo").Value) = sCard)
                    ClickCell(grd, r, c)
                Next
                sValue = Scalar(oApp, "select cast(StoredValueAmount as integer) from Sales_MemberData d join Sales_Member m on m.MemberID=d.MemberID order by m.CardNo")
                sOrder = Scalar(oApp, "select count(*) from Sales_OrderHeader where OrderNote='定时充值赠送'")
                sGave = Scalar(oApp, "select GaveCount from Sales_RuleStoredValHistory order by HistoryID")
                f.Close()
            End Sub)
        Assert.Equal({"要立即执行充值吗", "此会员不该在今日充值！", "要立即执行充值吗", "充值完成！"}, aTexts)
        Assert.True(nInk > 10, CStr(nInk))
        Assert.Equal("10,0", sValue)
        Assert.Equal("1", sOrder)
        Assert.Equal("1,0", sGave)
    End Sub

    ' ---------- what the jobs share ----------
    Private Shared Function NewProduct(ByVal oApp As TVIPCardApplication, ByVal sCode As String, ByVal dPrice As Double) As CProductTbl.CProductRecord
        Dim r As CProductTbl.CProductRecord = New CProductTbl(oApp).NewRecord(lbeRecordState.rsAdded)
        r.ProductCode = sCode
        r.ProductName = "品" & sCode
        r.SalePrice = dPrice
        r.FieldValue("ProductType") = CInt(lbeProductType.Consume)
        Assert.True(r.SubmitExtend(False))
        Return r
    End Function

    ''' <summary>A paid consumption order of two products (cash), as the payment dialog books it.</summary>
    Private Shared Sub NewConsumption(ByVal oApp As TVIPCardApplication, ByVal oMember As CMemberTbl.CMemberRecord, ByVal oP1 As CProductTbl.CProductRecord, ByVal n1 As Integer, ByVal oP2 As CProductTbl.CProductRecord, ByVal n2 As Integer)
        Dim oTbl As New Sales.Order.CSalesOrderHeaderTbl(oApp, Enums.lbeSalesOrderType.Consume)
        Dim h As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = oTbl.NewRecord(lbeRecordState.rsAdded)
        oTbl.CurRecord = h
        oMember.MemberDataRecord.GetDetail()
        Dim f As New Formulas.CSalesOrderHeaderFormula(h, oMember)
        For Each o As Tuple(Of CProductTbl.CProductRecord, Integer) In {Tuple.Create(oP1, n1), Tuple.Create(oP2, n2)}
            Dim sdr As Sales.Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord = h.OrderDetailTbl.NewRecord(lbeRecordState.rsAdded)
            h.OrderDetailTbl.Rows.AddObject(sdr, -1)
            sdr.CopyDataFromProduct(o.Item1)
            sdr.QtyOrdered = o.Item2
            Dim d As Formulas.COrderDetailFormulaBase = f.Add(sdr, o.Item1)
            f.Add(d)
            d.CalculateFts()
        Next
        f.CalculateFts()
        f.Shipping()
        f.CloseOrder()
        Dim oInc As CIncreaseData = f.GenMemberIncreaseData()
        h.ClearPayments()
        h.Payment_Cash = h.TotalAmountDiscount
        oInc.ConsumedAmount = h.TotalAmountDiscount
        oInc.ConsumedCount = 1
        oInc.StoredValueAmount = 0
        oApp.DB.BeginTransaction()
        f.AddRecordsToBatchSubmit()
        f.CheckOutOrder(oInc.StoredValueAmount)
        Assert.False(oApp.DB.HasError)
        oApp.DB.CommitTransaction()
    End Sub

    ''' <summary>A rule top-up's schedule of today: two gifts of 10, one every nDays days.</summary>
    Private Shared Sub NewSchedule(ByVal oApp As TVIPCardApplication, ByVal oMember As CMemberTbl.CMemberRecord, ByVal nDays As Integer)
        Dim r As TRecordBase = New Sales.Order.CRuleStoredValHistoryTblEx(oApp).NewRecord(lbeRecordState.rsAdded)
        r.FieldValue("MemberID") = oMember.MemberID
        r.FieldValue("StoreDate") = Today
        r.FieldValue("StoredValueAmount") = 100
        r.FieldValue("SeperateDays") = nDays
        r.FieldValue("GiveAmountEveryTime") = 10
        r.FieldValue("GiveTotalCount") = 2
        r.FieldValue("GaveCount") = 0
        Assert.True(r.Submit())
    End Sub

    Private Shared Function Scalar(ByVal oApp As TVIPCardApplication, ByVal sql As String) As String
        Return String.Join(",", oApp.DB.GetDataTable(sql).Rows.Cast(Of DataRow)().Select(Function(dr) CStr(dr(0) & "")))
    End Function

    ''' <summary>A left click on the cell, as the mouse gives it to the grid.</summary>
    Private Shared Sub ClickCell(ByVal grd As beldeLio.NetGrid, ByVal r As Integer, ByVal c As Integer)
        Dim rc As Rectangle = grd.Cells(r, c).GetClipRect()
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)
        For Each s As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(s, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grd, {e})
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Once a window of type T shows, does oAct on it (from a timer, as a modal window blocks its caller).</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal oAct As Action(Of T))
        Dim oTimer As New Timer With {.Interval = 200}
        s_Timers.Add(oTimer)
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                    If f Is Nothing Then Return
                                    oTimer.Dispose()
                                    Try
                                        oAct(f)
                                    Catch ex As Exception
                                        s_Error = If(s_Error, ex)
                                        f.Close()
                                    End Try
                                End Sub
        oTimer.Start()
    End Sub

    Private Shared s_Error As Exception
    Private Shared ReadOnly s_Timers As New List(Of Timer)

    ''' <summary>Logs on, runs oBefore (data, and what the job's windows get), runs the menu key, then oAfter (on the window it opened), exits; returns the message boxes' texts (a question answered by its Yes button, others OK).</summary>
    Private Shared Function RunJob(ByVal sKey As String, ByVal oBefore As Action(Of TVIPCardApplication), Optional ByVal oAfter As Action(Of TVIPCardApplication) = Nothing) As List(Of String)
        s_Error = Nothing
        Dim aTexts As New List(Of String)
        Using oAnswerer As New Timer With {.Interval = 200}
            AddHandler oAnswerer.Tick, Sub()
                                           Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible)
                                           If f Is Nothing Then Return
                                           aTexts.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                           Dim oYes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Contains("Yes"))
                                           If oYes IsNot Nothing Then oYes.PerformClick() Else f.DialogResult = DialogResult.OK
                                       End Sub
            oAnswerer.Start()
            Dim oError As Exception = StartTests.RunMain(
                Sub(oLogin, oApp)
                    oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                    oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                    oLogin.Logon(lbeUserType.eFreeVisitor)
                    Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                    oBefore(oApp)
                    oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                    Application.DoEvents()
                    If oAfter IsNot Nothing Then oAfter(oApp)
                    oMain.ExitApp()
                    s_Timers.ForEach(Sub(t) t.Dispose())
                    s_Timers.Clear()
                End Sub)
            oError = If(oError, s_Error)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", aTexts))
        End Using
        Return aTexts
    End Function
End Class
