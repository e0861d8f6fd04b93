Namespace Sales
    ''' <summary>
    ''' The change a transaction makes to a member's balances (stored value, points, consumption
    ''' count and amount); MemberDataRecord.OnUpdateCoreData adds it to the stored balances.
    ''' </summary>
    Public Class CIncreaseData
        Public StoredValueAmount As Double
        Public StoredScoreQty As Double
        Public ConsumedCount As Integer
        Public ConsumedAmount As Double
        Public SalesOrderType As Enums.lbeSalesOrderType = Enums.lbeSalesOrderType.Consume

        Public Sub Clear()
            StoredValueAmount = 0
            StoredScoreQty = 0
            ConsumedCount = 0
            ConsumedAmount = 0
            SalesOrderType = Enums.lbeSalesOrderType.Consume
        End Sub
    End Class
End Namespace
