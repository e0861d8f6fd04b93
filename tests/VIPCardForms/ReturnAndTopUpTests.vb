Imports System.Linq
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Returns, quick top-up and the product sales lines, each run from its menu key in the logged-on main window.</summary>
Public Class ReturnAndTopUpTests
    ''' <summary>opMemberRejected: of an order of 2 × P01 and 1 × P02, 1 × P01 returned, then the rest; a third 退货 of the same lines books nothing.</summary>
    <Fact>
    Public Sub MemberRejected_AFullyReturnedOrderIsNotReturnedAgain()
        Dim nLines As Integer = -1, sRejected As String = "", sOrders As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = CheckoutJobTests.RunJob("opMemberRejected",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = CheckoutJobTests.NewMember(oApp, "C01", 100, 100)
                    CheckoutJobTests.NewConsumption(oApp, oMember, CheckoutJobTests.NewProduct(oApp, "P01", 10), 2, CheckoutJobTests.NewProduct(oApp, "P02", 20), 1)
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberRejected)(
                        Sub(f)
                            CheckoutJobTests.ReadCard(f, "C01")
                            Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grdDetail")
                            g.Rows(0)("ProductSelected").Value = True
                            g.Rows(0)("CurQtyRejected").Value = 1
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(Sub(d) CheckoutJobTests.Click(d, "btnOK"))
                            CheckoutJobTests.Click(f, "btnCheckOut")
                            g = CheckoutJobTests.Grid(f, "grdDetail")
                            For i As Integer = 0 To g.Rows.Count - 1
                                g.Rows(i)("ProductSelected").Value = True
                                g.Rows(i)("CurQtyRejected").Value = 1
                            Next
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(Sub(d) CheckoutJobTests.Click(d, "btnOK"))
                            CheckoutJobTests.Click(f, "btnCheckOut")
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(
                                Sub(d)
                                    CheckoutJobTests.Click(d, "btnOK")
                                    If d.Visible Then d.Close()
                                End Sub)
                            CheckoutJobTests.Click(f, "btnCheckOut")
                            nLines = CheckoutJobTests.Grid(f, "grdDetail").Rows.Count
                            sRejected = CheckoutJobTests.Scalar(oApp, "select list(q) from (select cast(QtyRejected as integer) as q from Sales_OrderDetail d join Sales_OrderHeader h on h.OrderID=d.OrderID where h.OrderType=" & CInt(Enums.lbeSalesOrderType.Consume) & " order by d.ProductCode)")
                            sOrders = CheckoutJobTests.Scalar(oApp, "select count(*) from Sales_OrderHeader where OrderType=" & CInt(Enums.lbeSalesOrderType.退货单))
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"退货成功", "退货成功", "请先选择要退货的单据！"}, oAnswerer.Texts)
        End Using
        Assert.Equal(0, nLines)
        Assert.Equal("2,1", sRejected)
        Assert.Equal("2", sOrders)
    End Sub

    ''' <summary>opMemberRejected with the cash drawer on the customer display's serial port: 开钱箱 opens it through that port, not through LPT1.</summary>
    <Fact>
    Public Sub MemberRejected_DrawerOnTheSerialPortOpensThere()
        Dim sLpt As String = "-", sSerial As String = ""
        Dim oError As Exception = CheckoutJobTests.RunJob("opMemberRejected",
            Sub(oApp)
                oApp.DB.ExecSql("insert into Sys_HardwareSetting (RegisterID, ComputerName, MoneyBoxEnabled, MoneyBoxStartBy, CustomerDisplayPortNum, CustomerDisplayBaudRate) values (1, '" & Environment.MachineName & "', 1, " & CInt(Enums.lbeHardwareType.串口) & ", 2, 9600)")
                VIPCardHardwareLib.lbnDevices.LPT.LastPort = ""
                VIPCardHardwareLib.lbnDevices.Display.TCustomerDisplayFunc.LastCommand = ""
                CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberRejected)(
                    Sub(f)
                        CheckoutJobTests.Click(f, "btnOpenMoneyBox")
                        sLpt = VIPCardHardwareLib.lbnDevices.LPT.LastPort
                        sSerial = VIPCardHardwareLib.lbnDevices.Display.TCustomerDisplayFunc.LastCommand
                        f.Close()
                    End Sub)
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("", sLpt)
        Assert.Equal("OpenMoneyBox:@COM2,9600", sSerial)
    End Sub

    ''' <summary>opMemberStoreVal with 会员充值模式 快捷筐值: the quick page shows; 充值 without an amount is refused, 200 at 10 % stores 220.</summary>
    <Fact>
    Public Sub MemberStoreVal_QuickPageShowsInQuickMode()
        Dim bShown As Boolean, sTotal As String = "", sValue As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = CheckoutJobTests.RunJob("opMemberStoreVal",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = CheckoutJobTests.NewMember(oApp, "C01", 0, 100)
                    oApp.DB.ExecSql("update Sys_CoreParameter set ParamValue='" & CInt(Enums.lbeMemberStoreMode.快捷筐值) & "' where ParamName='会员充值模式'")
                    oApp.DB.ExecSql("insert into Sales_MemberGradeQuickStore (MemberGradeID, LineNumber, RegisterID, StoredValueAmountFrom, StoredValueAmountTo, GivePercent) values (1, 1, 1, 100, 1000, 10)")
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmGetMemberRecord)(Sub(g) CheckoutJobTests.FillAndClick(g, "txtCardNo", "C01", "OK_Button"))
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberStoreValue)(
                        Sub(f)
                            Dim oAmount As CtlTextEditor = CType(f.Controls.Find("txtStoredValueAmountFrom", True)(0), CtlTextEditor)
                            bShown = oAmount.Visible
                            CheckoutJobTests.Click(f, "btnStore")
                            oAmount.EditorValue = "200"
                            sTotal = CStr(CType(f.Controls.Find("txtTotalAmount", True)(0), CtlTextEditor).EditorValue)
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                            CheckoutJobTests.Click(f, "btnStore")
                            sValue = CheckoutJobTests.Scalar(oApp, "select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID)
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"请输入充值金额！"}, oAnswerer.Texts.Take(1))
        End Using
        Assert.True(bShown)
        Assert.Equal("220 元", sTotal)
        Assert.Equal(220.0, Val(sValue))
    End Sub

    ''' <summary>opMemberStoreVal with 会员充值模式 批量充值: only the rule page shows.</summary>
    <Fact>
    Public Sub MemberStoreVal_RulePageShowsInBatchMode()
        Dim aPages As String() = {}
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = CheckoutJobTests.RunJob("opMemberStoreVal",
                Sub(oApp)
                    CheckoutJobTests.NewMember(oApp, "C01", 0, 100)
                    oApp.DB.ExecSql("update Sys_CoreParameter set ParamValue='" & CInt(Enums.lbeMemberStoreMode.批量充值) & "' where ParamName='会员充值模式'")
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmGetMemberRecord)(Sub(g) CheckoutJobTests.FillAndClick(g, "txtCardNo", "C01", "OK_Button"))
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberStoreValue)(
                        Sub(f)
                            aPages = CType(f.Controls.Find("TabControl1", True)(0), TabControl).TabPages.Cast(Of TabPage)().Select(Function(t) t.Text).ToArray()
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
        End Using
        Assert.Equal({"规则充值"}, aPages)
    End Sub

    ''' <summary>rptConsumeReport tab 4: the sales lines of P01 and P02 each name their product; a product filter keeps P02's.</summary>
    <Fact>
    Public Sub ConsumeReport_ProductLinesNameTheirProduct()
        Dim sCodes As String = "", sNames As String = "", sFiltered As String = ""
        Dim oError As Exception = CheckoutJobTests.RunJob("rptConsumeReport",
            Sub(oApp) CheckoutJobTests.NewConsumption(oApp, CheckoutJobTests.NewMember(oApp, "C01", 100, 100), CheckoutJobTests.NewProduct(oApp, "P01", 10), 2, CheckoutJobTests.NewProduct(oApp, "P02", 20), 1),
            oAfter:=Sub(oApp)
                Dim f As VIPCardForms.frmConsumeReport = Application.OpenForms.OfType(Of VIPCardForms.frmConsumeReport)().First()
                CType(f.Controls.Find("TabControl1", True)(0), TabControl).SelectedIndex = 4
                Application.DoEvents()
                CType(f.Controls.Find("txtShopID4", True)(0), CtlTextEditor).EditorValue = ""
                ReportJobTests.Click(f, "CtlPrintButtons4", "查询")
                Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grd4")
                sCodes = String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("ProductCode").Value)).OrderBy(Function(x) x))
                sNames = String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("ProductName").Value)).OrderBy(Function(x) x))
                CType(f.Controls.Find("txtProductFrom4", True)(0), CtlTextEditor).EditorValue = "P02"
                ReportJobTests.Click(f, "CtlPrintButtons4", "查询")
                g = CheckoutJobTests.Grid(f, "grd4")
                sFiltered = String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("ProductName").Value)))
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("P01,P02", sCodes)
        Assert.Equal("品P01,品P02", sNames)
        Assert.Equal("品P02", sFiltered)
    End Sub
End Class
