<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetPwd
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
        Me.lblOldPwd = New System.Windows.Forms.Label
        Me.txtOldPwd = New System.Windows.Forms.TextBox
        Me.lblNewPwd = New System.Windows.Forms.Label
        Me.txtNewPwd = New System.Windows.Forms.TextBox
        Me.lblConfirmPwd = New System.Windows.Forms.Label
        Me.txtConfirmPwd = New System.Windows.Forms.TextBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblOldPwd
        '
        Me.lblOldPwd.Location = New System.Drawing.Point(20, 22)
        Me.lblOldPwd.Size = New System.Drawing.Size(80, 12)
        Me.lblOldPwd.Name = "lblOldPwd"
        Me.lblOldPwd.Text = "原密码："
        Me.lblOldPwd.AutoSize = True
        '
        'txtOldPwd
        '
        Me.txtOldPwd.Location = New System.Drawing.Point(110, 18)
        Me.txtOldPwd.Size = New System.Drawing.Size(260, 21)
        Me.txtOldPwd.Name = "txtOldPwd"
        Me.txtOldPwd.TabIndex = 0
        Me.txtOldPwd.UseSystemPasswordChar = True
        '
        'lblNewPwd
        '
        Me.lblNewPwd.Location = New System.Drawing.Point(20, 55)
        Me.lblNewPwd.Size = New System.Drawing.Size(80, 12)
        Me.lblNewPwd.Name = "lblNewPwd"
        Me.lblNewPwd.Text = "新密码："
        Me.lblNewPwd.AutoSize = True
        '
        'txtNewPwd
        '
        Me.txtNewPwd.Location = New System.Drawing.Point(110, 51)
        Me.txtNewPwd.Size = New System.Drawing.Size(260, 21)
        Me.txtNewPwd.Name = "txtNewPwd"
        Me.txtNewPwd.TabIndex = 1
        Me.txtNewPwd.UseSystemPasswordChar = True
        '
        'lblConfirmPwd
        '
        Me.lblConfirmPwd.Location = New System.Drawing.Point(20, 88)
        Me.lblConfirmPwd.Size = New System.Drawing.Size(80, 12)
        Me.lblConfirmPwd.Name = "lblConfirmPwd"
        Me.lblConfirmPwd.Text = "确认新密码："
        Me.lblConfirmPwd.AutoSize = True
        '
        'txtConfirmPwd
        '
        Me.txtConfirmPwd.Location = New System.Drawing.Point(110, 84)
        Me.txtConfirmPwd.Size = New System.Drawing.Size(260, 21)
        Me.txtConfirmPwd.Name = "txtConfirmPwd"
        Me.txtConfirmPwd.TabIndex = 2
        Me.txtConfirmPwd.UseSystemPasswordChar = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(210, 125)
        Me.OK_Button.Size = New System.Drawing.Size(75, 26)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(295, 125)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "取消"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmSetPwd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 170)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.txtConfirmPwd)
        Me.Controls.Add(Me.lblConfirmPwd)
        Me.Controls.Add(Me.txtNewPwd)
        Me.Controls.Add(Me.lblNewPwd)
        Me.Controls.Add(Me.txtOldPwd)
        Me.Controls.Add(Me.lblOldPwd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmSetPwd"
        Me.Text = "修改密码"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOldPwd As System.Windows.Forms.Label
    Friend WithEvents txtOldPwd As System.Windows.Forms.TextBox
    Friend WithEvents lblNewPwd As System.Windows.Forms.Label
    Friend WithEvents txtNewPwd As System.Windows.Forms.TextBox
    Friend WithEvents lblConfirmPwd As System.Windows.Forms.Label
    Friend WithEvents txtConfirmPwd As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
