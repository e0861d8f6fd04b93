Imports lbDrawEngine.dorteVel.Tools

Namespace lbDrawEngine
Public Class frmToolBox

    Dim m_NetPageCtl As NetPageCtl
    Dim m_ToolBoxFiller As RptToolBoxFiller

    Public Sub New(ByVal oNetPageCtl As NetPageCtl)

        ' This call is required by the Windows Form Designer.
        m_NetPageCtl = oNetPageCtl
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_ToolBoxFiller = New RptToolBoxFiller(oNetPageCtl, toolBox)
    End Sub


    Private Sub frmToolBox_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unless Tag is "1", closing only hides the window, keeping this instance for reuse.
        If Me.Tag = "1" Then Exit Sub
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub toolBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Exit Sub

    End Sub

End Class
End Namespace
