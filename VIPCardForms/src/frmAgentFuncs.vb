''' <summary>
''' Opens frmLtdInfo as a modal dialog, and on exit closes itself and the form passed to its
''' constructor, which it keeps as the calling form.
''' </summary>
Public Class frmAgentFuncs
    Private m_CallForm As Form

    Private Sub btnAgentLtdSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgentLtdSetup.Click
        Dim fm As New frmLtdInfo
        fm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        fm.Dispose()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        ' The calling form may be Nothing; then only this form closes.
        If Not m_CallForm Is Nothing Then m_CallForm.Close()
    End Sub

    Sub New(ByVal oCallForm As Form)

        m_CallForm = oCallForm

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub
End Class
