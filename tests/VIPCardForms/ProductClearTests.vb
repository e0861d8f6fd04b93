Imports System.Linq
Imports VIPCardLibrary

''' <summary>Clearing data, checked in the stored data, run from the logged-on main window.</summary>
Public Class ProductClearTests
    ''' <summary>
    ''' 清除过期数据, 清除产品数据: with a product extension table (Prod_ProductExpand) the product's extension row
    ''' goes with the product, so a product made after the clear (its ID counted from 1 again) gets none of it.
    ''' </summary>
    <Fact>
    Public Sub ClearDataDetail_ProductClearEmptiesTheExtensionTable()
        Dim aTexts As String() = {}, aProducts As String() = {}, aExpand As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("create table Prod_ProductExpand (ProductID integer not null primary key, F1 varchar(50))")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, SalePrice) values (1, 1, 1, 'P1', '可乐', 10)")
                oApp.DB.ExecSql("insert into Prod_ProductExpand (ProductID, F1) values (1, '红色')")
                SystemJobTests.WhenShown(Of VIPCardForms.frmClearDataDetail)(
                    Sub(f)
                        SystemJobTests.WhenShown(Of VIPCardForms.frmUserVerifyPwd)(
                            Sub(d)
                                SystemJobTests.Editor(d, "txtPassword").EditorValue = "admin"
                                CType(d.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                            End Sub)
                        CType(f.Controls.Find("btnClearProductRecord", True)(0), Button).PerformClick()
                        f.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, "smClearDataDetail")
                aProducts = SystemJobTests.Rows(oApp, "select ProductID from Prod_Product")
                aExpand = SystemJobTests.Rows(oApp, "select ProductID from Prod_ProductExpand")
            End Sub, aTexts, DialogResult.Yes)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"要执行清除操作吗（考虑清楚)？", "清除完成！"}, aTexts)
        Assert.Empty(aProducts)
        Assert.Empty(aExpand)
    End Sub
End Class
