''' <summary>
''' Closes with DialogResult OK from btnExitAfterBak or Abort from btnCancel, so the code that shows
''' it reads the choice from its result.
''' </summary>
Public Class frmLogout

    Private Sub btnExitAfterBak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitAfterBak.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub
End Class
