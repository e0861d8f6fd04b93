''' <summary>
''' Dialog whose three buttons close it with OK, Cancel or Retry; the caller tells which was pressed
''' from DialogResult, with Retry standing for the go-to-member-info button.
''' </summary>
Public Class frmMemberSignOption

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnGoToMemberInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoToMemberInfo.Click
        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.Close()
    End Sub


End Class
