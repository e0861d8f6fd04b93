Imports VIPCardLibrary
Imports VIPCardLibrary.Sales

''' <summary>Jobs run from their menu key in the logged-on main window.</summary>
Public Class RefundCashAndCardPartTests
    ''' <summary>
    ''' opMemberRejected: of an order of 2 × P01 and 1 × P02 paid from the card (100 - 40), 1 × P01 (10) returned as 现金
    ''' with 6 typed (or -6): the order books 6 cash and 4 to the card, and the card gets 4.
    ''' </summary>
    <Theory>
    <InlineData("6")>
    <InlineData("-6")>
    Public Sub MemberRejected_CashPartAndCardPartMakeTheRefund(ByVal sTyped As String)
        Dim sCash As String = "", sCard As String = "", sValue As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = CheckoutJobTests.RunJob("opMemberRejected",
                Sub(oApp)
                    Dim oMember As CMemberTbl.CMemberRecord = CheckoutJobTests.NewMember(oApp, "C01", 100, 0)
                    CheckoutJobTests.NewConsumption(oApp, oMember, CheckoutJobTests.NewProduct(oApp, "P01", 10), 2, CheckoutJobTests.NewProduct(oApp, "P02", 20), 1)
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberRejected)(
                        Sub(f)
                            CheckoutJobTests.ReadCard(f, "C01")
                            Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(f, "grdDetail")
                            g.Rows(0)("ProductSelected").Value = True
                            g.Rows(0)("CurQtyRejected").Value = 1
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment_Rejected)(
                                Sub(d)
                                    CType(d.Controls.Find("RadioButton2", True)(0), RadioButton).Checked = True
                                    d.Controls.Find("txtMoneyPay2_4", True)(0).Text = sTyped
                                    CheckoutJobTests.Click(d, "btnOK")
                                End Sub)
                            CheckoutJobTests.Click(f, "btnCheckOut")
                            Dim sWhere As String = " from Sales_OrderHeader where OrderType=" & CInt(Enums.lbeSalesOrderType.退货单)
                            sCash = CheckoutJobTests.Scalar(oApp, "select Payment_Cash" & sWhere)
                            sCard = CheckoutJobTests.Scalar(oApp, "select Payment_StoredVal" & sWhere)
                            sValue = CheckoutJobTests.Scalar(oApp, "select StoredValueAmount from Sales_MemberData where MemberID=" & oMember.MemberID)
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"退货成功"}, oAnswerer.Texts)
        End Using
        Assert.Equal(-6.0, Val(sCash))
        Assert.Equal(-4.0, Val(sCard))
        Assert.Equal(64.0, Val(sValue))   ' 100 - 40 paid + 4 back to the card
    End Sub
End Class
