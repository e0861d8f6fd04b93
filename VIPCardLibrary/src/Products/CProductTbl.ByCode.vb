Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Products
    ''' <summary>Products looked up by code.</summary>
    Partial Public Class CProductTbl
        Partial Public Class CProductRecord
            ''' <summary>Reads the product with the code sProductCode (the code typed or scanned at the till).</summary>
            Public Overloads Function GetDetailExtend(ByVal sProductCode As String) As Boolean
                sProductCode = Trim(sProductCode)
                If sProductCode = "" Then Return False
                ProductCode = sProductCode
                Return CType(Table, TVIPCardTable).LoadRecordByFields(Me, "ProductCode")
            End Function
        End Class
    End Class
End Namespace
