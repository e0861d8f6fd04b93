Namespace NSales.NMember
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberChgShop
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
        Me.txtOldShop = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtNewShop = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtOldShop
        '
        Me.txtOldShop.Location = New System.Drawing.Point(12, 15)
        Me.txtOldShop.Size = New System.Drawing.Size(390, 23)
        Me.txtOldShop.Name = "txtOldShop"
        Me.txtOldShop.TabIndex = 0
        Me.txtOldShop.LabelText = "原店铺"
        Me.txtOldShop.LabelWidth = 100
        Me.txtOldShop.TextWidth = 280
        Me.txtOldShop.EditorLocked = True
        '
        'txtNewShop
        '
        Me.txtNewShop.Location = New System.Drawing.Point(12, 48)
        Me.txtNewShop.Size = New System.Drawing.Size(390, 23)
        Me.txtNewShop.Name = "txtNewShop"
        Me.txtNewShop.TabIndex = 1
        Me.txtNewShop.LabelText = "新店铺"
        Me.txtNewShop.LabelWidth = 100
        Me.txtNewShop.TextWidth = 280
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(230, 90)
        Me.OK_Button.Size = New System.Drawing.Size(75, 26)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(315, 90)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "取消"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmMemberChgShop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 130)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.txtNewShop)
        Me.Controls.Add(Me.txtOldShop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmMemberChgShop"
        Me.Text = "会员转店"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtOldShop As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtNewShop As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
