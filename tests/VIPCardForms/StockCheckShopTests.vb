Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The stock check's list after its shop is changed, run from the logged-on main
''' window as the menu runs it.
''' </summary>
Public Class StockCheckShopTests
    ''' <summary>InvCheckOut (库存盘点), 有库存 ticked: after the shop is changed, the grid lists every product in stock in the shop picked (its filter and count, not those of the shop before).</summary>
    <Fact>
    Public Sub InvCheckOut_ShopChangedListsThatShopsStock()
        Dim sBefore As String = "", sAfter As String = ""
        Dim oError As Exception = StartTests.RunMain(
            Sub(oLogin, oApp)
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbDataAccessHelper.lbnUtilities.Security.lbeUserType.eFreeVisitor)
                For Each s As String In {"insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) values (2, 1, '分店', 1, 1)",
                        "insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, SalePrice) values (1, 1, 1, 'P1', '可乐', 10)",
                        "insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, SalePrice) values (2, 1, 1, 'P2', '雪碧', 5)",
                        "insert into Prod_ProductInventory (ProductID, ShopID, RegisterID, Quantity) values (1, 1, 1, 3)",
                        "insert into Prod_ProductInventory (ProductID, ShopID, RegisterID, Quantity) values (1, 2, 1, 7)",
                        "insert into Prod_ProductInventory (ProductID, ShopID, RegisterID, Quantity) values (2, 2, 1, 5)"}
                    oApp.DB.ExecSql(s)
                Next
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                Try
                    SystemJobTests.RunKey(oApp, oMain, "InvCheckOut")
                    Dim f As Form = oMain.GetDockForm("frmInvCheckOut")
                    Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grdDetail")
                    Dim fShown As Func(Of String) = Function() String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) g.Rows(i)("ProductCode").Value & "=" & Val(g.Rows(i)("Quantity").Value & "")))
                    CType(f.Controls.Find("rdo3", True)(0), RadioButton).Checked = True
                    Application.DoEvents()
                    sBefore = fShown()
                    Dim ed As CtlTextEditor = SystemJobTests.Editor(f, "txtShopID")
                    ed.SetEditorSelectedIndex(CType(ed.EditingControl, ComboBox).FindStringExact("分店"))
                    Application.DoEvents()
                    sAfter = fShown()
                Finally
                    oMain.ExitApp()
                End Try
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("P1=3", sBefore)
        Assert.Equal("P1=7,P2=5", sAfter)
    End Sub
End Class
