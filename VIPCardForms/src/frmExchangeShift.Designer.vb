<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExchangeShift
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCurUser = New System.Windows.Forms.Label
        Me.lblUserKey = New System.Windows.Forms.Label
        Me.txtUserKey = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblCurUser
        '
        Me.lblCurUser.Location = New System.Drawing.Point(20, 16)
        Me.lblCurUser.Size = New System.Drawing.Size(340, 12)
        Me.lblCurUser.Name = "lblCurUser"
        Me.lblCurUser.Text = ""
        Me.lblCurUser.AutoSize = True
        '
        'lblUserKey
        '
        Me.lblUserKey.Location = New System.Drawing.Point(20, 48)
        Me.lblUserKey.Size = New System.Drawing.Size(80, 12)
        Me.lblUserKey.Name = "lblUserKey"
        Me.lblUserKey.Text = "接班人工号："
        Me.lblUserKey.AutoSize = True
        '
        'txtUserKey
        '
        Me.txtUserKey.Location = New System.Drawing.Point(110, 44)
        Me.txtUserKey.Size = New System.Drawing.Size(240, 21)
        Me.txtUserKey.Name = "txtUserKey"
        Me.txtUserKey.TabIndex = 0
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(20, 80)
        Me.lblPassword.Size = New System.Drawing.Size(80, 12)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Text = "密码："
        Me.lblPassword.AutoSize = True
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(110, 76)
        Me.txtPassword.Size = New System.Drawing.Size(240, 21)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.TabIndex = 1
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(190, 118)
        Me.OK_Button.Size = New System.Drawing.Size(75, 26)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(275, 118)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "取消"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmExchangeShift
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 160)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtUserKey)
        Me.Controls.Add(Me.lblUserKey)
        Me.Controls.Add(Me.lblCurUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmExchangeShift"
        Me.Text = "交接班"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCurUser As System.Windows.Forms.Label
    Friend WithEvents lblUserKey As System.Windows.Forms.Label
    Friend WithEvents txtUserKey As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
