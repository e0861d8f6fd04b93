Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>The consumption forms, run from the logged-on main window.</summary>
Public Class ParkedOrderQuantityTests
    ''' <summary>opMemberConsume: a line of 2.5 × P01 parked and taken up again keeps 2.5, not a rounded 2.</summary>
    <Fact>
    Public Sub MemberConsume_TakenUpOrderKeepsAFractionalQuantity()
        Dim dQty As Double
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = CheckoutJobTests.RunJob("opMemberConsume",
                Sub(oApp)
                    CheckoutWorkerTests.MakeData(oApp)
                    CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberConsume)(
                        Sub(f)
                            CheckoutWorkerTests.TypeLines(f, "P01").Rows(0)("QtyOrdered").Value = 2.5
                            ParkAndTakeUp(f)
                            dQty = CheckoutJobTests.Grid(f, "grdDetail").Columns("QtyOrdered").CalcTotalVal()
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
        End Using
        Assert.Equal(2.5, dQty)
    End Sub

    ''' <summary>Parks the order with a reason, then takes it up again from the held-orders list.</summary>
    Friend Shared Sub ParkAndTakeUp(f As Form)
        CheckoutJobTests.WhenShown(Of VIPCardForms.frmSuspendReason)(Sub(r) CheckoutJobTests.FillAndClick(r, "txtOrderNote", "等人", "OK_Button"))
        CheckoutJobTests.Click(f, "btnSuspend")
        CheckoutJobTests.WhenShown(Of VIPCardForms.frmSuspendOrder)(
            Sub(s)
                Try
                    CType(s.Controls.Find("CtlToolBar1", True)(0), CtlToolBar).FindToolStripItem("opResumeOrder").PerformClick()
                Finally
                    If s.Visible Then s.Close()
                End Try
            End Sub)
        CheckoutJobTests.Click(f, "btnUndoSuspend")
    End Sub
End Class
