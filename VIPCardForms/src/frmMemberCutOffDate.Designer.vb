<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberCutOffDate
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
        Me.lblOldDate = New System.Windows.Forms.Label
        Me.lblCutOffDate = New System.Windows.Forms.Label
        Me.dtpCutOffDate = New System.Windows.Forms.DateTimePicker
        Me.btnByPeriod = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblOldDate
        '
        Me.lblOldDate.Location = New System.Drawing.Point(20, 20)
        Me.lblOldDate.Size = New System.Drawing.Size(200, 12)
        Me.lblOldDate.Name = "lblOldDate"
        Me.lblOldDate.Text = "原截止日期："
        Me.lblOldDate.AutoSize = True
        '
        'lblCutOffDate
        '
        Me.lblCutOffDate.Location = New System.Drawing.Point(20, 55)
        Me.lblCutOffDate.Size = New System.Drawing.Size(80, 12)
        Me.lblCutOffDate.Name = "lblCutOffDate"
        Me.lblCutOffDate.Text = "新截止日期："
        Me.lblCutOffDate.AutoSize = True
        '
        'dtpCutOffDate
        '
        Me.dtpCutOffDate.Location = New System.Drawing.Point(110, 51)
        Me.dtpCutOffDate.Size = New System.Drawing.Size(150, 21)
        Me.dtpCutOffDate.Name = "dtpCutOffDate"
        Me.dtpCutOffDate.TabIndex = 0
        '
        'btnByPeriod
        '
        Me.btnByPeriod.Location = New System.Drawing.Point(270, 50)
        Me.btnByPeriod.Size = New System.Drawing.Size(110, 24)
        Me.btnByPeriod.Name = "btnByPeriod"
        Me.btnByPeriod.TabIndex = 1
        Me.btnByPeriod.Text = "按有效期重算"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(210, 105)
        Me.OK_Button.Size = New System.Drawing.Size(75, 26)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(295, 105)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "取消"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmMemberCutOffDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 150)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.btnByPeriod)
        Me.Controls.Add(Me.dtpCutOffDate)
        Me.Controls.Add(Me.lblCutOffDate)
        Me.Controls.Add(Me.lblOldDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmMemberCutOffDate"
        Me.Text = "会员有效期"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOldDate As System.Windows.Forms.Label
    Friend WithEvents lblCutOffDate As System.Windows.Forms.Label
    Friend WithEvents dtpCutOffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnByPeriod As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
