<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShopDataChangedDetail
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
        Me.grd = New beldeLio.NetGrid
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.Location = New System.Drawing.Point(8, 8)
        Me.grd.Size = New System.Drawing.Size(744, 408)
        Me.grd.Name = "grd"
        Me.grd.TabIndex = 0
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(677, 424)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "关闭"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmShopDataChangedDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 460)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmShopDataChangedDetail"
        Me.Text = "店铺数据变动"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
