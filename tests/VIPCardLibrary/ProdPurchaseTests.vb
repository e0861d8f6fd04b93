Imports FirebirdSql.Data.FirebirdClient
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Purchase
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Stock, vendor balance and gift rules of the Products and Purchase tables, on a fresh database
''' from the shipped script, logged on as the seeded administrator (shop 1).
''' </summary>
Public Class ProdPurchaseTests
    Implements IDisposable

    Private ReadOnly m_DBFile As String
    Private ReadOnly m_Ini As String

    Public Sub New()
        m_DBFile = TestDB.CreateFreshDB()
        m_Ini = IO.Path.GetTempFileName()
        IO.File.WriteAllText(m_Ini, "[DBInfo]" & vbLf & "Server=127.0.0.1" & vbLf & "DBFile=" & m_DBFile & vbLf)
        g_App = Nothing
        InitApp()
        g_App.ReadDBPath(m_Ini)
        Exec("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID) values (2, 1, 'B', 1)")
        Assert.True(mdlMain.ConnectToServer(""))
        Assert.True(g_App.Logon(1, "admin", "admin"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If g_App IsNot Nothing AndAlso g_App.DB IsNot Nothing Then g_App.DB.Close()
        g_App = Nothing
        TestDB.DropDB(m_DBFile)
        IO.File.Delete(m_Ini)
    End Sub

    Private Sub Exec(ByVal sql As String)
        Using cn As New FbConnection(TestDB.ConnectionString(m_DBFile))
            cn.Open()
            Using cmd As New FbCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Function NewProduct(ByVal sCode As String, ByVal dPrice As Double, Optional ByVal eType As lbeProductType = lbeProductType.Product) As Integer
        Dim oTbl As New CProductTbl(g_App, eType, False)
        Dim r As CProductTbl.CProductRecord = oTbl.NewRecord()
        r.ProductCode = sCode
        r.ProductName = sCode
        r.PurchasePrice = dPrice
        Assert.True(r.SubmitExtend(False))
        Return r.ProductID
    End Function

    Private Function Stock(ByVal nProductID As Integer, ByVal nShopID As Integer) As Double
        Dim r As CProductInventoryTbl.CProductInventoryRecord = New CProductInventoryTbl(g_App).NewRecord(lbeRecordState.rsModified)
        r.ProductID = nProductID
        r.ShopID = nShopID
        r.GetDetail()
        Return r.Quantity
    End Function

    ''' <summary>An order as the purchase forms save it: header, then its lines, in one transaction.</summary>
    Private Function SaveOrder(ByVal eType As lbePurchOrderType, ByVal nShopID As Integer, ByVal nVendorID As Integer, ByVal nProductID As Integer, ByVal dQty As Double) As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord
        Dim oTbl As New CPurchOrderHeaderTbl(g_App, True)
        Dim h As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord = oTbl.NewRecord()
        oTbl.CurRecord = h
        h.OrderType = eType
        h.ShopID = nShopID
        h.VendorID = nVendorID
        Dim p As CProductTbl.CProductRecord = New CProductTbl(g_App).NewRecord(lbeRecordState.rsModified)
        p.ProductID = nProductID
        Assert.True(p.GetDetail())
        Dim d As CPurchOrderDetailTbl.CPurchOrderDetailRecord = oTbl.PurchOrderDetailTbl.NewRecord()
        d.CopyDataFromProduct(p)
        d.QtyOrdered = dQty
        d.PurchaseOrderLineID = 1
        d.CalculateFts()
        oTbl.PurchOrderDetailTbl.Rows.AddObject(d)
        h.CalcTotal()
        g_App.DB.BeginTransaction()
        h.SubmitExtend(False)
        oTbl.PurchOrderDetailTbl.SaveAllRecords()
        Assert.Equal(0, g_App.DB.Errors.Count)
        g_App.DB.CommitTransaction()
        Return h
    End Function

    <Fact>
    Public Sub PurchaseInReturnAndTransfer_MoveStockOfTheOrdersShop_VendorOwesTheTotals()
        Dim nA As Integer = NewProduct("A01", 2.5)
        Dim oVendors As New CVendorTbl(g_App, lbeVendorType.Supplier, True)
        Dim v As CVendorTbl.CVendorRecord = oVendors.NewRecord()
        v.FieldValue("VendorName") = "V"
        Assert.True(v.SubmitExtend(False))

        Dim h As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord = SaveOrder(lbePurchOrderType.Order, 1, v.VendorID, nA, 10)
        Assert.Equal(25.0, h.TotalDue)
        g_App.DB.BeginTransaction()
        Assert.True(v.UpdateCoreData(h.TotalDue))
        Assert.True(v.UpdateCoreData(-5))
        g_App.DB.CommitTransaction()
        Assert.Equal(10.0, Stock(nA, 1))

        SaveOrder(lbePurchOrderType.Returnment, 1, v.VendorID, nA, -3)
        Assert.Equal(7.0, Stock(nA, 1))

        ' A transfer of 2 from shop 1 to shop 2: the Adjust order on the receiving shop, the
        ' AdjustIn copy with the negative quantity on the sending shop.
        SaveOrder(lbePurchOrderType.Adjust, 2, 0, nA, 2)
        SaveOrder(lbePurchOrderType.AdjustIn, 1, 0, nA, -2)
        Assert.Equal(5.0, Stock(nA, 1))
        Assert.Equal(2.0, Stock(nA, 2))

        Dim v2 As CVendorTbl.CVendorRecord = oVendors.NewRecord(lbeRecordState.rsModified)
        v2.VendorID = v.VendorID
        Assert.True(v2.GetDetail())
        Assert.Equal(20.0, v2.PayAmount)

        ' The purchase enquiries read the stored lines: the adjustment list sees the one Adjust order.
        Dim oAdjust As New CPurchOrderHeaderTbl(g_App, lbePurchOrderType.PurchAdjustment, False)
        oAdjust.LoadFromTable()
        Assert.Equal(1, oAdjust.Rows.Count)
        Dim oSum As New CPurchToalEnquiry(New CPurchOrderHeaderTbl(g_App, lbePurchOrderType.Order, False), CPurchToalEnquiry.lbeGroupByOption.ProductSum)
        oSum.UserFilterWhere = "c.ProductCode='A01'"
        Dim t As DataTable = oSum.GetDataTable()
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(10.0, CDbl(t.Rows(0)("QtyOrdered")))
        Dim oFlow As New CPurchFlowEnquiry(New CPurchOrderHeaderTbl(g_App, lbePurchOrderType.Order, True), 1)
        oFlow.UserFilterWhere = "a.TotalQtyOrdered>=5"
        t = oFlow.GetDataTable()
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("V", CStr(t.Rows(0)("VendorName")))
    End Sub

    <Fact>
    Public Sub ConsumeQuantity_LowersStockAndSetComponents_OnlyWhenTheStockIsKept()
        Dim nA As Integer = NewProduct("A01", 1)
        Dim nB As Integer = NewProduct("B01", 1)
        Dim nSet As Integer = NewProduct("S01", 0, lbeProductType.SetProduct)
        Dim oSets As New CProductTbl(g_App, lbeProductType.SetProduct, False)
        oSets.CurRecord = oSets.NewRecord(lbeRecordState.rsModified)
        oSets.CurRecord.FieldValue("ProductID") = nSet
        For Each x As Integer() In {New Integer() {nA, 2}, New Integer() {nB, 1}}
            Dim r As CProductSetProductTbl.CProductSetProductRecord = oSets.ProductSetProductTbl.NewRecord()
            r.ProductID = x(0)
            r.Qty = x(1)
            oSets.ProductSetProductTbl.Rows.AddObject(r)
        Next
        Assert.True(oSets.ProductSetProductTbl.SaveAllRecords())

        Exec("update Sys_Registry set StopProductInventory=1 where RegisterID=1")
        Assert.True(g_App.Logon(1, "admin", "admin"))
        Dim oInv As New CProductInventoryTbl(g_App)
        Assert.True(oInv.ConsumeQuantity(nA, 1, 1))
        Assert.True(oInv.ConsumeQuantity(nSet, 1, 3))
        Assert.Equal(-7.0, Stock(nA, 1))
        Assert.Equal(-3.0, Stock(nB, 1))

        Exec("update Sys_Registry set StopProductInventory=0 where RegisterID=1")
        Assert.True(g_App.Logon(1, "admin", "admin"))
        Assert.True(New CProductInventoryTbl(g_App).ConsumeQuantity(nA, 1, 5))
        Assert.Equal(-7.0, Stock(nA, 1))
    End Sub

    <Fact>
    Public Sub Stocktaking_ListsTheShopsStock_AdjustWritesHistoryAndStock_WarningBelowSafetyLevel()
        Dim nA As Integer = NewProduct("A01", 1)
        Dim nB As Integer = NewProduct("B01", 1)
        Exec("update Prod_Product set SafetyStockLevel=5 where ProductID=" & nA)
        Assert.True(New CProductInventoryTbl(g_App).AddQuantity(nA, 2, 9))

        Dim oView As New CProductWithCategoryView(g_App)
        Dim oList As New CProductInvEnquiryForAdjust(oView, 2)
        oList.UserFilterWhere = oList.GetProductFilterWhere("A0")
        Dim t As DataTable = g_App.DB.GetDataTable(oList.GetSelectAllSql())
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(9.0, CDbl(t.Rows(0)("Quantity")))
        Assert.Equal(2, CInt(t.Rows(0)("ShopID")))

        ' As frmInvCheckOutAdjust saves a count of 4: history first, then the stock row.
        Dim oInv As CProductInventoryTbl.CProductInventoryRecord = New CProductInventoryTbl(g_App, True).NewRecord(lbeRecordState.rsModified)
        oInv.ProductID = nA
        oInv.ShopID = 2
        Dim h As CInventoryAdjustHistoryTbl.CInventoryAdjustHistoryRecord = New CInventoryAdjustHistoryTbl(g_App, False).NewRecord()
        h.ProductID = nA
        h.ShopID = 2
        h.QtyBeforeAdjust = 9
        h.QtyAfterAdjust = 4
        h.QtyAdjusted = h.QtyAfterAdjust - h.QtyBeforeAdjust
        If oInv.GetDetail() Then oInv.SetModified() Else oInv.SetAdded()
        oInv.Quantity = h.QtyAfterAdjust
        Assert.True(h.SubmitExtend(False))
        Assert.True(oInv.SubmitExtend(False))
        Assert.Equal(4.0, Stock(nA, 2))
        Assert.Equal(-5.0, CDbl(g_App.DB.GetDataTable("select QtyAdjusted from Prod_InventoryAdjustHistory").Rows(0)(0)))

        Dim oWarn As New CProductWarningEnquiry(New CProductTbl(g_App, lbeProductType.Product, False))
        oWarn.UserFilterWhere = "c.ShopID=2"
        t = g_App.DB.GetDataTable(oWarn.GetSelectAllSql())
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("A01", CStr(t.Rows(0)("ProductCode")))
    End Sub

    <Fact>
    Public Sub ShopLimits_CategoryShopsAndSetShopsAreSavedPerOwner_SpecialPriceSells()
        Dim oCats As New CProductCategoryTbl(g_App, True)
        Dim ids As New List(Of Integer)
        For Each bLimited As Boolean In {False, True, True}
            Dim c As CProductCategoryTbl.CProductCategoryRecord = oCats.NewRecord()
            c.FieldValue("CategoryName") = "C" & ids.Count
            c.FieldValue("AllowShopLimited") = If(bLimited, 1, 0)
            Assert.True(c.SubmitExtend(False))
            ids.Add(c.CategoryID)
        Next
        Dim oLimited As CProductCategoryTbl.CProductCategoryRecord = oCats.NewRecord(lbeRecordState.rsModified)
        oLimited.CategoryID = ids(1)
        oLimited.CategoryShopTbl.LoadFromSortedList(New SortedList(Of Integer, String) From {{2, "B"}})
        oLimited.CategoryShopTbl.EmptyByOwner()
        Assert.True(oLimited.CategoryShopTbl.SaveAllRecords())
        Dim oShop2 As TIntKeyValueList = oCats.GetShopCategoryIDItems(2)
        Assert.True(oShop2.ContainsKey(ids(0)) AndAlso oShop2.ContainsKey(ids(1)) AndAlso Not oShop2.ContainsKey(ids(2)))
        Assert.Equal(1, oCats.GetShopCategoryIDItems(1).Count)

        Dim nSet As Integer = NewProduct("S01", 0, lbeProductType.SetProduct)
        Dim oSets As New CProductTbl(g_App, lbeProductType.SetProduct, False)
        oSets.CurRecord = oSets.NewRecord(lbeRecordState.rsModified)
        oSets.CurRecord.FieldValue("ProductID") = nSet
        oSets.ProductSetShopTbl.LoadFromSortedList(New SortedList(Of Integer, String) From {{1, "A"}, {2, "B"}})
        Assert.True(oSets.ProductSetShopTbl.SaveAllRecords())
        Assert.Equal(New Integer() {1, 2}, oSets.ProductSetShopTbl.GetShopIDSortedList().Keys.ToArray())
        Assert.Equal("B", oSets.ProductSetShopTbl.GetShopIDSortedList()(2))
        oSets.LoadFromTable()
        Assert.Equal(1, oSets.Rows.Count)

        Dim p As CProductTbl.CProductRecord = New CProductTbl(g_App).NewRecord()
        p.ProductCode = "P1"
        p.SalePrice = 10
        p.FieldValue("SP_SpecialPrice") = 7.5
        p.AdjustSpecialProductSalesPrice()
        Assert.Equal(10.0, p.SalePrice)
        p.FieldValue("SP_IsSpecialProduct") = 1
        p.AdjustSpecialProductSalesPrice()
        Assert.Equal(7.5, p.SalePrice)
    End Sub

    <Fact>
    Public Sub ProductMentionSteps_SavedAgainFromTheGrid_ReplaceTheStoredSteps()
        Dim oTbl As New CProductTbl(g_App)
        oTbl.CurRecord = oTbl.NewRecord(lbeRecordState.rsModified)
        oTbl.CurRecord.FieldValue("ProductID") = NewProduct("A01", 1)
        Dim grd As New beldeLio.NetGrid
        For n As Integer = 1 To 2
            oTbl.ProductMentionTbl.FillGrid(grd)
            Dim r As TRecordBase = oTbl.ProductMentionTbl.NewRecord()
            r.FieldValue("MentionName") = "M" & n
            r.SetValuesToGridRow(grd.Rows.Add())
            ' As frmProduct saves: the grid's rows replace the stored ones.
            oTbl.ProductMentionTbl.LoadFromGrid(grd)
            oTbl.ProductMentionTbl.SetLineNumbers()
            Assert.True(oTbl.ProductMentionTbl.PutToRecycleByOwner())
            Assert.True(oTbl.ProductMentionTbl.SaveAllRecords())
        Next
        Dim oSteps As CProductMentionTblEx = New CProductMentionDict(oTbl).SafeAdd(CInt(oTbl.CurRecord.FieldValue("ProductID")))
        Assert.Equal(New String() {"M1", "M2"}, Enumerable.Range(0, oSteps.Rows.Count).Select(Function(i) CStr(oSteps.Rows(i).FieldValue("MentionName"))).ToArray())
    End Sub

    <Fact>
    Public Sub GiftExchange_TakesStockAndCountsPerMember_RefusesMoreThanTheStock()
        Dim oGifts As New CGiftTbl(g_App, True)
        Dim g As CGiftTbl.CGiftRecord = oGifts.NewRecord()
        g.FieldValue("GiftName") = "Cup"
        g.FieldValue("NeedScoreQty") = 100
        g.FieldValue("MaxExchangeQty") = 5
        g.FieldValue("Quantity") = 3
        Assert.True(g.SubmitExtend(False))
        Assert.Equal(g.GiftID, oGifts.GetGiftID(g.GiftID))
        Assert.Equal(0, oGifts.GetGiftID(g.GiftID + 1))

        Dim oQty As New CMemberGiftQtyTbl(g_App, False)
        g_App.DB.BeginTransaction()
        Assert.True(g.UpdateCoreData(2))
        Assert.True(CType(oQty.NewRecord(lbeRecordState.rsUnknown), CMemberGiftQtyTbl.CMemberGiftQtyRecord).AddConsumedQty(7, g.GiftID, 2))
        Assert.True(CType(oQty.NewRecord(lbeRecordState.rsUnknown), CMemberGiftQtyTbl.CMemberGiftQtyRecord).AddConsumedQty(7, g.GiftID, 1))
        g_App.DB.CommitTransaction()
        Assert.Equal(1.0, g.Quantity)
        Dim q As CMemberGiftQtyTbl.CMemberGiftQtyRecord = oQty.NewRecord(lbeRecordState.rsModified)
        q.MemberID = 7
        q.GiftID = g.GiftID
        Assert.True(q.GetDetail())
        Assert.Equal(3.0, q.CurrentQty)
        q.MemberID = 8
        Assert.False(q.GetDetail())
        Assert.Equal(0.0, q.CurrentQty)

        g_App.DB.BeginTransaction()
        Assert.False(g.UpdateCoreData(2))
        Assert.True(g_App.DB.HasError)
        Assert.Equal(2102, g_App.DB.Errors(0).ID)
        g_App.DB.RollbackTransaction()
        Assert.True(g.GetDetail())
        Assert.Equal(1.0, g.Quantity)
    End Sub
End Class
