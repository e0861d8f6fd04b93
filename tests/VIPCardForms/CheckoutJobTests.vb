Imports System.Linq
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Products
Imports lbDataAccessHelper.lbnUtilities.Security
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Checkout, stored value and score jobs, each run from its menu key in the logged-on main window.</summary>
Public Class CheckoutJobTests
    ''' <summary>opPosConsume: two goods parked with a reason (an unknown code refused first), listed with their lines, taken up with the member and lines.</summary>
    <Fact>
    Public Sub PosConsume_SuspendAndTakeUp()
        Dim nListed, nListedLines, nBack As Integer, dQty As Double, sMember As String = "", sParked As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("opPosConsume",
                Sub(oApp)
                    NewMember(oApp, "C01", 100, 0) : NewMember(oApp, "C02", 0, 0)
                    NewProduct(oApp, "P01", 10) : NewProduct(oApp, "P02", 20)
                    WhenShown(Of VIPCardForms.frmPosConsume)(
                        Sub(f)
                            ReadCard(f, "C01")
                            TypeCode(f, "txtProductCode", "NONE")
                            TypeCode(f, "txtProductCode", "P01")
                            TypeCode(f, "txtProductCode", "P02")
                            TypeCode(f, "txtProductCode", "P02")
                            WhenShown(Of VIPCardForms.frmSuspendReason)(Sub(r) FillAndClick(r, "txtOrderNote", "等人", "OK_Button"))
                            Click(f, "btnSuspend")
                            WhenShown(Of VIPCardForms.frmSuspendOrder)(
                                Sub(s)
                                    nListed = Grid(s, "grdH").Rows.Count
                                    nListedLines = Grid(s, "grdD").Rows.Count
                                    Try
                                        CType(s.Controls.Find("CtlToolBar1", True)(0), CtlToolBar).FindToolStripItem("opResumeOrder").PerformClick()
                                    Finally
                                        If s.Visible Then s.Close()
                                    End Try
                                End Sub)
                            Click(f, "btnUndoSuspend")
                            nBack = Grid(f, "grdDetail").Rows.Count
                            dQty = Grid(f, "grdDetail").Columns("QtyOrdered").CalcTotalVal()
                            sMember = MemberShown(f)
                            sParked = Scalar(oApp, "select count(*) from Sales_OrderHeaderCache")
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"消费项目不存在！"}, oAnswerer.Texts)
        End Using
        Assert.Equal(1, nListed)
        Assert.Equal(2, nListedLines)
        Assert.Equal(2, nBack)
        Assert.Equal(3.0, dQty)
        Assert.Contains("卡号：C01", sMember)
        Assert.Equal("0", sParked)
    End Sub

    ''' <summary>opMemberRejected: of an order of 2 × P01 and 1 × P02, 3 × P01 refused, 1 × P01 returned to the card; the line keeps 1.</summary>
    <Fact>
    Public Sub MemberRejected_PartOfAnOrder()
        Dim sBought As String = "", sLeft As String = "", sRejected As String = "", sValue As String = "", sOrder As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("opMemberRejected",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = NewMember(oApp, "C01", 100, 0)
                    NewMember(oApp, "C02", 0, 0)
                    NewConsumption(oApp, oMember, NewProduct(oApp, "P01", 10), 2, NewProduct(oApp, "P02", 20), 1)
                    WhenShown(Of VIPCardForms.frmMemberRejected)(
                        Sub(f)
                            ReadCard(f, "C01")
                            Dim g As beldeLio.NetGrid = Grid(f, "grdDetail")
                            sBought = ColumnText(g, "ActualConsumedQty")
                            g.Rows(0)("ProductSelected").Value = True
                            g.Rows(0)("CurQtyRejected").Value = 3
                            Click(f, "btnCheckOut")
                            g.Rows(0)("CurQtyRejected").Value = 1
                            WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(Sub(d) Click(d, "btnOK"))
                            Click(f, "btnCheckOut")
                            sLeft = ColumnText(Grid(f, "grdDetail"), "ActualConsumedQty")
                            sRejected = Scalar(oApp, "select sum(QtyRejected) from Sales_OrderDetail")
                            sValue = Scalar(oApp, "select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID)
                            sOrder = Scalar(oApp, "select TotalAmountDiscount from Sales_OrderHeader where OrderType=" & CInt(Enums.lbeSalesOrderType.退货单))
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"品P01 退货数量超过可退数量！", "退货成功"}, oAnswerer.Texts)
        End Using
        Assert.Equal("2,1", sBought)
        Assert.Equal("1,1", sLeft)
        Assert.Equal(1.0, Val(sRejected))
        Assert.Equal(-10.0, Val(sOrder))
        Assert.Equal(70.0, Val(sValue))   ' 100 - 40 paid + 10 back
    End Sub

    ''' <summary>opStoredValExchangeMoney: 200 refused past the balance of 100; 50.5 paid out takes 50.5 stored value.</summary>
    <Fact>
    Public Sub StoredValExchangeMoney_KeepsTheFen()
        Dim sValue As String = "", sOrder As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("opStoredValExchangeMoney",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = NewMember(oApp, "C01", 100, 0)
                    NewMember(oApp, "C02", 0, 0)
                    WhenShown(Of VIPCardForms.frmStoredValExchangeMoney)(
                        Sub(f)
                            ReadCard(f, "C01")
                            Editor(f, "txtTakeOutMoney").EditorValue = "200"
                            Click(f, "btnCheckOut")
                            Editor(f, "txtTakeOutMoney").EditorValue = "50.5"
                            Click(f, "btnCheckOut")
                            sValue = Scalar(oApp, "select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID)
                            sOrder = Scalar(oApp, "select Payment_Cash || ',' || StoredValueAmount from Sales_OrderHeader")
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"提现数量大于最大允许提现数量！", "真要进行兑换吗？"}, oAnswerer.Texts)
        End Using
        Assert.Equal(49.5, Val(sValue))
        Assert.Equal("-50.50,-50.50", sOrder)
    End Sub

    ''' <summary>opMemberConsume: P01 by its code (an unknown code refused), P02 from the category tree, P01 again from the search pop-up; paid by stored value.</summary>
    <Fact>
    Public Sub MemberConsume_CodeTreeAndSearch()
        Dim nTree As Integer, sQty As String = "", sValue As String = "", sOrder As String = "", sStock As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("opMemberConsume",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = NewMember(oApp, "C01", 100, 0)
                    NewMember(oApp, "C02", 0, 0)
                    NewProduct(oApp, "P01", 10) : NewProduct(oApp, "P02", 20)
                    WhenShown(Of VIPCardForms.frmMemberConsume)(
                        Sub(f)
                            ReadCard(f, "C01")
                            TypeCode(f, "txtProductCode", "NONE")
                            TypeCode(f, "txtProductCode", "P01")
                            Dim tv As TreeView = CType(f.Controls.Find("tvLeft", True)(0), TreeView)
                            Dim oNodes As TreeNode() = tv.Nodes.Find(CStr(Scalar(oApp, "select ProductID from Prod_Product where ProductCode='P02'")), True).Where(Function(n) n.Text = "品P02(P02)").ToArray()
                            nTree = oNodes.Length
                            tv.SelectedNode = oNodes(0)
                            CallPrivate(f, "tvLeft_DoubleClick", tv, EventArgs.Empty)
                            f.Controls.Find("txtProductCode", True)(0).Controls.OfType(Of Button)().First(Function(b) b.Text = "…").PerformClick()
                            Dim s As VIPCardForms.frmProductSearch = Application.OpenForms.OfType(Of VIPCardForms.frmProductSearch)().First()
                            Dim g As beldeLio.NetGrid = Grid(s, "grd")
                            g.CurrentCell = g.Cells(Enumerable.Range(0, g.Rows.Count).First(Function(i) CStr(g.Rows(i)("ProductCode").Value) = "P01"), 0)
                            CallPrivate(s, "pSelectRow")
                            sQty = ColumnText(Grid(f, "grdDetail"), "QtyOrdered")
                            WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                            Click(f, "btnCheckOut")
                            sValue = Scalar(oApp, "select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID)
                            sOrder = Scalar(oApp, "select Payment_StoredVal from Sales_OrderHeader")
                            sStock = Scalar(oApp, "select sum(QtyOrdered) from Sales_OrderDetail")
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"产品代码不存在!"}, oAnswerer.Texts)
        End Using
        Assert.Equal(1, nTree)
        Assert.Equal("2,1", sQty)
        Assert.Equal(40.0, Val(sOrder))
        Assert.Equal(60.0, Val(sValue))
        Assert.Equal(3.0, Val(sStock))
    End Sub

    ''' <summary>opStoreCount: the enabled service items listed; no count refused; 2 × S01, 1 × S02, 3 × S01 bought through the payment dialog.</summary>
    <Fact>
    Public Sub StoreCount_AddsTheCountsBought()
        Dim sItems As String = "", sCounts As String = "", sValue As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("opStoreCount",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = NewMember(oApp, "C01", 200, 0)
                    NewMember(oApp, "C02", 0, 0)
                    NewProduct(oApp, "S01", 30) : NewProduct(oApp, "S02", 50)
                    NewProduct(oApp, "S03", 10)
                    oApp.DB.ExecSql("update Prod_Product set State=1 where ProductCode='S03'")
                    WhenShown(Of VIPCardForms.frmGetMemberRecord)(Sub(g) FillAndClick(g, "txtCardNo", "C01", "OK_Button"))
                    WhenShown(Of VIPCardForms.frmMemberStoreCount)(
                        Sub(f)
                            Dim cbo As ComboBox = f.Controls.OfType(Of ComboBox)().First()
                            sItems = String.Join(",", cbo.Items.Cast(Of CProductTbl.CProductRecord)().Select(Function(p) p.ProductCode))
                            Dim btn As Button = f.Controls.OfType(Of Button)().First(Function(b) b.Text = "结算")
                            btn.PerformClick()
                            For Each o As Tuple(Of Integer, String) In {Tuple.Create(0, "2"), Tuple.Create(1, "1"), Tuple.Create(0, "3")}
                                cbo.SelectedIndex = o.Item1
                                f.Controls.OfType(Of TextBox)().First().Text = o.Item2
                                WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                                btn.PerformClick()
                            Next
                            sCounts = Scalar(oApp, "select list(ProductCode || '=' || cast(Quantity as integer), ',') from (select ProductCode, Quantity from Sales_MemberProductInventory order by ProductCode)")
                            sValue = Scalar(oApp, "select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID)
                            f.Close()
                        End Sub, Function(f) f.Controls.OfType(Of Label)().First().Text <> "")
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"请选择充次项目并输入次数！"}, oAnswerer.Texts)
        End Using
        Assert.Equal("S01,S02", sItems)
        Assert.Equal("S01=5,S02=1", sCounts)
        Assert.Equal(0.0, Val(sValue))   ' 200 - 5 × 30 - 50
    End Sub

    ''' <summary>memInvestClosing: the key opens the investment form; a normal member's due investment is closed from the member info window's investments grid, paid out to the card.</summary>
    <Fact>
    Public Sub InvestClosing_FromTheMemberInfoGrid()
        Dim bInvestForm As Boolean, nRows As Integer, sDone As String = "", sValue As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("memInvestClosing",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = NewMember(oApp, "C01", 0, 0)
                    NewMember(oApp, "C02", 0, 0)
                    Dim oRec As CMemberInvestHistoryTbl.CMemberInvestHistoryRecord = New CMemberInvestHistoryTbl(oApp).NewRecord(lbeRecordState.rsAdded)
                    For Each o As Tuple(Of String, Object) In {Tuple.Create(Of String, Object)("MemberID", oMember.MemberID), Tuple.Create(Of String, Object)("RuleName", "一年"),
                            Tuple.Create(Of String, Object)("StoredValueAmount", 1000), Tuple.Create(Of String, Object)("IncomeRatePerYear", 0), Tuple.Create(Of String, Object)("PeriodOperation", CMemberInvestRuleTbl.C_PayAtEndOfTerm),
                            Tuple.Create(Of String, Object)("StoreTime", Today.AddYears(-1)), Tuple.Create(Of String, Object)("CutOffDate", Today.AddDays(-1)), Tuple.Create(Of String, Object)("Completed", 0)}
                        oRec.FieldValue(o.Item1) = o.Item2
                    Next
                    Assert.True(oRec.SubmitExtend(False))
                    WhenShown(Of VIPCardForms.frmGetMemberRecord)(Sub(g) FillAndClick(g, "txtCardNo", "C01", "OK_Button"))
                    WhenShown(Of VIPCardForms.frmMemberInvest)(
                        Sub(f)
                            bInvestForm = True
                            f.Close()
                            WhenShown(Of VIPCardForms.frmGetMemberRecord)(Sub(g) FillAndClick(g, "txtCardNo", "C01", "OK_Button"))
                        End Sub, Function(f) MemberShown(f).Contains("C01"))
                    WhenShown(Of VIPCardForms.frmMemberInfo)(
                                Sub(m)
                                    Dim tab As TabPage = CType(m.Controls.Find("TabPage9", True)(0), TabPage)
                                    CType(tab.Parent, TabControl).SelectedTab = tab
                                    Application.DoEvents()
                                    Dim g9 As beldeLio.NetGrid = Grid(m, "grd9")
                                    nRows = g9.Rows.Count
                                    WhenShown(Of VIPCardForms.frmMemberInvestClosing)(
                                        Sub(c)
                                            WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(Sub(d) Click(d, "btnOK"))
                                            Click(c, "btnStore")
                                            c.Close()
                                        End Sub)
                                    CallPrivate(m, "grd9_CellButtonClick", g9, New beldeLio.lbnCommon.PositionEventArgs(0, g9.Columns("ClosingButton").Index))
                                    sDone = Scalar(oApp, "select Completed || ',' || ClosedAmount from Sales_MemberInvestHistory")
                                    sValue = Scalar(oApp, "select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID)
                                    m.Close()
                                End Sub)
                End Sub, "memMemberInfo")
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"退货成功"}, oAnswerer.Texts)
        End Using
        Assert.True(bInvestForm)
        Assert.Equal(1, nRows)
        Assert.Equal("1,1000.00", sDone)
        Assert.Equal(1000.0, Val(sValue))
    End Sub

    ''' <summary>opScoreExchangeGift: gifts from the tree, 杯子 twice and a third time refused past its maximum, 雨伞 once; booked: points and gift stock down.</summary>
    <Fact>
    Public Sub ScoreExchangeGift_FromTheTree()
        Dim nNodes As Integer, sLines As String = "", sScore As String = "", sStock As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("opScoreExchangeGift",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = NewMember(oApp, "C01", 0, 500)
                    NewMember(oApp, "C02", 0, 0)
                    Dim oCateg As TRecordBase = New CGiftCategoryTbl(oApp).NewRecord(lbeRecordState.rsAdded)
                    oCateg.FieldValue("CategoryName") = "日用"
                    Assert.True(oCateg.SubmitExtend(False))
                    For Each o As Tuple(Of String, Integer, Integer) In {Tuple.Create("杯子", 100, 2), Tuple.Create("雨伞", 150, 5)}
                        Dim g As TRecordBase = New CGiftTbl(oApp, False).NewRecord(lbeRecordState.rsAdded)
                        g.FieldValue("ShopID") = oApp.OpShopID : g.FieldValue("GiftCategoryID") = oCateg.FieldValue("GiftCategoryID") : g.FieldValue("GiftName") = o.Item1
                        g.FieldValue("NeedScoreQty") = o.Item2 : g.FieldValue("MaxExchangeQty") = o.Item3 : g.FieldValue("Quantity") = 10
                        Assert.True(g.SubmitExtend(False))
                    Next
                    WhenShown(Of VIPCardForms.frmScoreExchangeGift)(
                        Sub(f)
                            ReadCard(f, "C01")
                            Dim tv As TreeView = CType(f.Controls.Find("tvLeft", True)(0), TreeView)
                            Dim oGifts As TreeNode() = tv.Nodes.Cast(Of TreeNode)().Where(Function(n) n.Text = "日用").SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)()).ToArray()
                            nNodes = oGifts.Length
                            For Each i As Integer In {0, 0, 0, 1}
                                tv.SelectedNode = oGifts(i)
                                CallPrivate(f, "tvLeft_DoubleClick", tv, EventArgs.Empty)
                            Next
                            sLines = ColumnText(Grid(f, "grdDetail"), "QtyOrdered")
                            Click(f, "btnCheckOut")
                            sScore = Scalar(oApp, "select StoredScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID)
                            sStock = Scalar(oApp, "select list(cast(Quantity as integer), ',') from (select Quantity from Prod_Gift order by GiftID)")
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"兑换数量超过最大允许兑换量2 ！", "要进行兑换吗？"}, oAnswerer.Texts)
        End Using
        Assert.Equal(2, nNodes)
        Assert.Equal("2,1", sLines)
        Assert.Equal(150.0, Val(sScore))   ' 500 - 2 × 100 - 150
        Assert.Equal("8,9", sStock)
    End Sub

    ' ---------- what the jobs share ----------
    Friend Shared Function NewMember(ByVal oApp As TVIPCardApplication, ByVal sCardNo As String, ByVal dValue As Double, ByVal dScore As Double) As CMemberTbl.CMemberRecord
        Dim oRec As CMemberTbl.CMemberRecord = New CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsAdded)
        oRec.CardNo = sCardNo
        oRec.MemberName = "M" & sCardNo
        oRec.MemberGradeID = 1
        Assert.True(oRec.SubmitExtend(False))
        oRec.MemberDataRecord.SaveZeroData()
        oApp.DB.ExecSql("update Sales_MemberData set StoredValueAmount=" & dValue & ", StoredScoreQty=" & dScore & " where MemberID=" & oRec.MemberID)
        Return oRec
    End Function

    Friend Shared Function NewProduct(ByVal oApp As TVIPCardApplication, ByVal sCode As String, ByVal dPrice As Double, Optional ByVal eType As lbeProductType = lbeProductType.Consume) As CProductTbl.CProductRecord
        Dim r As CProductTbl.CProductRecord = New CProductTbl(oApp).NewRecord(lbeRecordState.rsAdded)
        r.ProductCode = sCode
        r.ProductName = "品" & sCode
        r.SalePrice = dPrice
        r.FieldValue("ProductType") = CInt(eType)
        r.FieldValue("AllowDiscount") = 1
        r.FieldValue("AllowScore") = 1
        Assert.True(r.SubmitExtend(False))
        Return r
    End Function

    ''' <summary>A paid consumption order of two products (stored value), as the payment dialog books it.</summary>
    Friend Shared Sub NewConsumption(ByVal oApp As TVIPCardApplication, ByVal oMember As CMemberTbl.CMemberRecord, ByVal oP1 As CProductTbl.CProductRecord, ByVal n1 As Integer, ByVal oP2 As CProductTbl.CProductRecord, ByVal n2 As Integer)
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
        h.Payment_StoredVal = h.TotalAmountDiscount
        oInc.ConsumedAmount = h.TotalAmountDiscount
        oInc.ConsumedCount = 1
        oInc.StoredValueAmount = -h.Payment_StoredVal
        oApp.DB.BeginTransaction()
        f.AddRecordsToBatchSubmit()
        f.CheckOutOrder(oInc.StoredValueAmount)
        Assert.False(oApp.DB.HasError)
        oApp.DB.CommitTransaction()
    End Sub

    Friend Shared Function Scalar(ByVal oApp As TVIPCardApplication, ByVal sql As String) As String
        Return CStr(oApp.DB.GetDataTable(sql).Rows(0)(0) & "")
    End Function

    ''' <summary>The member the form shows (its member panel's text).</summary>
    Private Shared Function MemberShown(ByVal f As Form) As String
        Return f.Controls.Find("CtlMemberInfo1", True)(0).Controls(0).Text
    End Function

    ''' <summary>A column's cells, as numbers, joined by commas.</summary>
    Private Shared Function ColumnText(ByVal g As beldeLio.NetGrid, ByVal sColumn As String) As String
        Return String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(Val(g.Rows(i)(sColumn).Value & ""))))
    End Function

    ''' <summary>The form's card reading: its button, the card dialog with the number and OK.</summary>
    Friend Shared Sub ReadCard(ByVal f As Form, ByVal sCardNo As String)
        WhenShown(Of VIPCardForms.frmGetMemberRecord)(Sub(g) FillAndClick(g, "txtCardNo", sCardNo, "OK_Button"))
        Click(f, "btnGetCard")
    End Sub

    ''' <summary>A code typed into the form's code box and Enter pressed.</summary>
    Private Shared Sub TypeCode(ByVal f As Form, ByVal sBox As String, ByVal sCode As String)
        Dim o As CtlSearch = CType(f.Controls.Find(sBox, True)(0), CtlSearch)
        o.Text = sCode
        f.GetType().GetMethod(sBox & "_TextBoxKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {o, New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
    End Sub

    Private Shared Sub CallPrivate(ByVal o As Object, ByVal sMethod As String, ByVal ParamArray args() As Object)
        o.GetType().GetMethod(sMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o, args)
        Application.DoEvents()
    End Sub

    Friend Shared Function Grid(ByVal f As Form, ByVal sName As String) As beldeLio.NetGrid
        Return CType(f.Controls.Find(sName, True)(0), beldeLio.NetGrid)
    End Function

    Private Shared Function Editor(ByVal f As Form, ByVal sName As String) As CtlTextEditor
        Return CType(f.Controls.Find(sName, True)(0), CtlTextEditor)
    End Function

    Friend Shared Sub FillAndClick(ByVal f As Form, ByVal sBox As String, ByVal sText As String, ByVal sButton As String)
        f.Controls.Find(sBox, True)(0).Text = sText
        Click(f, sButton)
    End Sub

    Friend Shared Sub Click(ByVal f As Form, ByVal sName As String)
        CType(f.Controls.Find(sName, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>Once a window of type T shows and is the last window shown (no dialog of its Load still open), and no code of
    ''' its own is running (a dialog of its Load, closed, may still be ending its message loop), does oAct on it (from a
    ''' timer, as a modal window blocks its caller).</summary>
    Friend Shared Sub WhenShown(Of T As Form)(ByVal oAct As Action(Of T), Optional ByVal fReady As Func(Of T, Boolean) = Nothing)
        Dim oTimer As New Timer With {.Interval = 200}
        s_Timers.Add(oTimer)
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso x Is Application.OpenForms.Cast(Of Form)().Last(Function(o) o.Visible) AndAlso (fReady Is Nothing OrElse fReady(x)))
                                    If f Is Nothing OrElse New Diagnostics.StackTrace().GetFrames().Any(Function(x) x.GetMethod()?.DeclaringType Is f.GetType()) Then Return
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

    ''' <summary>Logs on, runs oBefore (data, and what the job's windows get), runs the menu key (and sNextKey), then oAfter (for a window that docks), then exits.</summary>
    Private Shared s_Error As Exception
    Private Shared ReadOnly s_Timers As New List(Of Timer)

    Friend Shared Function RunJob(ByVal sKey As String, ByVal oBefore As Action(Of TVIPCardApplication), Optional ByVal sNextKey As String = "", Optional ByVal oAfter As Action(Of TVIPCardApplication) = Nothing) As Exception
        s_Error = Nothing
        Return If(StartTests.RunMain(
            Sub(oLogin, oApp)
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbeUserType.eFreeVisitor)
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                oBefore(oApp)
                For Each k As String In {sKey, sNextKey}.Where(Function(x) x <> "")
                    oApp.UR.Funcs.Find(k).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                    Application.DoEvents()
                Next
                Try
                    If oAfter IsNot Nothing Then oAfter(oApp)
                Catch ex As Exception
                    s_Error = If(s_Error, ex)
                End Try
                oMain.ExitApp()
                s_Timers.ForEach(Sub(t) t.Dispose())
                s_Timers.Clear()
            End Sub), s_Error)
    End Function
End Class
