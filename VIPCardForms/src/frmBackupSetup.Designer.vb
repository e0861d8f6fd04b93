<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackupSetup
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
        Me.chkAutoRun = New System.Windows.Forms.CheckBox
        Me.lblFolder = New System.Windows.Forms.Label
        Me.btnBackupNow = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'chkAutoRun
        '
        Me.chkAutoRun.Location = New System.Drawing.Point(20, 18)
        Me.chkAutoRun.Size = New System.Drawing.Size(300, 20)
        Me.chkAutoRun.Name = "chkAutoRun"
        Me.chkAutoRun.TabIndex = 0
        Me.chkAutoRun.Text = "每天自动备份数据库"
        '
        'lblFolder
        '
        Me.lblFolder.Location = New System.Drawing.Point(20, 50)
        Me.lblFolder.Size = New System.Drawing.Size(380, 12)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Text = ""
        Me.lblFolder.AutoSize = True
        '
        'btnBackupNow
        '
        Me.btnBackupNow.Location = New System.Drawing.Point(20, 110)
        Me.btnBackupNow.Size = New System.Drawing.Size(100, 26)
        Me.btnBackupNow.Name = "btnBackupNow"
        Me.btnBackupNow.TabIndex = 1
        Me.btnBackupNow.Text = "立即备份"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(240, 110)
        Me.OK_Button.Size = New System.Drawing.Size(75, 26)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(325, 110)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "取消"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmBackupSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 150)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.btnBackupNow)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.chkAutoRun)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmBackupSetup"
        Me.Text = "数据库备份设置"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkAutoRun As System.Windows.Forms.CheckBox
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents btnBackupNow As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
