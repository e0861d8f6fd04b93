Imports System.Linq
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities.Security
Imports VIPCardLibrary
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Purchase

''' <summary>
''' The purchase and stock jobs run from the logged-on main window (as StartTests gets there), with two
''' products P01 and P02 (purchase price 2.85), two vendors V1 and V2 and a second shop; the dialogs are
''' driven through their own buttons and grid events, message boxes answered (OK; Yes to the payment's question).
''' </summary>
Public Class PurchaseAndStockJobTests

    Private m_DialogError As Exception

    ''' <summary>From the main window: adds the products, vendors and (bSecondShop) shop, then runs oJob with the product IDs.</summary>
    Friend Sub RunJob(ByVal oJob As Action(Of VIPCardForms.frmMainExtend, TVIPCardApplication, Integer()), Optional ByVal bSecondShop As Boolean = True)
        Dim oError As Exception = StartTests.RunMain(
            Sub(oLogin, oApp)
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                Assert.True(oLogin.Logon(lbeUserType.eFreeVisitor))
                If bSecondShop Then oApp.DB.ExecSql("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID) values (2, 1, 'B', 1)")
                Dim nIDs(1) As Integer
                For i As Integer = 0 To 1
                    Dim p As CProductTbl.CProductRecord = New CProductTbl(oApp, lbeProductType.Product, False).NewRecord()
                    p.ProductCode = "P0" & (i + 1) : p.ProductName = p.ProductCode : p.PurchasePrice = 2.85
                    Assert.True(p.SubmitExtend(False))
                    nIDs(i) = p.ProductID
                    Dim v As TRecordBase = New CVendorTbl(oApp).NewRecord()
                    v.FieldValue("VendorName") = "V" & (i + 1)
                    Assert.True(v.SubmitExtend(False))
                Next
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                Try
                    oJob(oMain, oApp, nIDs)
                    If m_DialogError IsNot Nothing Then Throw New Exception("dialog", m_DialogError)
                Finally
                    oMain.ExitApp()
                End Try
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
    End Sub

    Friend Shared Sub RunKey(ByVal oApp As TVIPCardApplication, ByVal oMain As Form, ByVal sKey As String)
        oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
        Application.DoEvents()
    End Sub

    ''' <summary>Runs oAction on the next modal window shown (the newest, not a message box), then closes it if still open; what it throws fails the job.</summary>
    Friend Sub OnDialog(ByVal oAction As Action(Of Form))
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick,
            Sub()
                Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x.GetType().Name <> "MessageBoxForm")
                If f Is Nothing Then Return
                oTimer.Dispose()
                Try
                    oAction(f)
                Catch ex As Exception
                    m_DialogError = ex
                Finally
                    If f.Visible Then f.Close()
                End Try
            End Sub
        oTimer.Start()
    End Sub

    Friend Shared Function Ctl(Of T As Control)(ByVal f As Control, ByVal sName As String) As T
        Return CType(f.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>A quantity typed into a line as the grid's editor hands it on (validating, then validated).</summary>
    Private Shared Sub TypeQty(ByVal g As NetGrid, ByVal nRow As Integer, ByVal sQty As String)
        Dim nCol As Integer = g.Columns("QtyOrdered").Index
        Dim e As New lbnCommon.ValidatingCellEventArgs(g, nRow, nCol, sQty)
        g.OnCellValidating(e)
        If Not e.Cancel Then g.OnCellValidated(New lbnCommon.CellEventArgs(g, nRow, nCol))
    End Sub

    Private Shared Function Stock(ByVal oApp As TVIPCardApplication, ByVal nProductID As Integer, ByVal nShopID As Integer) As Double
        Dim r As CProductInventoryTbl.CProductInventoryRecord = New CProductInventoryTbl(oApp).NewRecord(lbeRecordState.rsModified)
        r.ProductID = nProductID
        r.ShopID = nShopID
        r.GetDetail()
        Return r.Quantity
    End Function

    Private Shared Function Rows(ByVal oApp As TVIPCardApplication, ByVal sql As String) As DataRow()
        Return oApp.DB.GetDataTable(sql).Rows.Cast(Of DataRow)().ToArray()
    End Function

    ''' <summary>
    ''' InvPurchase: 新增 takes a positive quantity and books the purchase, the selected order's lines show,
    ''' 退货 opens the return form and takes the stock back, 打印单据 prints the selected order's lines only.
    ''' </summary>
    <Fact>
    Public Sub InvPurchase_AddNewSelectReturnAndPrint()
        Dim nNewLines, nPrinted As Integer, sReturnForm As String = "", dStock(1) As Double, oReturn As DataRow() = Nothing
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            RunJob(
                Sub(oMain, oApp, p)
                    RunKey(oApp, oMain, "InvPurchase")
                    Dim oList As VIPCardForms.frmPurchOrderList = Application.OpenForms.OfType(Of VIPCardForms.frmPurchOrderList)().First()
                    Dim oBar As CtlToolBar = Ctl(Of CtlToolBar)(oList, "CtlToolBar1")
                    Dim sWorker As String = oApp.AllUserComboBoxFillItems.GetValue(oApp.CurrentUser.UserID)
                    OnDialog(Sub(f)
                                 CType(f, VIPCardForms.frmPurchOrder).AddProducts({p(0), p(1)})
                                 TypeQty(Ctl(Of NetGrid)(f, "grdDetail"), 0, "2")
                                 Ctl(Of Button)(f, "btnOK").PerformClick()
                                 Ctl(Of CtlTextEditor)(f, "txtVendorID").EditorValue = "V1"
                                 Ctl(Of CtlTextEditor)(f, "txtWorkerID").EditorValue = sWorker
                                 Ctl(Of Button)(f, "btnOK").PerformClick()
                             End Sub)
                    oBar.FindToolStripItem("AddNew").PerformClick()
                    nNewLines = Ctl(Of NetGrid)(oList, "grdDetail").Rows.Count

                    OnDialog(Sub(f)
                                 sReturnForm = f.GetType().Name
                                 CType(f, VIPCardForms.frmRejectedPurchOrder).AddProduct(p(0))
                                 Ctl(Of CtlTextEditor)(f, "txtVendorID").EditorValue = "V1"
                                 Ctl(Of CtlTextEditor)(f, "txtWorkerID").EditorValue = sWorker
                                 Ctl(Of Button)(f, "btnOK").PerformClick()
                             End Sub)
                    oBar.FindToolStripItem("Rejected").PerformClick()
                    oReturn = Rows(oApp, "select h.OrderType, d.QtyOrdered from Purch_OrderHeader h join Purch_OrderDetail d on d.OrderNumber=h.OrderNumber where h.OrderType<>1")
                    dStock = {Stock(oApp, p(0), 1), Stock(oApp, p(1), 1)}

                    ' The newest order (the return, one line) is the selected row.
                    OnDialog(Sub(f)
                                 Dim oTbl As CPurchOrderHeaderTbl = CType(GetType(VIPCardForms.frmPurchOrderList).GetField("m_PurchOrderHeaderTbl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(oList), CPurchOrderHeaderTbl)
                                 nPrinted = oTbl.PurchOrderDetailTbl.Rows.Count
                             End Sub)
                    Ctl(Of NetGrid)(oList, "grdHeader").ContextMenuStrip.Items("prPrintOrder").PerformClick()
                End Sub)
            Assert.Equal({"供应商不能为空！", "要打印当前采购单吗？", "是否继续新增采购单？", "要打印当前退货单吗？", "是否继续新增单？"}, oAnswerer.Texts)
        End Using
        Assert.Equal(2, nNewLines)
        Assert.Equal("frmRejectedPurchOrder", sReturnForm)
        Assert.Single(oReturn)
        Assert.Equal(CInt(VIPCardLibrary.Enums.lbePurchOrderType.Returnment), CInt(oReturn(0)("OrderType")))
        Assert.Equal(-1D, CDec(oReturn(0)("QtyOrdered")))
        Assert.Equal({1.0, 1.0}, dStock)
        Assert.Equal(1, nPrinted)
    End Sub

    ''' <summary>InvInventory: 查询 lists the stock of the product code typed, in the operator's shop.</summary>
    <Fact>
    Public Sub InvInventory_EnquiryListsTheStockOfTheCodeTyped()
        Dim sCodes As String() = Nothing, dQty As Double
        RunJob(
            Sub(oMain, oApp, p)
                Dim oStock As New CProductInventoryTbl(oApp)
                Assert.True(oStock.AddQuantity(p(0), 1, 5) AndAlso oStock.AddQuantity(p(1), 1, 3) AndAlso oStock.AddQuantity(p(1), 2, 7))
                RunKey(oApp, oMain, "InvInventory")
                Dim f As VIPCardForms.frmProductInventoryEnquiry = Application.OpenForms.OfType(Of VIPCardForms.frmProductInventoryEnquiry)().First()
                Ctl(Of CtlSearch)(f, "txtProductCode").Text = "P02"
                CType(Ctl(Of ToolStrip)(f, "ToolStrip1").Items("btnEnquiry"), ToolStripButton).PerformClick()
                Dim g As NetGrid = Ctl(Of NetGrid)(f, "grdDetail")
                sCodes = Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("ProductCode").Value)).ToArray()
                dQty = CDbl(g.Rows(0)("Quantity").Value)
            End Sub)
        Assert.Equal({"P02"}, sCodes)
        Assert.Equal(3.0, dQty)
    End Sub

    ''' <summary>finOutPayment: 付款 needs a vendor first; V1's payment (10 paid, 2.5 adjusted) is saved, listed with its total and lowers what is owed.</summary>
    <Fact>
    Public Sub FinOutPayment_PaysTheVendorAndListsThePaymentWithItsTotal()
        Dim sTotals As String() = Nothing, sFooter As String = "", oOwed As Object = Nothing
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.Yes)
            RunJob(
                Sub(oMain, oApp, p)
                    oApp.DB.ExecSql("update Purch_Vendor set PayAmount=20 where VendorName='V1'")
                    OnDialog(Sub(f)
                                 Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
                                 Ctl(Of Button)(f, "btnPay").PerformClick()
                                 Ctl(Of CtlTextEditor)(f, "txtVendorID").EditorValue = "V1"
                                 OnDialog(Sub(d)
                                              Ctl(Of CtlTextEditor)(d, "txtWorkerID").EditorValue = oApp.AllUserComboBoxFillItems.GetValue(oApp.CurrentUser.UserID)
                                              Ctl(Of CtlTextEditor)(d, "txtPayAmount").EditorValue = "10"
                                              Ctl(Of CtlTextEditor)(d, "txtAdjustAmount").EditorValue = "2.5"
                                              Ctl(Of Button)(d, "OK_Button").PerformClick()
                                          End Sub)
                                 Ctl(Of Button)(f, "btnPay").PerformClick()
                                 Dim g As NetGrid = Ctl(Of NetGrid)(f, "grdPay")
                                 sTotals = Enumerable.Range(0, g.Rows.Count).Select(Function(i) CDbl(g.Rows(i)("TotalPayAmount").Value).ToString()).ToArray()
                                 sFooter = g.ColumnFooters.Text("TotalPayAmount")
                             End Sub)
                    RunKey(oApp, oMain, "finOutPayment")
                    oOwed = oApp.DB.GetDataTable("select PayAmount from Purch_Vendor where VendorName='V1'").Rows(0)(0)
                End Sub)
            Assert.Equal({"请选择供应商！", "真要付款吗？"}, oAnswerer.Texts)
        End Using
        Assert.Equal({"12.5"}, sTotals)
        Assert.Equal("12.50", sFooter)
        Assert.Equal(7.5D, CDec(oOwed))
    End Sub

    ''' <summary>
    ''' InvAdjust: one each of the two products from the first shop to the second (not to itself): the order
    ''' keeps its subtotal 5.70, the incoming copy its negative quantity, and the stock moves.
    ''' </summary>
    <Fact>
    Public Sub InvAdjust_TransferSavesItsTotalsAndMovesTheStock()
        Dim oOrders As DataRow() = Nothing, dStock(3) As Double
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            RunJob(
                Sub(oMain, oApp, p)
                    OnDialog(Sub(f)
                                 CType(f, VIPCardForms.frmPurchAdjustOrder).AddProducts({p(0), p(1)})
                                 Ctl(Of CtlTextEditor)(f, "txtWorkerID").EditorValue = oApp.AllUserComboBoxFillItems.GetValue(oApp.CurrentUser.UserID)
                                 Ctl(Of CtlTextEditor)(f, "txtAdjustOutShopID").EditorValue = oApp.AllShopComboBoxFillItems.GetValue(1)
                                 Ctl(Of CtlTextEditor)(f, "txtAdjustInShopID").EditorValue = oApp.AllShopComboBoxFillItems.GetValue(1)
                                 Ctl(Of Button)(f, "btnOK").PerformClick()
                                 Ctl(Of CtlTextEditor)(f, "txtAdjustInShopID").EditorValue = "B"
                                 Ctl(Of Button)(f, "btnOK").PerformClick()
                             End Sub)
                    RunKey(oApp, oMain, "InvAdjust")
                    oOrders = Rows(oApp, "select OrderType, ShopID, TotalQtyOrdered, SubTotal from Purch_OrderHeader order by OrderType")
                    dStock = {Stock(oApp, p(0), 1), Stock(oApp, p(1), 1), Stock(oApp, p(0), 2), Stock(oApp, p(1), 2)}
                End Sub)
            Assert.Equal({"调出店铺与调入店铺不能相同！", "要打印当前调拨单吗？"}, oAnswerer.Texts)
        End Using
        Assert.Equal(2, oOrders.Length)
        Assert.Equal({"3 2 2 5.7", "6 1 -2 -5.7"}, oOrders.Select(Function(r) String.Join(" ", CInt(r(0)), CInt(r(1)), CDec(r(2)).ToString("0.##"), CDec(r(3)).ToString("0.##"))).ToArray())
        Assert.Equal({-1.0, -1.0, 1.0, 1.0}, dStock)
    End Sub
End Class
