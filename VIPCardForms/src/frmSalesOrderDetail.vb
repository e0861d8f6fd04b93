Imports VIPCardLibrary.Sales.Order

''' <summary>
''' The order detail viewer the report grids open on Enter: the order detail form with every tab
''' and column shown (lines, balance rows, the workers' commissions).
''' </summary>
Public Class frmSalesOrderDetail
    Inherits frmNormalOrderDetail

    Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        MyBase.New(oSalesOrderHeaderRecord, enmViewMode.ViewAll)
    End Sub
End Class
