Imports VIPCardLibrary.Enums

''' <summary>
''' A printed report or ticket shown by frmCommonPrint: the form hands over its preview control
''' (vp), generates the document into GetReportTempFile and calls the On* steps; the subclasses
''' lay out the columns (OnBeforeDocs) and the rows (OnPrintBody).
''' </summary>
Public Class CPrintBase
    Protected m_vp As NetPreview.lbPreviewCtl
    Private ReadOnly m_App As TVIPCardApplicationLib
    Private ReadOnly m_PrinterCateg As lbePrinterCateg

    Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal ePrinterCateg As lbePrinterCateg)
        m_App = oApp
        m_PrinterCateg = ePrinterCateg
    End Sub

    Public Property vp() As NetPreview.lbPreviewCtl
        Get
            Return m_vp
        End Get
        Set(ByVal value As NetPreview.lbPreviewCtl)
            m_vp = value
        End Set
    End Property

    Public ReadOnly Property App() As TVIPCardApplicationLib
        Get
            Return m_App
        End Get
    End Property

    Public ReadOnly Property PrinterCateg() As lbePrinterCateg
        Get
            Return m_PrinterCateg
        End Get
    End Property

    ''' <summary>A new file in the temporary folder for the generated document.</summary>
    Public Function GetReportTempFile() As String
        Return m_App.FileManager.GetTempPath() & "Rpt" & Guid.NewGuid().ToString("N") & ".tmp"
    End Function

    Public Overridable Sub OnBeforeDocs()
    End Sub

    Public Overridable Sub OnPrintBody(ByVal oDrawer As NetPreview.lbnReport.lbcReportDrawer)
    End Sub

    Public Overridable Sub OnPrintReportHeader(ByVal oHeader As NetPreview.lbnReport.lbcHeader)
    End Sub

    Public Overridable Sub OnPrintReportFooter(ByVal oFooter As NetPreview.lbnReport.lbcFooter)
    End Sub

    ''' <summary>The company name of the printouts (set in 公司信息, MySetting.ini [LtdInfo]).</summary>
    Public Overridable Function GetLtdName() As String
        Return m_App.FileManager.Ini.ReadValue("LtdInfo", "LtdName")
    End Function

    Protected Function GetOpShopName() As String
        If m_App.OpShop Is Nothing Then Return ""
        Return m_App.OpShop.ShopName
    End Function

    Private Function GetSetupText(ByVal sField As String) As String
        Return New Sys.CPrinterSetupTbl(m_App).GetSetup(m_App.RegisterID, CInt(m_PrinterCateg)).StrValue(sField)
    End Function

    ''' <summary>The title line set up for this kind of print.</summary>
    Protected Function GetTitleext() As String
        Return GetSetupText("TitleText")
    End Function

    ''' <summary>The footer line set up for this kind of print.</summary>
    Protected Function GetFooterText() As String
        Return GetSetupText("FooterText")
    End Function

    Protected Sub BoldReportRow(ByVal oRow As NetPreview.lbnReport.Shapes.TGridRow)
        If oRow IsNot Nothing Then oRow.Style.FontStyle = FontStyle.Bold
    End Sub
End Class
