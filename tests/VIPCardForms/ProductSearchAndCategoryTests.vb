Imports System.Linq
Imports VIPCardLibrary

''' <summary>
''' Product and position jobs run from the logged-on main window by their
''' menu keys, with two products on the fresh database; the forms' own buttons.
''' </summary>
Public Class ProductSearchAndCategoryTests
    ''' <summary>Logs on, adds two products (P1 可乐, P2 雪碧 in category 1), runs the menu key and, once its window of type sForm shows, oAct on it; returns the exception met.</summary>
    Private Shared Function RunJob(ByVal sKey As String, ByVal sForm As String, ByVal oAct As Action(Of Form, TVIPCardApplication), ParamArray ByVal aSql As String()) As Exception
        Return StartTests.RunMain(
            Sub(oLogin, oApp)
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbDataAccessHelper.lbnUtilities.Security.lbeUserType.eFreeVisitor)
                oApp.DB.ExecSql("insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName) values (1, 1, '饮料')")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice) values (1, 1, 1, 'P1', '可乐', 1, 10)")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice) values (2, 1, 1, 'P2', '雪碧', 1, 5.5)")
                For Each s As String In aSql
                    oApp.DB.ExecSql(s)
                Next
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                Try
                    ProductGiftAndWorkerJobTests.OnWindow(sForm, Sub(f) oAct(f, oApp), Sub() oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal))
                Finally
                    oMain.ExitApp()
                End Try
            End Sub)
    End Function

    ''' <summary>The column's cells as shown, joined by ",".</summary>
    Private Shared Function Shown(ByVal g As beldeLio.NetGrid, ByVal sColumn As String) As String
        Return String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) g.Rows(i)(sColumn).Text))
    End Function

    ''' <summary>pdProductList 查询: the filter window with a name alone (other boxes as they open) finds that product; an unknown name finds none.</summary>
    <Fact>
    Public Sub pdProductList_SearchByNameAlone()
        Dim sFound As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("pdProductList", "frmProductList",
                Sub(f, oApp)
                    Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grd")
                    For Each sName As String In {"芬达", "雪碧"}
                        ProductGiftAndWorkerJobTests.OnWindow("frmProductSearchList",
                            Sub(d)
                                ProductGiftAndWorkerJobTests.Editor(d, "txtProductName").EditorValue = sName
                                CType(d.Controls.Find("btnOK", True)(0), Button).PerformClick()
                            End Sub,
                            Sub() MemberAndShopJobTests.ClickTool(f, "CtlToolBar1", "pdSearch"))
                        sFound &= g.Rows.Count & ":" & Shown(g, "ProductCode") & ";"
                    Next
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Empty(oAnswerer.Texts)
        End Using
        Assert.Equal("0:;1:P2;", sFound)
    End Sub

    ''' <summary>pdSetList: two stored sets, each picked in the list, show their own lines (an unknown code typed into a set refused).</summary>
    <Fact>
    Public Sub pdSetList_PickedSetShowsItsStoredLines()
        Dim sShown As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("pdSetList", "frmProductSet",
                Sub(f, oApp)
                    Dim h As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grdHeader"), g As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grdDetail")
                    For Each sSet As String In {"午餐", "双饮", "午餐"}
                        h.CurrentRowIndex = h.Find("ProductName", sSet)
                        Application.DoEvents()
                        sShown &= sSet & ":" & Shown(g, "ProductName") & ":" & Shown(g, "Qty") & ";"
                    Next
                    g.OnCellValidating(New beldeLio.lbnCommon.ValidatingCellEventArgs(g, g.Rows.Count - 1, g.Columns("ProductCode").ColumnIndex, "PX"))
                End Sub,
                "insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, ProductType, CategoryID, SalePrice) values (3, 1, 1, 'S1', '双饮', 1, 1, 15.5)",
                "insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, ProductType, CategoryID, SalePrice) values (4, 1, 1, 'S2', '午餐', 1, 1, 20)",
                "insert into Prod_ProductSetProduct (SetProductID, ProductID, Qty, SalesAmount) values (3, 1, 1, 10)",
                "insert into Prod_ProductSetProduct (SetProductID, ProductID, Qty, SalesAmount) values (3, 2, 1, 5.5)",
                "insert into Prod_ProductSetProduct (SetProductID, ProductID, Qty, SalesAmount) values (4, 1, 2, 20)")
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Equal({"产品编号：PX 不存在！"}, oAnswerer.Texts)
        End Using
        Assert.Equal("午餐:可乐,:2,;双饮:可乐,雪碧,:1,1,;午餐:可乐,:2,;", sShown)
    End Sub

    ''' <summary>pdCategory offers the category types; a 计时项目 category is saved as such. In pdProductList's edit window P1 (饮料, a normal category) takes 安全库存 8 (an empty name refused), and the box is shut for 计时项目.</summary>
    <Fact>
    Public Sub pdCategory_TypesOffered_StockTypedForANormalCategory()
        Dim sChoices As String = "", tCategory As DataTable = Nothing, sEnabled As String = "", tProduct As DataTable = Nothing
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("pdCategory", "frmProductCategoryList",
                Sub(f, oApp)
                    ProductGiftAndWorkerJobTests.OnWindow("frmProductCategory",
                        Sub(d)
                            Dim cb As ComboBox = d.Controls.Find("txtCategoryType", True)(0).Controls.OfType(Of ComboBox)().First()
                            sChoices = String.Join(",", cb.Items.Cast(Of Object)())
                            ProductGiftAndWorkerJobTests.Editor(d, "txtCategoryName").EditorValue = "钟点房"
                            ProductGiftAndWorkerJobTests.Editor(d, "txtCategoryType").EditorValue = "计时项目"
                            ProductGiftAndWorkerJobTests.Save(d)
                        End Sub,
                        Sub() MemberAndShopJobTests.ClickTool(f, "CtlToolBar1", "AddNew"))
                    tCategory = oApp.DB.GetDataTable("select CategoryName, CategoryType from Prod_ProductCategory order by CategoryID")
                    ProductGiftAndWorkerJobTests.OnWindow("frmProductList",
                        Sub(l)
                            Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(l, "grd")
                            g.CurrentRowIndex = g.Find("ProductCode", "P1")
                            ProductGiftAndWorkerJobTests.OnWindow("frmProduct",
                                Sub(d)
                                    sEnabled = ProductGiftAndWorkerJobTests.Editor(d, "txtSafetyStockLevel").Enabled & "," & ProductGiftAndWorkerJobTests.Editor(d, "txtProductInventory").Enabled
                                    ProductGiftAndWorkerJobTests.Editor(d, "txtCategoryID").EditorValue = "钟点房"
                                    sEnabled &= "," & ProductGiftAndWorkerJobTests.Editor(d, "txtSafetyStockLevel").Enabled
                                    ProductGiftAndWorkerJobTests.Editor(d, "txtCategoryID").EditorValue = "饮料"
                                    ProductGiftAndWorkerJobTests.Editor(d, "txtSafetyStockLevel").EditorValue = "8"
                                    ProductGiftAndWorkerJobTests.Editor(d, "txtProductName").EditorValue = ""
                                    ProductGiftAndWorkerJobTests.Save(d)
                                    ProductGiftAndWorkerJobTests.Editor(d, "txtProductName").EditorValue = "可乐"
                                    ProductGiftAndWorkerJobTests.Save(d)
                                End Sub,
                                Sub() MemberAndShopJobTests.ClickTool(l, "CtlToolBar1", "pdModify"))
                        End Sub,
                        Sub() oApp.UR.Funcs.Find("pdProductList").Execute(oApp.MainForm, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal))
                    tProduct = oApp.DB.GetDataTable("select SafetyStockLevel, CategoryID from Prod_Product where ProductID=1")
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Equal({"产品名称不能为空！", "商品修改成功!"}, oAnswerer.Texts.Take(2))
        End Using
        Assert.Equal("普通商品,计时项目", sChoices)
        Assert.Equal("饮料:0|钟点房:1", String.Join("|", tCategory.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1))))
        Assert.Equal("True,True,False", sEnabled)
        Assert.Equal("8:1", CDec(tProduct.Rows(0)(0)).ToString("0.##") & ":" & tProduct.Rows(0)(1))
    End Sub

    ''' <summary>wmWKType: a position's shop is chosen from the shops (分店 of two) and saved, painted by name in the list, which hides the internal columns.</summary>
    <Fact>
    Public Sub wmWKType_ShopChosenFromTheShops_InternalColumnsHidden()
        Dim sChoices As String = "", tPosi As DataTable = Nothing, sColumns As String = "", sShop As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("wmWKType", "frmWKTypeList",
                Sub(f, oApp)
                    ProductGiftAndWorkerJobTests.OnWindow("frmTableEdit",
                        Sub(d)
                            Dim cb As ComboBox = d.Controls.Find("txtShopID", True)(0).Controls.OfType(Of ComboBox)().First()
                            sChoices = String.Join(",", cb.Items.Cast(Of Object)())
                            ProductGiftAndWorkerJobTests.Editor(d, "txtPosiName").EditorValue = "技师"
                            ProductGiftAndWorkerJobTests.Editor(d, "txtShopID").EditorValue = "分店"
                            ProductGiftAndWorkerJobTests.Save(d)
                        End Sub,
                        Sub() MemberAndShopJobTests.ClickTool(f, "CtlToolBar1", "AddNew"))
                    tPosi = oApp.DB.GetDataTable("select ShopID, RegisterID from HR_WKType where PosiName='技师'")
                    Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grd")
                    sColumns = String.Join(",", Enumerable.Range(0, g.Columns.Count).Select(Function(i) g.Columns(i)).Where(Function(c) c.Visible).Select(Function(c) c.Text))
                    Dim e As New beldeLio.lbnCommon.NetGridCellFormattingArgs(g.Rows(g.Find("PosiName", "技师"))("ShopID"), g.Rows(g.Find("PosiName", "技师"))("ShopID").Value)
                    g.OnCellFormatting(g, e)
                    sShop = CStr(e.Value)
                End Sub,
                "insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) values (2, 1, '分店', 1, 1)")
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        End Using
        Assert.Equal("总店,分店", sChoices)
        Assert.Equal("2:1", tPosi.Rows(0)(0) & ":" & tPosi.Rows(0)(1))
        Assert.Equal("职位编号,店铺,职位名称", sColumns)
        Assert.Equal("分店", sShop)
    End Sub
End Class
