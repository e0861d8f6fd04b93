Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>The member list's 赠送次数 and the auto tasks' 立即执行, each from its menu key in the logged-on main window.</summary>
Public Class SendCountAndExecuteAllTests
    ''' <summary>
    ''' memMemberList 赠送次数: A001 (holding 1 × S01) and A002 ticked; an item left empty refused, then 2 × S01
    ''' for 3 months and 5 × S02 for ever given to both (A003 not ticked), each recorded as 赠送次数 (105).
    ''' </summary>
    <Fact>
    Public Sub MemberList_SendCountGivesTheItemsToTheTicked()
        Dim aCounts As String() = Nothing, aHistory As String() = Nothing, aResults As String() = Nothing
        Dim aTexts As New List(Of String)
        Using Answer(aTexts)
            Dim oError As Exception = CheckoutJobTests.RunJob("memMemberList",
                Sub(oApp)
                    Dim oMember As Sales.CMemberTbl.CMemberRecord = CheckoutJobTests.NewMember(oApp, "A001", 0, 0)
                    CheckoutJobTests.NewMember(oApp, "A002", 0, 0)
                    CheckoutJobTests.NewMember(oApp, "A003", 0, 0)
                    Dim oProduct As Products.CProductTbl.CProductRecord = CheckoutJobTests.NewProduct(oApp, "S01", 10)
                    CheckoutJobTests.NewProduct(oApp, "S02", 20)
                    oApp.DB.ExecSql("insert into Sales_MemberProductInventory (MemberID, ProductID, RegisterID, ProductCode, ProductName, Quantity) values (" & oMember.MemberID & ", " & oProduct.ProductID & ", 1, 'S01', '品S01', 1)")
                End Sub, "",
                Sub(oApp)
                    Dim f As Form = Application.OpenForms.OfType(Of VIPCardForms.frmMemberList)().First()
                    Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grd")
                    Tick(g, "A001")
                    Tick(g, "A002")
                    CheckoutJobTests.WhenShown(Of VIPCardForms.NSales.NMember.frmMemberBatchSendCountParam)(
                        Sub(d)
                            CheckoutJobTests.Click(d, "btnAdd_B")
                            AddItem(d, "S01", 2, "月", 3)
                            AddItem(d, "S02", 5, "永久", 0)
                            CheckoutJobTests.Click(d, "btnOK")
                        End Sub)
                    CheckoutJobTests.WhenShown(Of VIPCardForms.NSales.NMember.frmMemberBatchOperation)(
                        Sub(d)
                            CheckoutJobTests.Click(d, "OK_Button")
                            Dim r As beldeLio.NetGrid = CheckoutJobTests.Grid(d, "grd")
                            aResults = Enumerable.Range(0, r.Rows.Count).Select(Function(i) CStr(r.Rows(i)("CardNo").Value) & " " & Strings.Left(CStr(r.Rows(i)("Result").Value), 2)).ToArray()
                            d.Close()
                        End Sub)
                    SystemJobTests.ClickTool(f, "memSendCount")
                    aCounts = SystemJobTests.Rows(oApp, "select m.CardNo, i.ProductCode, cast(i.Quantity as integer), coalesce(cast(i.Cut_Off_Date as varchar(10)), '-') from Sales_MemberProductInventory i join Sales_Member m on m.MemberID = i.MemberID order by m.CardNo, i.ProductCode")
                    aHistory = SystemJobTests.Rows(oApp, "select m.CardNo, h.ReasonID from Sales_MemberStoredValHistory h join Sales_Member m on m.MemberID = h.MemberID order by m.CardNo")
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", aTexts))
        End Using
        Dim sDate As String = Format(Today.AddMonths(3), "yyyy-MM-dd")
        Assert.Equal({"请先输入消费项目！", "完成：成功 2 / 2"}, aTexts)
        Assert.Equal({"A001 成功", "A002 成功"}, aResults)
        Assert.Equal({"A001,S01,3," & sDate, "A001,S02,5,-", "A002,S01,2," & sDate, "A002,S02,5,-"}, aCounts)
        Assert.Equal({"A001,105", "A002,105"}, aHistory)
    End Sub

    ''' <summary>
    ''' sysAutoTasks tool bar 立即执行: of C01's rule (due today, every 7 days from a week ago) and C02's (due in 30
    ''' days), C01 gets its 10 as an order 定时充值赠送 and one gift counted; the list shows it no longer due today.
    ''' </summary>
    <Fact>
    Public Sub AutoTasks_ExecuteAllRunsTheRulesDueToday()
        Dim aValues As String() = Nothing, aOrders As String() = Nothing, aShown As String() = Nothing
        Dim aTexts As New List(Of String)
        Using Answer(aTexts)
            Dim oError As Exception = CheckoutJobTests.RunJob("sysAutoTasks",
                Sub(oApp)
                    NewRule(oApp, CheckoutJobTests.NewMember(oApp, "C01", 0, 0), Today.AddDays(-7), 7)
                    NewRule(oApp, CheckoutJobTests.NewMember(oApp, "C02", 0, 0), Today, 30)
                End Sub, "",
                Sub(oApp)
                    Dim f As Form = Application.OpenForms.OfType(Of VIPCardForms.frmAutoTaskViewer)().First()
                    SystemJobTests.ClickTool(f, "AutoExecute")
                    aValues = SystemJobTests.Rows(oApp, "select m.CardNo, cast(d.StoredValueAmount as integer) from Sales_MemberData d join Sales_Member m on m.MemberID = d.MemberID order by m.CardNo")
                    aOrders = SystemJobTests.Rows(oApp, "select m.CardNo, cast(o.StoredValueAmount as integer) from Sales_OrderHeader o join Sales_Member m on m.MemberID = o.MemberID where o.OrderNote = '定时充值赠送'")
                    Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grd1")
                    aShown = Enumerable.Range(0, g.Rows.Count).Select(Function(i) String.Join(",", {"CardNo", "GaveCount", "IsTodayRun"}.Select(Function(c) g.Rows(i)(c).Value))).OrderBy(Function(s) s).ToArray()
                    f.Close()
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", aTexts))
        End Using
        Assert.Equal({"要立即执行，所有定时充值吗"}, aTexts)
        Assert.Equal({"C01,10", "C02,0"}, aValues)
        Assert.Equal({"C01,10"}, aOrders)
        Assert.Equal({"C01,1,---", "C02,0,---"}, aShown)
    End Sub

    ' ---------- what the jobs share ----------
    ''' <summary>Ticks the card's row by a click on its 选择 box.</summary>
    Private Shared Sub Tick(ByVal g As beldeLio.NetGrid, ByVal sCardNo As String)
        Dim rc As Drawing.Rectangle = g.Cells(Enumerable.Range(0, g.Rows.Count).First(Function(i) CStr(g.Rows(i)("CardNo").Value) = sCardNo), g.Columns("Selected").Index).GetClipRect()
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)
        For Each s As String In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(s, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {e})
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>An item picked in the product search (its … button), its count and validity typed, then 增加.</summary>
    Private Shared Sub AddItem(ByVal d As Form, ByVal sCode As String, ByVal nCount As Integer, ByVal sValidity As String, ByVal nPeriod As Integer)
        d.Controls.Find("txtProductCode", True)(0).Controls.OfType(Of Button)().First(Function(b) b.Text = "…").PerformClick()
        Dim s As VIPCardForms.frmProductSearch = Application.OpenForms.OfType(Of VIPCardForms.frmProductSearch)().First()
        Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(s, "grd")
        g.CurrentCell = g.Cells(Enumerable.Range(0, g.Rows.Count).First(Function(i) CStr(g.Rows(i)("ProductCode").Value) = sCode), 0)
        s.GetType().GetMethod("pSelectRow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, Nothing)
        Application.DoEvents()
        SystemJobTests.Editor(d, "txtInitProductValue").EditorValue = CStr(nCount)
        SystemJobTests.Editor(d, "txtValidityTypeB").EditorValue = sValidity
        SystemJobTests.Editor(d, "txtPeriodOfValidity_B").EditorValue = CStr(nPeriod)
        CheckoutJobTests.Click(d, "btnAdd_B")
    End Sub

    ''' <summary>A rule top-up's schedule: two gifts of 10, one every nDays days from dStored.</summary>
    Private Shared Sub NewRule(ByVal oApp As TVIPCardApplication, ByVal oMember As Sales.CMemberTbl.CMemberRecord, ByVal dStored As Date, ByVal nDays As Integer)
        Dim r As TRecordBase = New Sales.Order.CRuleStoredValHistoryTblEx(oApp).NewRecord(lbeRecordState.rsAdded)
        r.FieldValue("MemberID") = oMember.MemberID
        r.FieldValue("StoreDate") = dStored
        r.FieldValue("StoredValueAmount") = 100
        r.FieldValue("SeperateDays") = nDays
        r.FieldValue("GiveAmountEveryTime") = 10
        r.FieldValue("GiveTotalCount") = 2
        r.FieldValue("GaveCount") = 0
        Assert.True(r.Submit())
    End Sub

    ''' <summary>While it lives, answers each message box by its Yes button (else OK) and keeps its text.</summary>
    Private Shared Function Answer(ByVal aTexts As List(Of String)) As Timer
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible)
                                    If f Is Nothing Then Return
                                    aTexts.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                    Dim oYes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Contains("Yes"))
                                    If oYes IsNot Nothing Then oYes.PerformClick() Else f.DialogResult = DialogResult.OK
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function
End Class
