Imports VIPCardLibrary.Sales

''' <summary>会员密码验证: the member types the card's password before paying by stored value.</summary>
Public Class frmMemberVerifyPwd
    Inherits System.Windows.Forms.Form

    Protected m_MemberRecord As CMemberTbl.CMemberRecord
    Protected WithEvents txtPassword As New TextBox
    Protected WithEvents btnOK As New Button
    Protected WithEvents btnCancel As New Button

    Public Sub New(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
        m_MemberRecord = oMemberRecord
        Me.Text = "会员密码验证"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(300, 110)
        Dim lbl As New Label
        lbl.Text = "卡号 " & oMemberRecord.CardNo & " 的密码："
        lbl.SetBounds(12, 12, 276, 20)
        txtPassword.UseSystemPasswordChar = True
        txtPassword.SetBounds(12, 36, 276, 22)
        btnOK.Text = "确定"
        btnOK.SetBounds(132, 72, 75, 26)
        btnCancel.Text = "取消"
        btnCancel.SetBounds(213, 72, 75, 26)
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New Control() {lbl, txtPassword, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>A wrong password keeps the dialog open with the text selected.</summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If m_MemberRecord.CheckPassword(txtPassword.Text) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("会员密码错误！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtPassword.SelectAll()
            txtPassword.Select()
        End If
    End Sub
End Class
