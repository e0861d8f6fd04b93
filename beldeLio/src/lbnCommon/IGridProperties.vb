' Declares lookup by GridPropertyID, counting and bounds, plus Union and CopyFrom for taking
' properties from another GridPropertyCollection.
Option Strict On
Option Explicit On
Imports beldeLio.lbnCommon
Imports beldeLio.Enums


Namespace lbnCommon
    Public Interface IGridProperties
        Function ContainsKey(ByVal PropertyID As Enums.GridPropertyID) As Boolean
        Function Count() As Integer
        Function UBound() As Integer

        ' Collection Edit 
        Sub Union(ByVal oSourProperties As GridPropertyCollection)
        Sub CopyFrom(ByVal oSourProperties As GridPropertyCollection)

    End Interface

End Namespace
