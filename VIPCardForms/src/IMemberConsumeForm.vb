''' <summary>
''' Member operation form that can also rebuild an order from a suspended one.
''' </summary>
Public Interface IMemberConsumeForm
    Inherits IMemberOperationForm
    Sub CreateOrderBySuspendOrder(ByVal oSuspendOrder As VIPCardLibrary.Sales.Order.CSalesOrderHeaderCacheTbl)
End Interface
