Namespace NSales.NMember
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberBatchOperation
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
        Me.lblOp = New System.Windows.Forms.Label
        Me.grd = New beldeLio.NetGrid
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblOp
        '
        Me.lblOp.Location = New System.Drawing.Point(12, 14)
        Me.lblOp.Size = New System.Drawing.Size(400, 12)
        Me.lblOp.Name = "lblOp"
        Me.lblOp.Text = ""
        Me.lblOp.AutoSize = True
        '
        'grd
        '
        Me.grd.Location = New System.Drawing.Point(12, 36)
        Me.grd.Size = New System.Drawing.Size(516, 320)
        Me.grd.Name = "grd"
        Me.grd.TabIndex = 0
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 366)
        Me.ProgressBar1.Size = New System.Drawing.Size(516, 18)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(368, 394)
        Me.OK_Button.Size = New System.Drawing.Size(75, 26)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "执行"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(453, 394)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "关闭"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmMemberBatchOperation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 430)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.lblOp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmMemberBatchOperation"
        Me.Text = "会员批量操作"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOp As System.Windows.Forms.Label
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
