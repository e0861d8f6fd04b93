Namespace lbnReport
    ''' <summary>
    ''' Stored in one Byte, with explicit values 0 to 3.
    ''' </summary>
    Public Enum lbePrintOption As Byte
        poPrintValue = 0
        poPrintName = 1
        poPrintText = 2
        poPrintTotalVal = 3
    End Enum


    ''' <summary>
    ''' smNone is 0, the value of an unset field.
    ''' </summary>
    Public Enum lbePageUnit
        smNone
        smTwip
        smPixel
        smMM
        smCM
        smInch
        smFont
        smDpi
        smPoint
        smPDF
    End Enum
End Namespace
