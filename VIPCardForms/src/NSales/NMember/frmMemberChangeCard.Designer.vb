Namespace NSales.NMember
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberChangeCard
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
        Me.txtOldCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtNewCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtOldCardNo
        '
        Me.txtOldCardNo.Location = New System.Drawing.Point(12, 15)
        Me.txtOldCardNo.Size = New System.Drawing.Size(390, 23)
        Me.txtOldCardNo.Name = "txtOldCardNo"
        Me.txtOldCardNo.TabIndex = 0
        Me.txtOldCardNo.LabelText = "原卡号"
        Me.txtOldCardNo.LabelWidth = 100
        Me.txtOldCardNo.TextWidth = 280
        Me.txtOldCardNo.EditorLocked = True
        '
        'txtNewCardNo
        '
        Me.txtNewCardNo.Location = New System.Drawing.Point(12, 48)
        Me.txtNewCardNo.Size = New System.Drawing.Size(390, 23)
        Me.txtNewCardNo.Name = "txtNewCardNo"
        Me.txtNewCardNo.TabIndex = 1
        Me.txtNewCardNo.LabelText = "新卡号"
        Me.txtNewCardNo.LabelWidth = 100
        Me.txtNewCardNo.TextWidth = 280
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
        'frmMemberChangeCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 130)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.txtNewCardNo)
        Me.Controls.Add(Me.txtOldCardNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.Name = "frmMemberChangeCard"
        Me.Text = "会员换卡"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtOldCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtNewCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
