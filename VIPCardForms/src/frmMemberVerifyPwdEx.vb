Imports VIPCardLibrary.Sales

''' <summary>会员密码验证 (keypad): the member keys the password on the screen's digit pad.</summary>
Public Class frmMemberVerifyPwdEx
    Inherits frmMemberVerifyPwd

    Public Sub New(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
        MyBase.New(oMemberRecord)
        Me.ClientSize = New Size(300, 250)
        btnOK.Top = 214
        btnCancel.Top = 214
        Dim sKeys() As String = {"1", "2", "3", "4", "5", "6", "7", "8", "9", "←", "0", "C"}
        For i As Integer = 0 To sKeys.Length - 1
            Dim btn As New Button
            btn.Text = sKeys(i)
            btn.SetBounds(12 + (i Mod 3) * 94, 66 + (i \ 3) * 36, 88, 32)
            AddHandler btn.Click, AddressOf pKey_Click
            Me.Controls.Add(btn)
        Next
    End Sub

    Private Sub pKey_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s As String = CType(sender, Button).Text
        Select Case s
            Case "←"
                If txtPassword.Text.Length > 0 Then txtPassword.Text = txtPassword.Text.Substring(0, txtPassword.Text.Length - 1)
            Case "C"
                txtPassword.Text = ""
            Case Else
                txtPassword.Text &= s
        End Select
    End Sub
End Class
