Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnUtilities.Security

''' <summary>
''' Run from the logged-on main window by their menu keys: a timed item's 计费规则
''' in the product window (多人提成 on), and the time frames' list of 时段设置 (from 套餐设置).
''' </summary>
Public Class TimedItemRuleTests
    ''' <summary>The painted texts of the grid's column, row by row.</summary>
    Private Shared Function Painted(ByVal g As beldeLio.NetGrid, ByVal ParamArray aColumns As String()) As String()
        Return Enumerable.Range(0, g.Rows.Count).Select(Function(r) String.Join(",", aColumns.Select(Function(c) g.CellFormatedText(r, g.Columns.IndexOf(c))))).ToArray()
    End Function

    ''' <summary>
    ''' pdProductList 修改 of a timed item (多人提成 on): on 多步提成设置 two rules are picked and added (不足 3 按 2,
    ''' 不足 6 按 4), the first deleted, the product saved; opened again it shows the rule kept, as stored.
    ''' </summary>
    <Fact>
    Public Sub pdProductList_TimedItemRules_AddedDeletedSavedAndShownAgain()
        Dim aShown As String() = {}, aLeft As String() = {}, aAgain As String() = {}, aRows As String() = {}
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = StartTests.RunMain(
                Sub(oLogin, oApp)
                    oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                    oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                    oLogin.Logon(lbeUserType.eFreeVisitor)
                    oApp.DB.ExecSql("update Sys_Registry set MustMultiMention=1 where RegisterID=1")
                    oApp.DB.ExecSql("insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName, CategoryType) values (1, 1, '包厢', 1)")
                    oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice) values (1, 1, 1, 'K1', '小包厢', 1, 60)")
                    ' logged on again, now with 多人提成 on
                    oLogin.Logon(lbeUserType.eFreeVisitor)
                    Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                    Try
                        ProductGiftAndWorkerJobTests.OnWindow("frmProductList",
                            Sub(l)
                                CheckoutJobTests.Grid(l, "grd").CurrentRowIndex = 0
                                For Each bFirst As Boolean In {True, False}
                                    ProductGiftAndWorkerJobTests.OnWindow("frmProduct",
                                        Sub(d)
                                            Dim oTabs As TabControl = CType(d.Controls.Find("TabControl1", True)(0), TabControl)
                                            oTabs.SelectedTab = CType(d.Controls.Find("tabPageMultiMention", True)(0), TabPage)
                                            Application.DoEvents()
                                            Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(d, "grdOverTime")
                                            If bFirst Then
                                                For Each p As Integer() In {New Integer() {3, 2}, New Integer() {6, 4}}
                                                    ProductGiftAndWorkerJobTests.Editor(d, "txtLessThanTimePeriod").SetEditorSelectedIndex(p(0) - 1)
                                                    ProductGiftAndWorkerJobTests.Editor(d, "txtChargeTimePeriod").SetEditorSelectedIndex(p(1) - 1)
                                                    CType(d.Controls.Find("btnWholeOrderAdd", True)(0), Button).PerformClick()
                                                Next
                                                aShown = Painted(g, "spDescription")
                                                If g.Rows.Count > 0 Then g.OnCellButtonClick(New beldeLio.lbnCommon.PositionEventArgs(0, g.Columns("DeleteBtn").Index))
                                                aLeft = Painted(g, "spDescription")
                                                ProductGiftAndWorkerJobTests.Save(d)
                                            Else
                                                aAgain = Painted(g, "spDescription")
                                            End If
                                        End Sub,
                                        Sub() MemberAndShopJobTests.ClickTool(l, "CtlToolBar1", "pdModify"))
                                Next
                            End Sub,
                            Sub() SystemJobTests.RunKey(oApp, oMain, "pdProductList"))
                        aRows = SystemJobTests.Rows(oApp, "select cast(LessThanTimePeriod as integer) || ':' || cast(ChargeTimePeriod as integer) from Prod_ProductOverTimeRule where ProductID=1 and DeleteFlag=0")
                    Finally
                        oMain.ExitApp()
                    End Try
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Equal({"商品修改成功!"}, oAnswerer.Texts)
        End Using
        Assert.Equal({"不足3 个周期, 按2 个周期计算", "不足6 个周期, 按4 个周期计算"}, aShown)
        Assert.Equal({"不足6 个周期, 按4 个周期计算"}, aLeft)
        Assert.Equal({"6:4"}, aRows)
        Assert.Equal({"不足6 个周期, 按4 个周期计算"}, aAgain)
    End Sub

    ''' <summary>
    ''' pdSetList 时段设置: two sections of a time frame, 11:00–13:30 for set S1 (saved once without a
    ''' product, refused) and 18:00–22:30 for set S2, are listed with their product's code and name and their times as HH:mm.
    ''' </summary>
    <Fact>
    Public Sub pdSetList_TimeFrameList_ShowsProductsAndTimes()
        Dim aTexts As String() = {}, aShown As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName) values (1, 1, '饮料')")
                ' two sets, the products whose code the section's window looks up
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice, ProductType) values (1, 1, 1, 'S1', '午市套餐', 1, 30, 1)")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice, ProductType) values (2, 1, 1, 'S2', '晚市套餐', 1, 50, 1)")
                oApp.DB.ExecSql("insert into Sales_TimeFrameH (TimeFrameID, RegisterID, TFName) values (1, 1, '优惠时段')")
                ProductGiftAndWorkerJobTests.OnWindow("frmProductSet",
                    Sub(s)
                        ProductGiftAndWorkerJobTests.OnWindow("frmTimeFrameList",
                            Sub(l)
                                ' the times as picked from the half-hour lists: 11:00 is item 22, 13:30 item 27
                                For Each o In {New With {.Code = "S1", .Start = 22, .End = 27}, New With {.Code = "S2", .Start = 36, .End = 45}}
                                    ProductGiftAndWorkerJobTests.OnWindow("frmTimeFrameD",
                                        Sub(d)
                                            ProductGiftAndWorkerJobTests.Editor(d, "txtStartTime").SetEditorSelectedIndex(o.Start)
                                            ProductGiftAndWorkerJobTests.Editor(d, "txtEndTime").SetEditorSelectedIndex(o.End)
                                            If o.Code = "S1" Then ProductGiftAndWorkerJobTests.Save(d)
                                            Dim oCode As lbDataAccessHelper.lbnDataAccess.CtlSearch = CType(d.Controls.Find("txtProductCode", True)(0), lbDataAccessHelper.lbnDataAccess.CtlSearch)
                                            ' the code typed and the box left for the next one (its lookup fills the name)
                                            oCode.TextBoxSelect()
                                            oCode.Text = o.Code
                                            ProductGiftAndWorkerJobTests.Editor(d, "txtDiscountFactor").EditorSelect()
                                            Application.DoEvents()
                                            ProductGiftAndWorkerJobTests.Save(d)
                                        End Sub,
                                        Sub() MemberAndShopJobTests.ClickTool(l, "CtlToolBar2", "AddNew"))
                                Next
                                aShown = Painted(CheckoutJobTests.Grid(l, "grdDetail"), "ProductCode", "ProductName", "StartTime", "EndTime")
                            End Sub,
                            Sub() MemberAndShopJobTests.ClickTool(s, "CtlToolBar1", "pdSetSdTimeFrame"))
                    End Sub,
                    Sub() SystemJobTests.RunKey(oApp, oMain, "pdSetList"))
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"消费项目不能为空！"}, aTexts)
        Assert.Equal({"S1,午市套餐,11:00,13:30", "S2,晚市套餐,18:00,22:30"}, aShown)
    End Sub
End Class
