' Print-option and page-unit codes for reports. Many members are aliases of a base value:
' poPrintTotal, poPrintTotalValue and poPrintTotalVal all equal 3, and smMillimeter, Millimeter
' and mil100 all equal smMM.
Namespace lbnReport
    Public Enum lbePrintOption As Byte
        poPrintValue = 0
        poPrintName = 1
        poPrintText = 2
        poPrintTotalVal = 3
        poPrintTotalValue = poPrintTotalVal
        poPrintTotal = poPrintTotalVal
        poPrintCaption = poPrintName
        Value = poPrintValue
        poNormal = poPrintValue
        DetailOnly = poPrintValue
        Caption = poPrintText
        poCaption = poPrintText
        Head = poPrintText
        TitleOnly = poPrintText
    End Enum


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
        ByCellCount
        ByLineCount
        smMillimeter = smMM
        Millimeter = smMM
        mil100 = smMM
        Inch = smInch
        Point = smPoint
    End Enum
End Namespace
