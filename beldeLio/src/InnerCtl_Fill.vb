' Lets the user pick fill and foreground colors, storing each choice as the BackColor of its text
' box, and passes itself with the flag to the selected exported object's UpdateData.
Partial Class InnerCtl_Fill

    Public Sub UpdateData(ByVal oSelected As lbnCommon.ExportedBase, ByVal bTrue As Boolean)

        oSelected.UpdateData(Me, bTrue)

    End Sub

    Private Sub cmdFillColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFillColor.Click
        ' Seeding the dialog with the current color leaves it unchanged if the user cancels.
        ColorDialog1.Color = Me.txtFillColor.BackColor
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            Me.txtFillColor.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub cmdForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForeColor.Click
        ColorDialog1.Color = Me.txtForeColor.BackColor
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            Me.txtForeColor.BackColor = ColorDialog1.Color
        End If
    End Sub
End Class
