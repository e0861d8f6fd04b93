Namespace lbnReport
    ''' <summary>
    ''' Same numbers as NetGridDataType: string 0, numeric 1, date 2.
    ''' </summary>
    Public Enum lbeColumnDataType As Byte
        dtString
        dtNumeric
        dtDate
        Str = dtString
        cdtString = dtString
        Money = dtNumeric
        cdtMoney = dtNumeric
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
        ptLegal
        ptExecutive
        A4 = ptA4
    End Enum

    ''' <summary>
    ''' The orientation numbers kept in lbcPaper.Orientation.
    ''' </summary>
    Public Enum PrinterOrientation
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum lbePaperOrientation
        poPortrait = PrinterOrientation.Portrait
        poLandscape = PrinterOrientation.Landscape
    End Enum

    ''' <summary>
    ''' Event kinds and report areas that lbcEvent uses to pick a fallback style. The kinds are the
    ''' C_* record codes; the areas follow lbeReportArea.
    ''' </summary>
    Friend Class ConstEnum
        Public Enum lbcEnumEventType As Byte
            RPT_VALUE = C_AddTable
            RPT_TEXT_BOX = C_Text
            RPT_SHAPE = C_Shape
            RPT_FORMULA_VALUE = 10
            RPT_AGGREGATE = 11
        End Enum
        Public Enum lbcEnumRptArea As Byte
            RA_HEADER = lbeReportArea.rtReportHeader
            RA_BODY = lbeReportArea.rtReportBody
            RA_FOOTER = lbeReportArea.rtReportFooter
        End Enum
    End Class
End Namespace
