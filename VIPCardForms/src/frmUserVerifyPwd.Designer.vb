<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserVerifyPwd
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtPassword = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtWorkerNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(93, 128)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(169, 33)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(87, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(79, 27)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "取消"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.txtWorkerNo)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(321, 104)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "请输入编号密码"
        '
        'txtPassword
        '
        Me.txtPassword.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPassword.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPassword.EditorForeColor = System.Drawing.Color.Black
        Me.txtPassword.EditorLocked = False
        Me.txtPassword.EditorMultiLine = False
        Me.txtPassword.EditorText = ""
        Me.txtPassword.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPassword.EditorValue = ""
        Me.txtPassword.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPassword.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPassword.LabelForeColor = System.Drawing.Color.Black
        Me.txtPassword.LabelText = "用户密码："
        Me.txtPassword.LabelVisible = True
        Me.txtPassword.LabelWidth = 100
        Me.txtPassword.Location = New System.Drawing.Point(25, 62)
        Me.txtPassword.MarkForeColor = System.Drawing.Color.Red
        Me.txtPassword.MarkText = ""
        Me.txtPassword.MarkWidth = 9
        Me.txtPassword.MaxLength = CType(0, Long)
        Me.txtPassword.MaxValue = 0
        Me.txtPassword.MinValue = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPassword.NoteForeColor = System.Drawing.Color.Black
        Me.txtPassword.NoteLeftIndent = 2
        Me.txtPassword.NoteText = ""
        Me.txtPassword.NoteVisible = False
        Me.txtPassword.NoteWidth = 50
        Me.txtPassword.Size = New System.Drawing.Size(271, 25)
        Me.txtPassword.TabIndex = 1
        Me.txtPassword.TextFormat = ""
        Me.txtPassword.TextMultiLine = False
        Me.txtPassword.TextWidth = CType(200, Long)
        '
        'txtWorkerNo
        '
        Me.txtWorkerNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtWorkerNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWorkerNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtWorkerNo.EditorLocked = False
        Me.txtWorkerNo.EditorMultiLine = False
        Me.txtWorkerNo.EditorText = ""
        Me.txtWorkerNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtWorkerNo.EditorValue = ""
        Me.txtWorkerNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtWorkerNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtWorkerNo.LabelText = "用户工号："
        Me.txtWorkerNo.LabelVisible = True
        Me.txtWorkerNo.LabelWidth = 100
        Me.txtWorkerNo.Location = New System.Drawing.Point(25, 31)
        Me.txtWorkerNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtWorkerNo.MarkText = ""
        Me.txtWorkerNo.MarkWidth = 9
        Me.txtWorkerNo.MaxLength = CType(0, Long)
        Me.txtWorkerNo.MaxValue = 0
        Me.txtWorkerNo.MinValue = 0
        Me.txtWorkerNo.Name = "txtWorkerNo"
        Me.txtWorkerNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtWorkerNo.NoteLeftIndent = 2
        Me.txtWorkerNo.NoteText = ""
        Me.txtWorkerNo.NoteVisible = False
        Me.txtWorkerNo.NoteWidth = 50
        Me.txtWorkerNo.Size = New System.Drawing.Size(271, 25)
        Me.txtWorkerNo.TabIndex = 0
        Me.txtWorkerNo.TextFormat = ""
        Me.txtWorkerNo.TextMultiLine = False
        Me.txtWorkerNo.TextWidth = CType(200, Long)
        '
        'frmUserVerifyPwd
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(347, 173)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserVerifyPwd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "权限验证"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassword As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtWorkerNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor

End Class
