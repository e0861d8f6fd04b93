''' <summary>
''' Renders a report supplied as a CPrintBase object in the form's preview control vp and shows,
''' hides or prints it. The print base is handed vp, then pPrintReport starts a document on the
''' base's temp file, lets the base draw the body through vp.Drawer, ends it and resets zoom to 1.
''' vp's BeforeDocs, header and footer events are passed on to the same print base, so m_PrintBase
''' must be set before the form loads or a report is built. The Load handler also builds the report,
''' so every path that shows the form generates it.
''' </summary>
Public Class frmCommonPrint

    Private m_PrintBase As CPrintBase = Nothing


    Public Sub New(ByVal oPrintBase As CPrintBase)

        ' 此调用是 Windows 窗体设计器所必需的。
        m_PrintBase = Nothing
        m_PrintBase = oPrintBase

        InitializeComponent()

        '设定打印方式
        m_PrintBase.vp = Me.vp

    End Sub

    Public Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        m_PrintBase = Nothing
        m_PrintBase = Nothing
        InitializeComponent()

    End Sub


    Public Sub ShowReport(ByVal oReportBase As CPrintBase, ByVal bShowDialog As Boolean)

        m_PrintBase = oReportBase

        '设定打印方式
        m_PrintBase.vp = Me.vp
        '生成报表
        pPrintReport()
        If bShowDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If

    End Sub

    '不显示窗体，自动打印
    Public Sub PrintReportAuto(ByVal oReportBase As CPrintBase)
        m_PrintBase = oReportBase

        '设定打印方式
        m_PrintBase.vp = Me.vp
        '生成报表
        Me.Show()
        ' Show raises Load, which builds the report; hiding right away keeps the form off screen
        ' while the built document goes to the current printer.
        Me.Hide()
        Me.vp.PrintToCurrentPrinter()

    End Sub

    '不显示窗体，自动打印
    Public Sub PrintReportAuto()
        ' Reuses the print base given to the constructor.
        PrintReportAuto(m_PrintBase)

    End Sub

    '打印生成报表
    Private Sub pPrintReport()


        ' A form built with the parameterless constructor has no print base and loads with an
        ' empty preview.
        If m_PrintBase IsNot Nothing Then
            Me.vp.StartDoc(m_PrintBase.GetReportTempFile, False)

            m_PrintBase.OnPrintBody(Me.vp.Drawer)

            Me.vp.EndDoc()
            Me.vp.Zoom = 1.0!
        End If

    End Sub

    Private Sub frmCommonPrint_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.vp.KillOpenedReportFile()
    End Sub

    Private Sub frmCommonPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmCommonPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        pPrintReport()
    End Sub


    Private Sub vp_BeforeDocs() Handles vp.BeforeDocs
        m_PrintBase.OnBeforeDocs()
    End Sub

    Private Sub vp_PrintReportFooter(ByVal oFooter As NetPreview.lbnReport.lbcFooter) Handles vp.PrintReportFooter
        m_PrintBase.OnPrintReportFooter(oFooter)
    End Sub


    Private Sub vp_PrintReportHeader(ByVal oHeader As NetPreview.lbnReport.lbcHeader) Handles vp.PrintReportHeader
        m_PrintBase.OnPrintReportHeader(oHeader)
    End Sub
End Class
