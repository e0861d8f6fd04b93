Imports System.Linq
Imports VIPCardLibrary

''' <summary>
''' Run from the logged-on main window by their menu keys (SystemJobTests.RunJob,
''' message boxes answered Yes): the product window's save question, and 清除过期数据's 历史销售记录.
''' </summary>
Public Class ProductSaveQuestionAndClearTests
    ''' <summary>
    ''' pdProductList 修改: P2 saved with a new name (an empty name refused first) closes without the question
    ''' and is saved once; then P1 closed unchanged is not asked about; P1 closed with a name typed is asked
    ''' about, and Yes saves it.
    ''' </summary>
    <Fact>
    Public Sub pdProductList_Modify_AsksToSaveOnlyAfterAChange()
        Dim aTexts As String() = {}, aNames As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName) values (1, 1, '饮料')")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice) values (1, 1, 1, 'P1', '可乐', 1, 10)")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice) values (2, 1, 1, 'P2', '雪碧', 1, 5.5)")
                ProductGiftAndWorkerJobTests.OnWindow("frmProductList",
                    Sub(l)
                        Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(l, "grd")
                        For Each o In {New With {.Code = "P2", .Name = "芬达", .Save = True}, New With {.Code = "P1", .Name = "", .Save = False}, New With {.Code = "P1", .Name = "百事", .Save = False}}
                            g.CurrentRowIndex = g.Find("ProductCode", o.Code)
                            ProductGiftAndWorkerJobTests.OnWindow("frmProduct",
                                Sub(d)
                                    If o.Save Then
                                        ProductGiftAndWorkerJobTests.Editor(d, "txtProductName").EditorValue = ""
                                        ProductGiftAndWorkerJobTests.Save(d)
                                    End If
                                    If o.Name <> "" Then ProductGiftAndWorkerJobTests.Editor(d, "txtProductName").EditorValue = o.Name
                                    If o.Save Then ProductGiftAndWorkerJobTests.Save(d)
                                End Sub,
                                Sub() MemberAndShopJobTests.ClickTool(l, "CtlToolBar1", "pdModify"))
                        Next
                    End Sub,
                    Sub() SystemJobTests.RunKey(oApp, oMain, "pdProductList"))
                aNames = SystemJobTests.Rows(oApp, "select ProductName from Prod_Product order by ProductID")
            End Sub, aTexts, DialogResult.Yes)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"产品名称不能为空！", "商品修改成功!", "内容已修改，要保存吗？", "商品修改成功!"}, aTexts)
        Assert.Equal({"百事", "芬达"}, aNames)
    End Sub

    ''' <summary>
    ''' 清除过期数据, 历史销售记录 清除 (the password mistyped first): order 1 of the range goes with both its lines,
    ''' the one returned today too; order 2 from before the range keeps its line returned within the range; today's
    ''' order 3 stays with its line.
    ''' </summary>
    <Fact>
    Public Sub ClearDataDetail_SalesOrdersGoWithTheirOwnLines()
        Dim aTexts As String() = {}, aOrders As String() = {}, aLines As String() = {}
        Dim nYear As Integer = Today.Year - 2, sToday As String = Format(Today, "yyyy-MM-dd")
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                For Each o In {New With {.ID = 1, .D = nYear & "-06-01"}, New With {.ID = 2, .D = nYear - 1 & "-12-20"}, New With {.ID = 3, .D = sToday}}
                    oApp.DB.ExecSql("insert into Sales_OrderHeader (OrderID, OrderNumber, RegisterID, ShopID, OrderType, OrderDate, TotalAmount, Payment_Cash, Modify_Date) values (" & o.ID & ", 'S" & o.ID & "', 1, 1, 1, '" & o.D & "', 10, 10, '" & o.D & "')")
                Next
                For Each l In {New With {.ID = 1, .N = 1, .D = sToday}, New With {.ID = 1, .N = 2, .D = nYear & "-06-01"}, New With {.ID = 2, .N = 1, .D = nYear & "-01-10"}, New With {.ID = 3, .N = 1, .D = sToday}}
                    oApp.DB.ExecSql("insert into Sales_OrderDetail (OrderID, LineNumber, RegisterID, ProductCode, QtyOrdered, QtyRejected, Modify_Date) values (" & l.ID & ", " & l.N & ", 1, 'P1', 1, 1, '" & l.D & "')")
                Next
                SystemJobTests.WhenShown(Of VIPCardForms.frmClearDataDetail)(
                    Sub(f)
                        SystemJobTests.WhenShown(Of VIPCardForms.frmUserVerifyPwd)(
                            Sub(d)
                                SystemJobTests.Editor(d, "txtPassword").EditorValue = "wrong"
                                CType(d.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                SystemJobTests.Editor(d, "txtPassword").EditorValue = "admin"
                                CType(d.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                            End Sub)
                        CType(f.Controls.Find("btnDeleteData0", True)(0), Button).PerformClick()
                        f.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, "smClearDataDetail")
                aOrders = SystemJobTests.Rows(oApp, "select OrderID from Sales_OrderHeader order by OrderID")
                aLines = SystemJobTests.Rows(oApp, "select OrderID from Sales_OrderDetail order by OrderID, LineNumber")
            End Sub, aTexts, DialogResult.Yes)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"要执行清除操作吗（考虑清楚)？", "用户密码不正确！", "清除完成！"}, aTexts)
        Assert.Equal({"2", "3"}, aOrders)
        Assert.Equal({"2", "3"}, aLines)
    End Sub
End Class
