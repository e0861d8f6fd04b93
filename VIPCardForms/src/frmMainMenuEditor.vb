''' <summary>
''' Menu editor window whose menu item passes GetMenuFile's result to g_App.UR.EditFuncList. Closing
''' this window also closes the form stored in frmLogin.
''' </summary>
Public Class frmMainMenuEditor
   Public frmLogin As System.Windows.Forms.Form
  
    Private Sub frmMainMenuEditor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This is skipped when the caller never assigned frmLogin.
        If Not frmLogin Is Nothing Then frmLogin.Close()
    End Sub

    Private Sub filEditMenus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filEditMenus.Click
        g_App.UR.EditFuncList(GetMenuFile)
    End Sub

    Private Sub filTestToolbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles filTestToolbar.Click

    End Sub
End Class
