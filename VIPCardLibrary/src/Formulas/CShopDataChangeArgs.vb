Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales

Namespace Formulas
    ''' <summary>What the shop-data adjusting form changes: the shop's quotas, which quota, and how.</summary>
    Public Class CShopDataChangeArgs
        Public ShopDataRecord As CShopDataTbl.CShopDataRecord
        Public ShopDataType As lbeShopDataType
        Public ShopDataOpType As lbeShopDataOpType = lbeShopDataOpType.AddData

        Public Sub New(ByVal oShopDataRecord As CShopDataTbl.CShopDataRecord, ByVal eShopDataType As lbeShopDataType)
            ShopDataRecord = oShopDataRecord
            ShopDataType = eShopDataType
        End Sub
    End Class

    ''' <summary>What the transfer form moves between a shop and its parent shop (PShopDataRecord).</summary>
    Public Class CShopDataTranslateArgs
        Public ShopDataRecord As CShopDataTbl.CShopDataRecord
        Public PShopDataRecord As CShopDataTbl.CShopDataRecord
        Public ShopDataType As lbeShopDataType
        Public ShopDataOpType As lbeShopDataOpType = lbeShopDataOpType.Increase

        Public Sub New(ByVal oShopDataRecord As CShopDataTbl.CShopDataRecord, ByVal oParentShopDataRecord As CShopDataTbl.CShopDataRecord, ByVal eShopDataType As lbeShopDataType)
            ShopDataRecord = oShopDataRecord
            PShopDataRecord = oParentShopDataRecord
            ShopDataType = eShopDataType
        End Sub
    End Class
End Namespace
