<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdbIsTesting = New System.Windows.Forms.RadioButton
        Me.rdbProgramStarted = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtRegAccountID = New System.Windows.Forms.TextBox
        Me.chkAllowChangeAccount = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbProgramStarted)
        Me.GroupBox1.Controls.Add(Me.rdbIsTesting)
        Me.GroupBox1.Location = New System.Drawing.Point(23, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(470, 74)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAllowChangeAccount)
        Me.GroupBox2.Controls.Add(Me.txtRegAccountID)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(23, 105)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(470, 107)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'rdbIsTesting
        '
        Me.rdbIsTesting.AutoSize = True
        Me.rdbIsTesting.Location = New System.Drawing.Point(32, 32)
        Me.rdbIsTesting.Name = "rdbIsTesting"
        Me.rdbIsTesting.Size = New System.Drawing.Size(121, 17)
        Me.rdbIsTesting.TabIndex = 2
        Me.rdbIsTesting.TabStop = True
        Me.rdbIsTesting.Text = "试用连锁会员系统"
        Me.rdbIsTesting.UseVisualStyleBackColor = True
        '
        'rdbProgramStarted
        '
        Me.rdbProgramStarted.AutoSize = True
        Me.rdbProgramStarted.Location = New System.Drawing.Point(218, 32)
        Me.rdbProgramStarted.Name = "rdbProgramStarted"
        Me.rdbProgramStarted.Size = New System.Drawing.Size(145, 17)
        Me.rdbProgramStarted.TabIndex = 3
        Me.rdbProgramStarted.TabStop = True
        Me.rdbProgramStarted.Text = "正式使用连锁会员系统"
        Me.rdbProgramStarted.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "用户注册帐号："
        '
        'txtRegAccountID
        '
        Me.txtRegAccountID.Location = New System.Drawing.Point(138, 19)
        Me.txtRegAccountID.Name = "txtRegAccountID"
        Me.txtRegAccountID.Size = New System.Drawing.Size(310, 20)
        Me.txtRegAccountID.TabIndex = 0
        '
        'chkAllowChangeAccount
        '
        Me.chkAllowChangeAccount.AutoSize = True
        Me.chkAllowChangeAccount.Location = New System.Drawing.Point(32, 67)
        Me.chkAllowChangeAccount.Name = "chkAllowChangeAccount"
        Me.chkAllowChangeAccount.Size = New System.Drawing.Size(161, 17)
        Me.chkAllowChangeAccount.TabIndex = 2
        Me.chkAllowChangeAccount.Text = " 允许用户登录时修改帐号"
        Me.chkAllowChangeAccount.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(141, 229)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(114, 33)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(261, 229)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(106, 33)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 279)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "注册帐号设置工具"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbProgramStarted As System.Windows.Forms.RadioButton
    Friend WithEvents rdbIsTesting As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllowChangeAccount As System.Windows.Forms.CheckBox
    Friend WithEvents txtRegAccountID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
