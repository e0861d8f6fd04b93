' Report areas numbered 0 to 2; the sm names are aliases of the rt names.
Namespace lbnReport
    Public Enum lbeReportArea
        rtReportHeader
        rtReportBody
        rtReportFooter
        smHeader = rtReportHeader
        smDetail = rtReportBody
        smFooter = rtReportFooter
    End Enum
End Namespace
