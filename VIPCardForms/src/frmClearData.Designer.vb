<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClearData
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
        Me.chkMember = New System.Windows.Forms.CheckBox
        Me.chkMsg = New System.Windows.Forms.CheckBox
        Me.chkLog = New System.Windows.Forms.CheckBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'chkMember
        '
        Me.chkMember.Location = New System.Drawing.Point(20, 18)
        Me.chkMember.Size = New System.Drawing.Size(300, 20)
        Me.chkMember.Name = "chkMember"
        Me.chkMember.TabIndex = 0
        Me.chkMember.Text = "会员资料及储值积分记录"
        '
        'chkMsg
        '
        Me.chkMsg.Location = New System.Drawing.Point(20, 48)
        Me.chkMsg.Size = New System.Drawing.Size(300, 20)
        Me.chkMsg.Name = "chkMsg"
        Me.chkMsg.TabIndex = 1
        Me.chkMsg.Text = "短信发送记录"
        '
        'chkLog
        '
        Me.chkLog.Location = New System.Drawing.Point(20, 78)
        Me.chkLog.Size = New System.Drawing.Size(300, 20)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.TabIndex = 2
        Me.chkLog.Text = "登录历史及系统日志"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(180, 128)
        Me.OK_Button.Size = New System.Drawing.Size(75, 26)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(265, 128)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "取消"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmClearData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 170)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.chkLog)
        Me.Controls.Add(Me.chkMsg)
        Me.Controls.Add(Me.chkMember)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmClearData"
        Me.Text = "清除数据"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkMember As System.Windows.Forms.CheckBox
    Friend WithEvents chkMsg As System.Windows.Forms.CheckBox
    Friend WithEvents chkLog As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
