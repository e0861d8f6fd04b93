''' <summary>
''' Asks for a password before a maintenance tool opens; OK only when the typed password equals
''' the one the caller gives.
''' </summary>
Public Class frmCommPwdValid
    Inherits Form

    Private ReadOnly m_Password As String
    Private ReadOnly txtPassword As New TextBox
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    Private ReadOnly m_Check As Func(Of String, Boolean)
    ''' <summary>OK when oCheck accepts the typed password.</summary>
    Public Sub New(ByVal oCheck As Func(Of String, Boolean))
        Me.New(CStr(Nothing))
        m_Check = oCheck
    End Sub

    Public Sub New(ByVal sPassword As String)
        m_Password = sPassword
        Text = "密码验证"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(260, 80)
        txtPassword.UseSystemPasswordChar = True
        txtPassword.SetBounds(12, 12, 236, 21)
        btnOK.Text = "确定"
        btnOK.SetBounds(92, 45, 75, 23)
        btnCancel.Text = "取消"
        btnCancel.SetBounds(173, 45, 75, 23)
        btnCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {txtPassword, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If If(m_Check Is Nothing, txtPassword.Text = m_Password, m_Check(txtPassword.Text)) Then
            DialogResult = DialogResult.OK
        Else
            MsgBox("密码错误！", MsgBoxStyle.Critical, Text)
            txtPassword.SelectAll()
        End If
    End Sub
End Class
