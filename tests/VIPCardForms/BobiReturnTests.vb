Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

''' <summary>A return taken off the 拨比 enquiry's sales and commission, as frmBobiReport builds it (header table without order type).</summary>
Public Class BobiReturnTests
    ''' <summary>
    ''' The sale and return of WorkerReportReturnTests.SaleAndReturn (P01 × 2 小李, P02 小王; one P01 and the whole P02
    ''' returned) at 10 % commission: 按单据 +40/+4 and −30/−3, 按员工 小李 10/1 and 小王 0/0, 按商品 品P01 10/1 and 品P02 0/0.
    ''' </summary>
    <Fact>
    Public Sub BobiEnquiry_AReturnCountsNegative()
        Dim aRows As New List(Of String)
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                WorkerReportReturnTests.SaleAndReturn(oApp, oMain)
                For Each e As CCalcBobiEnquiry.lbeGroupByOption In {CCalcBobiEnquiry.lbeGroupByOption.SalesOrder, CCalcBobiEnquiry.lbeGroupByOption.SalesWorker, CCalcBobiEnquiry.lbeGroupByOption.Product}
                    Dim o As New CCalcBobiEnquiry(New CSalesOrderHeaderTbl(oApp), e)
                    For Each r As DataRow In o.GetDataTable().Rows
                        aRows.Add(If(e = CCalcBobiEnquiry.lbeGroupByOption.SalesOrder, "", If(e = CCalcBobiEnquiry.lbeGroupByOption.Product, CStr(r("GroupKey")), o.Fields("SalesWorkerID").ComboBoxFillItems.GetValue(CInt(r("SalesWorkerID")))) & " ") &
                                  CDbl(r("LineAmountDiscount")) & "/" & CDbl(r("MentionMoney")) & "/" & CDbl(r("BobiRate")))
                    Next
                Next
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"40/4/10", "-30/-3/10", "小王 0/0/0", "小李 10/1/10", "品P01 10/1/10", "品P02 0/0/0"}, aRows)
    End Sub
End Class
