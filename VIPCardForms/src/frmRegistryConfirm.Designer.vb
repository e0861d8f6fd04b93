<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistryConfirm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtPhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtRegPassword = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnResendPwd = New System.Windows.Forms.Button
        Me.rdoMannualStart = New System.Windows.Forms.RadioButton
        Me.rdoAutoStart = New System.Windows.Forms.RadioButton
        Me.lblNote = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPhoneNo)
        Me.GroupBox1.Controls.Add(Me.txtRegPassword)
        Me.GroupBox1.Controls.Add(Me.btnResendPwd)
        Me.GroupBox1.Controls.Add(Me.rdoMannualStart)
        Me.GroupBox1.Controls.Add(Me.rdoAutoStart)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(515, 196)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "您可以选择如下两种方式开通试用帐号"
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPhoneNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPhoneNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.EditorLocked = False
        Me.txtPhoneNo.EditorMultiLine = False
        Me.txtPhoneNo.EditorText = ""
        Me.txtPhoneNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPhoneNo.EditorValue = ""
        Me.txtPhoneNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.LabelText = "验证手机："
        Me.txtPhoneNo.LabelVisible = True
        Me.txtPhoneNo.LabelWidth = 100
        Me.txtPhoneNo.Location = New System.Drawing.Point(51, 117)
        Me.txtPhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtPhoneNo.MarkText = "*"
        Me.txtPhoneNo.MarkWidth = 9
        Me.txtPhoneNo.MaxLength = 0
        Me.txtPhoneNo.MaxValue = 0
        Me.txtPhoneNo.MinValue = 0
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.NoteLeftIndent = 2
        Me.txtPhoneNo.NoteText = ""
        Me.txtPhoneNo.NoteVisible = False
        Me.txtPhoneNo.NoteWidth = 50
        Me.txtPhoneNo.Size = New System.Drawing.Size(279, 25)
        Me.txtPhoneNo.TabIndex = 4
        Me.txtPhoneNo.TextFormat = ""
        Me.txtPhoneNo.TextMultiLine = False
        Me.txtPhoneNo.TextWidth = 200
        '
        'txtRegPassword
        '
        Me.txtRegPassword.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRegPassword.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRegPassword.EditorForeColor = System.Drawing.Color.Black
        Me.txtRegPassword.EditorLocked = False
        Me.txtRegPassword.EditorMultiLine = False
        Me.txtRegPassword.EditorText = ""
        Me.txtRegPassword.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRegPassword.EditorValue = ""
        Me.txtRegPassword.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRegPassword.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegPassword.LabelForeColor = System.Drawing.Color.Black
        Me.txtRegPassword.LabelText = "输入验证码："
        Me.txtRegPassword.LabelVisible = True
        Me.txtRegPassword.LabelWidth = 100
        Me.txtRegPassword.Location = New System.Drawing.Point(51, 144)
        Me.txtRegPassword.MarkForeColor = System.Drawing.Color.Red
        Me.txtRegPassword.MarkText = "*"
        Me.txtRegPassword.MarkWidth = 9
        Me.txtRegPassword.MaxLength = 0
        Me.txtRegPassword.MaxValue = 0
        Me.txtRegPassword.MinValue = 0
        Me.txtRegPassword.Name = "txtRegPassword"
        Me.txtRegPassword.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegPassword.NoteForeColor = System.Drawing.Color.Black
        Me.txtRegPassword.NoteLeftIndent = 2
        Me.txtRegPassword.NoteText = ""
        Me.txtRegPassword.NoteVisible = False
        Me.txtRegPassword.NoteWidth = 50
        Me.txtRegPassword.Size = New System.Drawing.Size(279, 25)
        Me.txtRegPassword.TabIndex = 3
        Me.txtRegPassword.TextFormat = ""
        Me.txtRegPassword.TextMultiLine = False
        Me.txtRegPassword.TextWidth = 200
        '
        'btnResendPwd
        '
        Me.btnResendPwd.Location = New System.Drawing.Point(345, 116)
        Me.btnResendPwd.Name = "btnResendPwd"
        Me.btnResendPwd.Size = New System.Drawing.Size(146, 28)
        Me.btnResendPwd.TabIndex = 2
        Me.btnResendPwd.Text = "获取手机验证码"
        Me.btnResendPwd.UseVisualStyleBackColor = True
        '
        'rdoMannualStart
        '
        Me.rdoMannualStart.AutoSize = True
        Me.rdoMannualStart.Location = New System.Drawing.Point(51, 71)
        Me.rdoMannualStart.Name = "rdoMannualStart"
        Me.rdoMannualStart.Size = New System.Drawing.Size(169, 17)
        Me.rdoMannualStart.TabIndex = 1
        Me.rdoMannualStart.TabStop = True
        Me.rdoMannualStart.Text = "等待客服人员人工审核开通"
        Me.rdoMannualStart.UseVisualStyleBackColor = True
        '
        'rdoAutoStart
        '
        Me.rdoAutoStart.AutoSize = True
        Me.rdoAutoStart.Location = New System.Drawing.Point(51, 41)
        Me.rdoAutoStart.Name = "rdoAutoStart"
        Me.rdoAutoStart.Size = New System.Drawing.Size(157, 17)
        Me.rdoAutoStart.TabIndex = 0
        Me.rdoAutoStart.TabStop = True
        Me.rdoAutoStart.Text = "通过手机验证码自助开通"
        Me.rdoAutoStart.UseVisualStyleBackColor = True
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(21, 18)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(226, 13)
        Me.lblNote.TabIndex = 2
        Me.lblNote.Text = " 如注册失败，请联系13000000000王先生"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(338, 267)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(82, 27)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "提交"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(426, 267)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 28)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "退出"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmRegistryConfirm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 310)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistryConfirm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "申请试用"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnResendPwd As System.Windows.Forms.Button
    Friend WithEvents rdoMannualStart As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAutoStart As System.Windows.Forms.RadioButton
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRegPassword As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
