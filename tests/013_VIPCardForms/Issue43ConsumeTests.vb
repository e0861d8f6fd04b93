Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Issue #43 (group G3): mends of the consumption forms, run from the logged-on main window.</summary>
Public Class Issue43ConsumeTests
    ''' <summary>opMemberConsume: a line of 2.5 × P01 parked and taken up again keeps 2.5, not a rounded 2.</summary>
    <Fact>
    Public Sub MemberConsume_TakenUpOrderKeepsAFractionalQuantity()
        Dim dQty As Double
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = Issue13CheckoutTests.RunJob("opMemberConsume",
                Sub(oApp)
                    Issue28CheckoutWorkerTests.MakeData(oApp)
                    Issue13CheckoutTests.WhenShown(Of VIPCardForms.frmMemberConsume)(
                        Sub(f)
                            Issue28CheckoutWorkerTests.TypeLines(f, "P01").Rows(0)("QtyOrdered").Value = 2.5
                            ParkAndTakeUp(f)
                            dQty = Issue13CheckoutTests.Grid(f, "grdDetail").Columns("QtyOrdered").CalcTotalVal()
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
        End Using
        Assert.Equal(2.5, dQty)
    End Sub

    ''' <summary>Parks the order with a reason, then takes it up again from the held-orders list.</summary>
    Friend Shared Sub ParkAndTakeUp(f As Form)
        Issue13CheckoutTests.WhenShown(Of VIPCardForms.frmSuspendReason)(Sub(r) Issue13CheckoutTests.FillAndClick(r, "txtOrderNote", "等人", "OK_Button"))
        Issue13CheckoutTests.Click(f, "btnSuspend")
        Issue13CheckoutTests.WhenShown(Of VIPCardForms.frmSuspendOrder)(
            Sub(s)
                Try
                    CType(s.Controls.Find("CtlToolBar1", True)(0), CtlToolBar).FindToolStripItem("opResumeOrder").PerformClick()
                Finally
                    If s.Visible Then s.Close()
                End Try
            End Sub)
        Issue13CheckoutTests.Click(f, "btnUndoSuspend")
    End Sub
End Class
