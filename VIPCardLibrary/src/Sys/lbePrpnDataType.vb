Namespace Sys
    ''' <summary>Kind of a printed column's values; numbered as NetPreview's lbeColumnDataType (strings, numbers).</summary>
    Public Enum lbePrpnDataType As Byte
        仅字符集 = 0
        仅数字集 = 1
    End Enum
End Namespace
