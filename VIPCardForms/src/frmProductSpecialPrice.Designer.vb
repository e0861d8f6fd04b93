<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductSpecialPrice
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
        Me.lblSalePrice = New System.Windows.Forms.Label
        Me.chkIsSpecial = New System.Windows.Forms.CheckBox
        Me.lblSpecialPrice = New System.Windows.Forms.Label
        Me.numSpecialPrice = New System.Windows.Forms.NumericUpDown
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSalePrice
        '
        Me.lblSalePrice.Location = New System.Drawing.Point(20, 18)
        Me.lblSalePrice.Size = New System.Drawing.Size(200, 12)
        Me.lblSalePrice.Name = "lblSalePrice"
        Me.lblSalePrice.Text = "售价："
        Me.lblSalePrice.AutoSize = True
        '
        'chkIsSpecial
        '
        Me.chkIsSpecial.Location = New System.Drawing.Point(20, 45)
        Me.chkIsSpecial.Size = New System.Drawing.Size(150, 20)
        Me.chkIsSpecial.Name = "chkIsSpecial"
        Me.chkIsSpecial.TabIndex = 0
        Me.chkIsSpecial.Text = "特价商品"
        '
        'lblSpecialPrice
        '
        Me.lblSpecialPrice.Location = New System.Drawing.Point(20, 80)
        Me.lblSpecialPrice.Size = New System.Drawing.Size(60, 12)
        Me.lblSpecialPrice.Name = "lblSpecialPrice"
        Me.lblSpecialPrice.Text = "特价："
        Me.lblSpecialPrice.AutoSize = True
        '
        'numSpecialPrice
        '
        Me.numSpecialPrice.Location = New System.Drawing.Point(90, 76)
        Me.numSpecialPrice.Size = New System.Drawing.Size(120, 21)
        Me.numSpecialPrice.Name = "numSpecialPrice"
        Me.numSpecialPrice.TabIndex = 1
        Me.numSpecialPrice.DecimalPlaces = 2
        Me.numSpecialPrice.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(150, 112)
        Me.OK_Button.Size = New System.Drawing.Size(75, 26)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(235, 112)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "取消"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmProductSpecialPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 150)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.numSpecialPrice)
        Me.Controls.Add(Me.lblSpecialPrice)
        Me.Controls.Add(Me.chkIsSpecial)
        Me.Controls.Add(Me.lblSalePrice)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmProductSpecialPrice"
        Me.Text = "特价设置"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSalePrice As System.Windows.Forms.Label
    Friend WithEvents chkIsSpecial As System.Windows.Forms.CheckBox
    Friend WithEvents lblSpecialPrice As System.Windows.Forms.Label
    Friend WithEvents numSpecialPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
