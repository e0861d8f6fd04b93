Imports System.Linq
Imports beldeLio
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Products
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>A vendor payment's balance and the points exchanges, each run from its menu key in the logged-on main window.</summary>
Public Class VendorPaymentAndExchangeTests

    ''' <summary>finOutPayment: V1 owes 20; 3 paid with −5 adjusted settles −2, so V1 owes 22 (as the payment row's TotalPayAmount counts it).</summary>
    <Fact>
    Public Sub PurchPay_NegativeAdjustmentRaisesWhatIsOwed()
        Dim oJobs As New PurchaseAndStockJobTests, oOwed As Object = Nothing
        oJobs.RunJob(
            Sub(oMain, oApp, p)
                oApp.DB.ExecSql("update Purch_Vendor set PayAmount=20 where VendorName='V1'")
                Using oAnswerer As New MsgBoxAnswerer(DialogResult.Yes)
                    oJobs.OnDialog(Sub(f)
                                       PurchaseAndStockJobTests.Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
                                       PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(f, "txtVendorID").EditorValue = "V1"
                                       oJobs.OnDialog(Sub(d)
                                                          PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(d, "txtWorkerID").EditorValue = oApp.AllUserComboBoxFillItems.GetValue(oApp.CurrentUser.UserID)
                                                          PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(d, "txtPayAmount").EditorValue = "3"
                                                          PurchaseAndStockJobTests.Ctl(Of CtlTextEditor)(d, "txtAdjustAmount").EditorValue = "-5"
                                                          PurchaseAndStockJobTests.Ctl(Of Button)(d, "OK_Button").PerformClick()
                                                      End Sub)
                                       PurchaseAndStockJobTests.Ctl(Of Button)(f, "btnPay").PerformClick()
                                   End Sub)
                    PurchaseAndStockJobTests.RunKey(oApp, oMain, "finOutPayment")
                    Assert.Equal({"真要付款吗？"}, oAnswerer.Texts)
                End Using
                oOwed = oApp.DB.GetDataTable("select PayAmount from Purch_Vendor where VendorName='V1'").Rows(0)(0)
            End Sub, False)
        Assert.Equal(22D, CDec(oOwed))
    End Sub

    ''' <summary>opScoreExchangeMoney: 200 of 1000 points cashed out, the window stops (结帐后是否设置为停用状态); F3 then books nothing more.</summary>
    <Fact>
    Public Sub ScoreExchangeMoney_F3OnTheStoppedWindowPaysOnce()
        Assert.Equal("800,1", F3AfterCheckOut(Of VIPCardForms.frmScoreExchangeMoney)("opScoreExchangeMoney", "txtCostScoreQty", "StoredScoreQty"))
    End Sub

    ''' <summary>opScoreExchangeStoredVal: as above for points turned into stored value.</summary>
    <Fact>
    Public Sub ScoreExchangeStoredVal_F3OnTheStoppedWindowExchangesOnce()
        Assert.Equal("800,1", F3AfterCheckOut(Of VIPCardForms.frmScoreExchangeStoredVal)("opScoreExchangeStoredVal", "txtCostScoreQty", "StoredScoreQty"))
    End Sub

    ''' <summary>opStoredValExchangeMoney: as above for 20 of 100 stored value cashed out.</summary>
    <Fact>
    Public Sub StoredValExchangeMoney_F3OnTheStoppedWindowPaysOnce()
        Assert.Equal("80,1", F3AfterCheckOut(Of VIPCardForms.frmStoredValExchangeMoney)("opStoredValExchangeMoney", "txtTakeOutMoney", "StoredValueAmount"))
    End Sub

    ''' <summary>opScoreExchangeGift: 杯子 (100 points) and 雨伞 (150), −1 typed for 雨伞 is refused; the exchange takes 250 points and one of each.</summary>
    <Fact>
    Public Sub ScoreExchangeGift_NegativeQuantityIsRefused()
        Dim sScore As String = "", sStock As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = CheckoutJobTests.RunJob("opScoreExchangeGift",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = CheckoutJobTests.NewMember(oApp, "C01", 0, 500)
                    Dim oCateg As TRecordBase = New CGiftCategoryTbl(oApp).NewRecord(lbeRecordState.rsAdded)
                    oCateg.FieldValue("CategoryName") = "日用"
                    Assert.True(oCateg.SubmitExtend(False))
                    For Each o As Tuple(Of String, Integer) In {Tuple.Create("杯子", 100), Tuple.Create("雨伞", 150)}
                        Dim g As TRecordBase = New CGiftTbl(oApp, False).NewRecord(lbeRecordState.rsAdded)
                        g.FieldValue("ShopID") = oApp.OpShopID : g.FieldValue("GiftCategoryID") = oCateg.FieldValue("GiftCategoryID") : g.FieldValue("GiftName") = o.Item1
                        g.FieldValue("NeedScoreQty") = o.Item2 : g.FieldValue("MaxExchangeQty") = 5 : g.FieldValue("Quantity") = 10
                        Assert.True(g.SubmitExtend(False))
                    Next
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmScoreExchangeGift)(
                        Sub(f)
                            CheckoutJobTests.ReadCard(f, "C01")
                            Dim tv As TreeView = CType(f.Controls.Find("tvLeft", True)(0), TreeView)
                            For Each n As TreeNode In tv.Nodes.Cast(Of TreeNode)().Where(Function(x) x.Text = "日用").SelectMany(Function(x) x.Nodes.Cast(Of TreeNode)()).ToArray()
                                tv.SelectedNode = n
                                f.GetType().GetMethod("tvLeft_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {tv, EventArgs.Empty})
                            Next
                            Dim gd As NetGrid = CheckoutJobTests.Grid(f, "grdDetail")
                            Dim nCol As Integer = gd.Columns("QtyOrdered").Index
                            Dim e As New lbnCommon.ValidatingCellEventArgs(gd, 1, nCol, "-1")
                            gd.OnCellValidating(e)
                            If Not e.Cancel Then gd.OnCellValidated(New lbnCommon.CellEventArgs(gd, 1, nCol))
                            CheckoutJobTests.Click(f, "btnCheckOut")
                            sScore = CheckoutJobTests.Scalar(oApp, "select StoredScoreQty from Sales_MemberData where MemberID=" & oMember.MemberID)
                            sStock = CheckoutJobTests.Scalar(oApp, "select list(cast(Quantity as integer), ',') from (select Quantity from Prod_Gift order by GiftID)")
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
        End Using
        Assert.Equal(250.0, Val(sScore))   ' 500 - 100 - 150
        Assert.Equal("9,9", sStock)
    End Sub

    ''' <summary>
    ''' With the window set to stop after a checkout, reads card C01 (1000 points, 100 stored value), checks out 200 (20 stored
    ''' value) typed into sBox, then presses F3 on the stopped window; the member's sColumn and the count of exchange orders.
    ''' </summary>
    Private Shared Function F3AfterCheckOut(Of T As Form)(ByVal sKey As String, ByVal sBox As String, ByVal sColumn As String) As String
        Dim sResult As String = ""
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                Dim oMember As CMemberTbl.CMemberRecord = CheckoutJobTests.NewMember(oApp, "C01", 100, 1000)
                oApp.DB.ExecSql("update Sys_CoreParameter set ParamValue='1' where ParamName='结帐后是否设置为停用状态'")
                oApp.CoreParameter.Refresh()
                CheckoutJobTests.WhenShown(Of T)(
                    Sub(f)
                        CheckoutJobTests.ReadCard(f, "C01")
                        SystemJobTests.Editor(f, sBox).EditorValue = If(sColumn = "StoredValueAmount", "20", "200")
                        CheckoutJobTests.Click(f, "btnCheckOut")
                        f.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.F3)})
                        Application.DoEvents()
                        sResult = CInt(Val(CheckoutJobTests.Scalar(oApp, "select " & sColumn & " from Sales_MemberData where MemberID=" & oMember.MemberID))) &
                            "," & CheckoutJobTests.Scalar(oApp, "select count(*) from Sales_OrderHeader")
                        f.Close()
                    End Sub)
                SystemJobTests.RunKey(oApp, oMain, sKey)
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Return sResult
    End Function
End Class
