Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sales.Order
    ''' <summary>
    ''' Suspended (parked) orders (Sales_OrderHeaderCache/Sales_OrderDetailCache): the same
    ''' columns as the orders; taken up again later on the consumption form. Parking moves no
    ''' stock and no balance.
    ''' </summary>
    Public Class CSalesOrderHeaderCacheTbl
        Inherits CSalesOrderHeaderTbl

        ''' <summary>eOrderType: the type the parked orders keep; SingleSuspend: the list of all parked orders.</summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal eOrderType As lbeSalesOrderType)
            MyBase.New(oApp, "Sales_OrderHeaderCache", If(eOrderType = lbeSalesOrderType.SingleSuspend, C_AllTypes, CInt(eOrderType)))
        End Sub

        Protected Friend Overrides Function CreateOrderDetailTbl(ByVal oOwner As CSalesOrderHeaderRecord) As CSalesOrderDetailTbl
            Return New CSalesOrderDetailCacheTbl(App, Me, oOwner)
        End Function
    End Class

    ''' <summary>Lines of the suspended orders.</summary>
    Public Class CSalesOrderDetailCacheTbl
        Inherits CSalesOrderDetailTbl

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oHeaderTbl As CSalesOrderHeaderTbl, ByVal oOwner As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            MyBase.New(oApp, "Sales_OrderDetailCache", oHeaderTbl, oOwner)
        End Sub
    End Class
End Namespace
