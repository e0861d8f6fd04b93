Imports VIPCardLibrary

''' <summary>
''' Hosts a chart report (CDrawPrintBase) on a drawing-engine page control: the report is handed the
''' page control and drawn on load; the strip above it holds the page control's tool buttons
''' (RptPageToolButtons: select and the shape tools).
''' </summary>
Public Class frmCommonDrawPrint

    Private ReadOnly m_DrawPrint As CDrawPrintBase

    Public Sub New(ByVal oDrawPrint As CDrawPrintBase)
        m_DrawPrint = oDrawPrint
        InitializeComponent()
        Name = "frmCommonDrawPrint"
    End Sub

    Private Sub frmCommonDrawPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            PageCtl.CreatePageToolButtons(ToolStrip1)
            m_DrawPrint.PageCtl = PageCtl
            m_DrawPrint.OnPrintBody()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
End Class
