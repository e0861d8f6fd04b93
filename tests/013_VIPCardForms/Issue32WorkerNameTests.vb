Imports beldeLio

''' <summary>
''' Issue 32 item 1: the 服务员 of a checkout line is painted by name, run from the logged-on main window with member C01,
''' goods P01 and P02 and the sales workers 小王 and 小李 (Issue28CheckoutWorkerTests.MakeData).
''' </summary>
Public Class Issue32WorkerNameTests
    ''' <summary>opPosConsume: an unknown code refused; P01 served by 小王 (its "..." then 选择), P02 without a worker: 小王 and a blank.</summary>
    <Fact>
    Public Sub PosConsume_TheChosenWorkerIsPaintedByName()
        Dim aPainted As String() = {}
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = Issue13CheckoutTests.RunJob("opPosConsume",
                Sub(oApp)
                    Issue28CheckoutWorkerTests.MakeData(oApp)
                    Issue13CheckoutTests.WhenShown(Of VIPCardForms.frmPosConsume)(
                        Sub(f)
                            Dim g As NetGrid = Issue28CheckoutWorkerTests.TypeLines(f, "NONE", "P01", "P02")
                            Issue28CheckoutWorkerTests.ClickCell(g, 0, "FindWorkerBtn") : Issue28CheckoutWorkerTests.ChooseWorker("小王")
                            aPainted = Issue28WorkerNameTests.Painted(g, "ProductCode", "SalesWorkerID")
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"消费项目不存在！"}, oAnswerer.Texts)
        End Using
        Assert.Equal({"P01,小王", "P02,"}, aPainted)
    End Sub
End Class
