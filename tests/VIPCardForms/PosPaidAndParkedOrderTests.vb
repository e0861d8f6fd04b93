Imports System.Linq
Imports beldeLio

''' <summary>
''' The POS consumption window run from the logged-on main window with member C01 (100
''' stored value), goods P01 (10) and P02 (20), the sales workers 小王 and 小李 and a 10 % commission rule.
''' </summary>
Public Class PosPaidAndParkedOrderTests
    ''' <summary>opPosConsume: P01 paid by checkout; F7 on the paid order shown read-only opens no second payment (which
    ''' would book the order again, refused by the database).</summary>
    <Fact>
    Public Sub PosConsume_F7OnThePaidOrderOpensNoSecondPayment()
        Dim nPayments As Integer, sOrders As String = "", sValue As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = CheckoutJobTests.RunJob("opPosConsume",
                Sub(oApp)
                    CheckoutWorkerTests.MakeData(oApp)
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmPosConsume)(
                        Sub(f)
                            CheckoutWorkerTests.TypeLines(f, "P01")
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                            CheckoutJobTests.Click(f, "btnCheckOut")
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment)(
                                Sub(d)
                                    nPayments += 1
                                    CType(d.AcceptButton, Button).PerformClick()
                                    If d.Visible Then d.Close()
                                End Sub)
                            f.GetType().GetMethod("frmPosConsume_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, New KeyEventArgs(Keys.F7)})
                            Application.DoEvents()
                            sOrders = CheckoutJobTests.Scalar(oApp, "select count(*) from Sales_OrderHeader")
                            sValue = CheckoutJobTests.Scalar(oApp, "select StoredValueAmount from Sales_MemberData")
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Empty(oAnswerer.Texts)
        End Using
        Assert.Equal(0, nPayments)
        Assert.Equal("1", sOrders)
        Assert.Equal(90.0, Val(sValue))
    End Sub

    ''' <summary>opPosConsume: P01 served by 小王 and P02 by 小李 parked, taken up and paid: the booked lines keep their workers and commission.</summary>
    <Fact>
    Public Sub PosConsume_ParkedLinesKeepTheirWorkers()
        Dim sBooked As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = CheckoutJobTests.RunJob("opPosConsume",
                Sub(oApp)
                    CheckoutWorkerTests.MakeData(oApp)
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmPosConsume)(
                        Sub(f)
                            Dim g As NetGrid = CheckoutWorkerTests.TypeLines(f, "P01", "P02")
                            CheckoutWorkerTests.ClickCell(g, 0, "FindWorkerBtn") : CheckoutWorkerTests.ChooseWorker("小王")
                            CheckoutWorkerTests.ClickCell(g, 1, "FindWorkerBtn") : CheckoutWorkerTests.ChooseWorker("小李")
                            ParkedOrderQuantityTests.ParkAndTakeUp(f)
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                            CheckoutJobTests.Click(f, "btnCheckOut")
                            sBooked = CheckoutWorkerTests.Booked(oApp)
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
        End Using
        Assert.Equal("P01,小王,1.00;P02,小李,2.00", sBooked)     ' 10 % of 10 and of 20
    End Sub
End Class
