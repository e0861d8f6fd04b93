Imports System.Linq
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio

''' <summary>
''' The reports, each run by its menu key from the logged-on main window on this month's data
''' written through the library's tables: members 甲 (C001, 总店), 乙 (C002, 分店) and 丙 (C003, 分店,
''' expired), sales, top-ups, a count sale, a return, two cash-outs, two investments, points and
''' shop quota rows.
''' </summary>
Public Class ReportJobTests
    Private Shared Function Put(ByVal t As TTableBase, ByVal ParamArray kv() As Object) As TRecordBase
        Dim r As TRecordBase = t.NewRecord(lbeRecordState.rsAdded)
        For i As Integer = 0 To kv.Length - 1 Step 2
            r.FieldValue(CStr(kv(i))) = kv(i + 1)
        Next
        Assert.True(r.SubmitExtend(False), t.TableName & If(t.App.DB.Errors.Count > 0, t.App.DB.Errors(0).Message, ""))
        Return r
    End Function

    Private Shared Function Dec(ByVal nDay As Integer) As Date
        Return New Date(Today.Year, Today.Month, nDay, 10, 0, 0)
    End Function

    ''' <summary>An order of the type with its values (name, value…) and lines (product record, quantity, amount…).</summary>
    Private Shared Sub Order(ByVal oApp As TVIPCardApplication, ByVal eType As lbeSalesOrderType, ByVal aValues() As Object, ByVal ParamArray aLines() As Object)
        Dim t As New CSalesOrderHeaderTbl(oApp, eType)
        Dim h As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(Put(t, aValues), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        For i As Integer = 0 To aLines.Length - 1 Step 3
            Dim p As TRecordBase = CType(aLines(i), TRecordBase)
            Put(New CSalesOrderDetailTbl(oApp, t, h), "OrderID", h.OrderID, "LineNumber", i \ 3 + 1, "ShopID", h.ShopID, "ProductID", p.FieldValue("ProductID"),
                "ProductCode", p.FieldValue("ProductCode"), "ProductName", p.FieldValue("ProductName"), "QtyOrdered", aLines(i + 1), "LineAmountDiscount", aLines(i + 2))
        Next
    End Sub

    Friend Shared Sub MakeData(ByVal oApp As TVIPCardApplication)
        Put(New CShopTbl(oApp), "RegisterID", 1, "ShopName", "分店", "ParentShopID", 1, "DeleteFlag", 0, "State", 0)
        Dim m(2) As Integer
        For i As Integer = 0 To 2
            Dim r As CMemberTbl.CMemberRecord = CType(Put(New CMemberTbl(oApp, False, False), "CardNo", "C00" & (i + 1), "MemberName", "甲乙丙".Substring(i, 1), "MobilePhoneNo", "1390000000" & (i + 1),
                "ShopID", If(i = 0, 1, 2), "MemberGradeID", 1, "Cut_Off_Date", If(i = 2, Today.AddDays(-1), Today.AddYears(1))), CMemberTbl.CMemberRecord)
            r.MemberDataRecord.SaveZeroData()
            m(i) = r.MemberID
        Next
        Dim p1 As TRecordBase = Put(New Products.CProductTbl(oApp), "ProductCode", "P1", "ProductName", "P1", "SalePrice", 20)
        Dim p2 As TRecordBase = Put(New Products.CProductTbl(oApp), "ProductCode", "P2", "ProductName", "P2", "SalePrice", 50)
        For Each q As Integer In {10, 5}
            Dim t As New Purchase.CPurchOrderHeaderTbl(oApp, lbePurchOrderType.Order, False)
            Dim h As TRecordBase = Put(t, "RegisterID", 1, "OrderType", CInt(lbePurchOrderType.Order), "OrderDate", Dec(q), "ShopID", 1, "TotalQtyOrdered", q, "DeleteFlag", 0)
            Put(New Purchase.CPurchOrderDetailTbl(oApp, t), "OrderNumber", h.FieldValue("OrderNumber"), "PurchaseOrderLineID", 1, "RegisterID", 1, "ShopID", 1, "ProductID", p1.FieldValue("ProductID"), "ProductCode", "P1", "ProductName", "P1", "QtyOrdered", q, "LineTotal", q * 10)
        Next
        Order(oApp, lbeSalesOrderType.Consume, {"OrderDate", Dec(1), "ShopID", 1, "MemberID", m(0), "TotalAmountDiscount", 40, "Payment_Cash", 40}, p1, 2, 40)
        Order(oApp, lbeSalesOrderType.Consume, {"OrderDate", Dec(2), "ShopID", 2, "MemberID", m(1), "TotalAmountDiscount", 20, "Payment_StoredVal", 20, "StoredValueAmount", -20}, p1, 1, 20)
        Order(oApp, lbeSalesOrderType.ChargePoint, {"OrderDate", Dec(3), "ShopID", 1, "MemberID", m(0), "StoredValueAmount", 100})
        Order(oApp, lbeSalesOrderType.ChargePoint, {"OrderDate", Dec(4), "ShopID", 2, "MemberID", m(1), "StoredValueAmount", 200})
        Order(oApp, lbeSalesOrderType.计次消费单, {"OrderDate", Dec(5), "ShopID", 2, "MemberID", m(2)}, p2, 3, 0)
        Order(oApp, lbeSalesOrderType.退货单, {"OrderDate", Dec(6), "ShopID", 2, "MemberID", m(1), "TotalAmountDiscount", -20, "StoredValueAmount", 20}, p1, -1, -20)
        Order(oApp, lbeSalesOrderType.eMemberExchange, {"OrderDate", Dec(7), "ShopID", 1, "MemberID", m(0), "StoredScoreQty", -100, "Payment_Cash", -10})
        Order(oApp, lbeSalesOrderType.eMemberExchange, {"OrderDate", Dec(8), "ShopID", 2, "MemberID", m(1), "StoredValueAmount", -30, "Payment_Cash", -30})
        For Each a As Object() In {New Object() {m(0), 1, 4, 1}, New Object() {m(1), 2, 5, 2}, New Object() {m(0), 1, -100, 7}}
            Put(New CMemberStoredValHistoryTbl(oApp, Nothing, Nothing), "MemberID", a(0), "ShopID", a(1), "StoredScoreQty", a(2), "StoredDate", Dec(CInt(a(3))))
        Next
        Put(New CMemberInvestHistoryTbl(oApp), "ShopID", 1, "MemberID", m(0), "RuleName", "一年", "StoreTime", Dec(3), "StoredValueAmount", 1000, "Completed", 0)
        Put(New CMemberInvestHistoryTbl(oApp), "ShopID", 2, "MemberID", m(1), "RuleName", "一年", "StoreTime", Dec(4), "StoredValueAmount", 2000, "Completed", 1)
        For Each a As Object() In {New Object() {1, lbeShopDataType.lbsdStoredMsgCount, 100}, New Object() {2, lbeShopDataType.lbsdStoredMsgCount, 50}, New Object() {1, lbeShopDataType.Score, 500}}
            Put(New CShopStoredValHistoryView(oApp, lbeShopDataType.AllShop, False), "ShopID", a(0), "StoredType", CInt(a(1)), "OpType", CInt(lbeShopDataOpType.Increase), "StoredValue", a(2), "StoredDate", Dec(1))
        Next
    End Sub

    ''' <summary>Starts the program on the data, runs the menu key from the main window, hands its window to oCheck; the message boxes' texts.</summary>
    Friend Shared Function RunReport(Of T As Form)(ByVal sKey As String, ByVal oCheck As Action(Of T)) As List(Of String)
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oFail As Exception = Nothing
            Dim oError As Exception = StartTests.RunMain(
                Sub(oLogin, oApp)
                    oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                    oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                    Assert.True(oLogin.Logon(lbDataAccessHelper.lbnUtilities.Security.lbeUserType.eFreeVisitor))
                    Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                    Try
                        MakeData(oApp)
                        oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                        Application.DoEvents()
                        oCheck(Application.OpenForms.OfType(Of T)().First())
                    Catch ex As Exception
                        oFail = ex
                    End Try
                    oMain.ExitApp()
                End Sub)
            oError = If(oFail, oError)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString() & String.Join("|", oAnswerer.Texts)))
            Return oAnswerer.Texts
        End Using
    End Function

    Friend Shared Function Ctl(Of T As Control)(ByVal f As Control, ByVal sName As String) As T
        Return CType(f.Controls.Find(sName, True)(0), T)
    End Function
    ''' <summary>Shows the tab (its enquiry is set up on the switch).</summary>
    Private Shared Sub ShowTab(ByVal f As Form, ByVal nTab As Integer)
        Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = nTab
        Application.DoEvents()
    End Sub
    ''' <summary>Clicks the button of the tab's print strip (查询 / 导出Excel / 打印).</summary>
    Friend Shared Sub Click(ByVal f As Form, ByVal sStrip As String, ByVal sText As String)
        Ctl(Of Control)(f, sStrip).Controls(0).Controls.OfType(Of Button)().First(Function(b) b.Text = sText).PerformClick()
        Application.DoEvents()
    End Sub
    ''' <summary>The column's cells as painted (through the grid's CellFormatting).</summary>
    Private Shared Function Col(ByVal f As Form, ByVal sGrid As String, ByVal sColumn As String) As String()
        Dim g As NetGrid = Ctl(Of NetGrid)(f, sGrid)
        Return Enumerable.Range(0, g.Rows.Count).Select(Function(i)
                                                             Dim e As New beldeLio.lbnCommon.NetGridCellFormattingArgs(g.Rows(i)(sColumn), g.Rows(i)(sColumn).Value)
                                                             g.OnCellFormatting(g, e)
                                                             Return CStr(e.Value & "")
                                                         End Function).ToArray()
    End Function
    Private Shared Function Num(ByVal f As Form, ByVal sGrid As String, ByVal sColumn As String) As Double()
        Return Col(f, sGrid, sColumn).Select(Function(s) Val(s.Replace(",", ""))).ToArray()
    End Function
    Private Shared Sub SetText(ByVal f As Form, ByVal sEditor As String, ByVal sValue As String)
        Ctl(Of CtlTextEditor)(f, sEditor).EditorValue = sValue
    End Sub

    <Fact>
    Public Sub ConsumeReport_OrdersCountSalesTotalsAndLines_WithTheCardFilterAndGrouping()
        Dim aTexts As List(Of String) = RunReport(Of VIPCardForms.frmConsumeReport)("rptConsumeReport",
            Sub(f)
                Assert.Equal({"C001"}, Col(f, "grd0", "CardNo"))     ' the shop box opens on 总店
                Assert.Equal(CFormat.FormatNumber1(40), Ctl(Of NetGrid)(f, "grd0").ColumnFooters.Text("Payment_Cash"))
                SetText(f, "txtShopID", "")
                SetText(f, "txtCardNo", "13900000002")
                Click(f, "CtlPrintButtons0", "查询")
                Assert.Equal({"C002"}, Col(f, "grd0", "CardNo"))
                Dim sPrinted As String = ""      ' 打印: the rows shown go to the print preview
                Using oTimer As New Timer With {.Interval = 300}
                    AddHandler oTimer.Tick, Sub()
                                                Dim p As Form = Application.OpenForms.OfType(Of VIPCardForms.frmCommonPrint)().FirstOrDefault()
                                                If p Is Nothing OrElse Not p.Visible Then Return
                                                oTimer.Stop()
                                                Dim sTxt As String = IO.Path.GetTempFileName()     ' the preview's text: the rows' cards
                                                CType(p, VIPCardForms.frmCommonPrint).vp.ExportTo(NetPreview.lbeFileType.ftTextFile, sTxt, False)
                                                sPrinted = String.Join(",", Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(sTxt), "C00\d").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Value))
                                                IO.File.Delete(sTxt)
                                                p.Close()
                                            End Sub
                    oTimer.Start()
                    Click(f, "CtlPrintButtons0", "打印")
                End Using
                Assert.Equal("C002", sPrinted)
                ShowTab(f, 1)
                SetText(f, "txtShopID1", "")
                Click(f, "CtlPrintButtons1", "查询")
                Assert.Equal({"C003"}, Col(f, "grd1", "CardNo"))
                Assert.Equal(CFormat.FormatNumber1(3), Ctl(Of NetGrid)(f, "grd1").ColumnFooters.Text("TotalQtyOrdered"))
                ShowTab(f, 2)
                SetText(f, "txtShopID2", "")
                For Each g As Object() In {New Object() {"按商品汇总", New Double() {3}}, New Object() {"按单据", New Double() {2, 1}}}
                    SetText(f, "txtGroupBy2", CStr(g(0)))
                    Click(f, "CtlPrintButtons2", "查询")
                    Assert.Equal(CType(g(1), Double()), Num(f, "grd2", "QtyOrdered"))
                Next
                ShowTab(f, 4)
                SetText(f, "txtShopID4", "")
                Click(f, "CtlPrintButtons4", "查询")
                Assert.Equal({40.0, 20.0}, Num(f, "grd4", "LineAmountDiscount"))
                SetText(f, "txtCardNo4", "C002")
                Click(f, "CtlPrintButtons4", "查询")
                Assert.Equal({20.0}, Num(f, "grd4", "LineAmountDiscount"))
            End Sub)
        Assert.Empty(aTexts)
    End Sub

    ''' <summary>The return orders (乙's), all shops, then by card.</summary>
    <Fact>
    Public Sub MemberRejectReport_ReturnOrders_WithTheCardFilter()
        Assert.Empty(RunReport(Of VIPCardForms.frmMemberRejectReport)("rptMemberRejected",
            Sub(f)
                SetText(f, "txtShopID", "")
                For Each c As Object() In {New Object() {"", New Double() {-20}}, New Object() {"C002", New Double() {-20}}, New Object() {"C001", New Double() {}}}
                    SetText(f, "txtCardNo", CStr(c(0)))
                    Click(f, "CtlPrintButtons0", "查询")
                    Assert.Equal(CType(c(1), Double()), Num(f, "grd0", "TotalAmountDiscount"))
                Next
            End Sub))
    End Sub

    ''' <summary>The cash-outs: out of points (tab 0), out of stored value (tab 1, by name and card).</summary>
    <Fact>
    Public Sub MemberExgMoneyRpt_ScoreAndStoredValueCashOuts_WithTheCardFilter()
        Assert.Empty(RunReport(Of VIPCardForms.frmMemberExgMoneyRpt)("rptMemberExgMoneyRpt",
            Sub(f)
                SetText(f, "txtShopID0", "")
                Click(f, "CtlPrintButtons0", "查询")
                Assert.Equal({-100.0}, Num(f, "grd0", "StoredScoreQty"))
                ShowTab(f, 1)
                SetText(f, "txtShopID1", "")
                SetText(f, "txtCardNo1", "乙")
                Click(f, "CtlPrintButtons1", "查询")
                Assert.Equal({-30.0}, Num(f, "grd1", "StoredValueAmount"))
                SetText(f, "txtCardNo1", "C001")
                Click(f, "CtlPrintButtons1", "查询")
                Assert.Empty(Num(f, "grd1", "StoredValueAmount"))
            End Sub))
    End Sub

    ''' <summary>The investments: open ones by card (tab 0), closed ones (tab 1).</summary>
    <Fact>
    Public Sub MemberInvestReport_OpenAndClosedInvestments_WithTheCardFilter()
        Assert.Empty(RunReport(Of VIPCardForms.frmMemberInvestReport)("rptMemberInvest",
            Sub(f)
                SetText(f, "txtShopID0", "")
                SetText(f, "txtCardNo0", "C001")
                Click(f, "CtlPrintButtons0", "查询")
                Assert.Equal({1000.0}, Num(f, "grd0", "StoredValueAmount"))
                SetText(f, "txtCardNo0", "C002")
                Click(f, "CtlPrintButtons0", "查询")
                Assert.Empty(Num(f, "grd0", "StoredValueAmount"))
                ShowTab(f, 1)
                SetText(f, "txtShopID1", "")
                Click(f, "CtlPrintButtons1", "查询")
                Assert.Equal({2000.0}, Num(f, "grd1", "StoredValueAmount"))
            End Sub))
    End Sub

    ''' <summary>Members past their cut-off date (tab 4: 丙); a non-number in the stored amount box (tab 8) is refused.</summary>
    <Fact>
    Public Sub MemberReport_ExpiredMembers_StoredAmountMustBeANumber()
        Dim aTexts As List(Of String) = RunReport(Of VIPCardForms.frmMemberReport)("rptMemberReport",
            Sub(f)
                ShowTab(f, 4)
                SetText(f, "txtShopID4", "")
                Click(f, "CtlPrintButtons4", "查询")
                Assert.Equal({"C003"}, Col(f, "grd4", "CardNo"))
                ShowTab(f, 8)
                Dim t As CtlTextEditor = Ctl(Of CtlTextEditor)(f, "txtStoredAmount8")
                t.EditorValue = "abc"
                Dim e As New System.ComponentModel.CancelEventArgs
                Dim oEditor As Control = CType(GetType(CtlTextEditor).GetField("m_Editor", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(t), Control)
                GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oEditor, {e})
                Assert.True(e.Cancel)
                Assert.Equal("", CStr(t.EditorValue))
            End Sub)
        Assert.Equal({"必须输入数字！"}, aTexts)
    End Sub

    ''' <summary>The points chart on the page shown: points added per shop (总店 4, 分店 5), points deducted (总店 100).</summary>
    <Fact>
    Public Sub ScoreHistory_ChartsOnTheShownPage()
        Assert.Empty(RunReport(Of VIPCardForms.frmCommonDrawPrint)("rptScoreHistory",
            Sub(f)
                Dim l As New List(Of lbDrawEngine.dorteVel.Shapes.RptShapeBase)
                Ctl(Of lbDrawEngine.NetPageCtl)(f, "PageCtl").ActivePage.ListAllShapes(l)
                Dim aCharts = l.OfType(Of lbDrawEngine.dorteVel.Shapes.RptHBarChart)().Select(Function(c) c.Text & ":" & String.Join(",", Enumerable.Range(0, c.Bars.Count).Select(Function(i) c.Bars(i).Name & "=" & c.Bars(i).Value))).ToArray()
                Assert.Equal({"增加积分:总店=4,分店=5", "扣除积分:总店=100"}, aCharts)
            End Sub))
    End Sub

    ''' <summary>The top shops' message counts (总店 100, not its 500 points; 分店 is under it).</summary>
    <Fact>
    Public Sub DirectShopTotal_MessageCountsOfTheTopShops()
        Assert.Empty(RunReport(Of VIPCardForms.frmDirectShopTotalReport)("urDirectShopTotal",
            Sub(f)
                Assert.Equal({"总店"}, Col(f, "grd0", "ShopID"))
                Assert.Equal({100.0}, Num(f, "grd0", "IncreaseValue"))
            End Sub))
    End Sub

    ''' <summary>The shops' quota changes with their shop and type.</summary>
    <Fact>
    Public Sub ShopDataHistory_RowsWithShopAndType()
        Assert.Empty(RunReport(Of VIPCardForms.frmShopDataHistoryReport)("urShopDataHistoryRpt",
            Sub(f)
                Dim s() As String = Col(f, "grdShopDataHistory", "ShopID"), t() As String = Col(f, "grdShopDataHistory", "StoredType"), v() As Double = Num(f, "grdShopDataHistory", "StoredValue")
                Assert.Equal({"分店 短信 50", "总店 短信 100", "总店 积分 500"}, Enumerable.Range(0, s.Length).Select(Function(i) s(i) & " " & t(i) & " " & v(i)).OrderBy(Function(x) x).ToArray())
            End Sub))
    End Sub
    ''' <summary>The purchase totals (tab 2) by product, then by order again (15; 10 and 5).</summary>
    <Fact>
    Public Sub PurchReport_TotalsByTheGroupingChosen()
        Assert.Empty(RunReport(Of VIPCardForms.frmPurchReport)("rptPurchReport",
            Sub(f)
                ShowTab(f, 2)
                SetText(f, "txtShopID2", "")
                For Each g As Object() In {New Object() {"按商品汇总", New Double() {15}}, New Object() {"按单据", New Double() {10, 5}}}
                    SetText(f, "txtGroupBy2", CStr(g(0)))
                    Click(f, "CtlPrintButtons2", "查询")
                    Assert.Equal(CType(g(1), Double()), Num(f, "grd2", "QtyOrdered"))
                Next
            End Sub))
    End Sub
End Class
