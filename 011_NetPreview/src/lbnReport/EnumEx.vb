Namespace lbnReport
    ''' <summary>
    ''' Same numbers as NetGridDataType: string 0, numeric 1, date 2.
    ''' </summary>
    Public Enum lbeColumnDataType As Byte
        dtString
        dtNumeric
        dtDate
    End Enum

    ''' <summary>
    ''' ptNone is 0, the default, and ptCustom is 1.
    ''' </summary>
    Public Enum lbePaperType
        ptNone
        ptCustom
        ptA3
        ptA3Transverse
        ptA4
        ptA5
        ptLetter
    End Enum
End Namespace
