<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmICConfig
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
        Me.btnSave = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnICEncoded = New System.Windows.Forms.Button
        Me.btnInitCard = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtAllowICDevice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtICDeviceType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtICCardType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnSave, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 394)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(624, 46)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(272, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 27)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "保存设置"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnICEncoded)
        Me.GroupBox1.Controls.Add(Me.btnInitCard)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 195)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(577, 131)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "IC卡初始化"
        '
        'btnICEncoded
        '
        Me.btnICEncoded.Location = New System.Drawing.Point(218, 50)
        Me.btnICEncoded.Name = "btnICEncoded"
        Me.btnICEncoded.Size = New System.Drawing.Size(138, 27)
        Me.btnICEncoded.TabIndex = 3
        Me.btnICEncoded.Text = "IC卡加密"
        Me.btnICEncoded.UseVisualStyleBackColor = True
        Me.btnICEncoded.Visible = False
        '
        'btnInitCard
        '
        Me.btnInitCard.Location = New System.Drawing.Point(58, 50)
        Me.btnInitCard.Name = "btnInitCard"
        Me.btnInitCard.Size = New System.Drawing.Size(138, 27)
        Me.btnInitCard.TabIndex = 2
        Me.btnInitCard.Text = "IC卡数据初始化"
        Me.btnInitCard.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtAllowICDevice)
        Me.GroupBox2.Controls.Add(Me.txtICDeviceType)
        Me.GroupBox2.Controls.Add(Me.txtICCardType)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 69)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(577, 104)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'txtAllowICDevice
        '
        Me.txtAllowICDevice.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtAllowICDevice.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtAllowICDevice.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowICDevice.EditorLocked = False
        Me.txtAllowICDevice.EditorMultiLine = False
        Me.txtAllowICDevice.EditorText = "AllowICDevice"
        Me.txtAllowICDevice.EditorType = CType(2, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtAllowICDevice.EditorValue = CType(0, Object)
        Me.txtAllowICDevice.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtAllowICDevice.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowICDevice.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowICDevice.LabelText = "AllowICDevice"
        Me.txtAllowICDevice.LabelVisible = False
        Me.txtAllowICDevice.LabelWidth = 100
        Me.txtAllowICDevice.Location = New System.Drawing.Point(5, -4)
        Me.txtAllowICDevice.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowICDevice.MarkText = "*"
        Me.txtAllowICDevice.MarkWidth = 9
        Me.txtAllowICDevice.MaxLength = 0
        Me.txtAllowICDevice.MaxValue = 0
        Me.txtAllowICDevice.MinValue = 0
        Me.txtAllowICDevice.Name = "txtAllowICDevice"
        Me.txtAllowICDevice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowICDevice.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowICDevice.NoteLeftIndent = 2
        Me.txtAllowICDevice.NoteText = ""
        Me.txtAllowICDevice.NoteVisible = False
        Me.txtAllowICDevice.NoteWidth = 50
        Me.txtAllowICDevice.Size = New System.Drawing.Size(191, 27)
        Me.txtAllowICDevice.TabIndex = 2
        Me.txtAllowICDevice.TextFormat = ""
        Me.txtAllowICDevice.TextMultiLine = False
        Me.txtAllowICDevice.TextWidth = 200
        '
        'txtICDeviceType
        '
        Me.txtICDeviceType.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtICDeviceType.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtICDeviceType.EditorForeColor = System.Drawing.Color.Black
        Me.txtICDeviceType.EditorLocked = False
        Me.txtICDeviceType.EditorMultiLine = False
        Me.txtICDeviceType.EditorText = ""
        Me.txtICDeviceType.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtICDeviceType.EditorValue = ""
        Me.txtICDeviceType.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtICDeviceType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtICDeviceType.LabelForeColor = System.Drawing.Color.Black
        Me.txtICDeviceType.LabelText = "ICDeviceType"
        Me.txtICDeviceType.LabelVisible = True
        Me.txtICDeviceType.LabelWidth = 100
        Me.txtICDeviceType.Location = New System.Drawing.Point(38, 29)
        Me.txtICDeviceType.MarkForeColor = System.Drawing.Color.Red
        Me.txtICDeviceType.MarkText = "*"
        Me.txtICDeviceType.MarkWidth = 9
        Me.txtICDeviceType.MaxLength = 0
        Me.txtICDeviceType.MaxValue = 0
        Me.txtICDeviceType.MinValue = 0
        Me.txtICDeviceType.Name = "txtICDeviceType"
        Me.txtICDeviceType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtICDeviceType.NoteForeColor = System.Drawing.Color.Black
        Me.txtICDeviceType.NoteLeftIndent = 2
        Me.txtICDeviceType.NoteText = ""
        Me.txtICDeviceType.NoteVisible = False
        Me.txtICDeviceType.NoteWidth = 50
        Me.txtICDeviceType.Size = New System.Drawing.Size(360, 27)
        Me.txtICDeviceType.TabIndex = 0
        Me.txtICDeviceType.TextFormat = ""
        Me.txtICDeviceType.TextMultiLine = False
        Me.txtICDeviceType.TextWidth = 200
        '
        'txtICCardType
        '
        Me.txtICCardType.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtICCardType.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtICCardType.EditorForeColor = System.Drawing.Color.Black
        Me.txtICCardType.EditorLocked = False
        Me.txtICCardType.EditorMultiLine = False
        Me.txtICCardType.EditorText = ""
        Me.txtICCardType.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtICCardType.EditorValue = ""
        Me.txtICCardType.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtICCardType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtICCardType.LabelForeColor = System.Drawing.Color.Black
        Me.txtICCardType.LabelText = "ICCardType"
        Me.txtICCardType.LabelVisible = True
        Me.txtICCardType.LabelWidth = 100
        Me.txtICCardType.Location = New System.Drawing.Point(38, 62)
        Me.txtICCardType.MarkForeColor = System.Drawing.Color.Red
        Me.txtICCardType.MarkText = "*"
        Me.txtICCardType.MarkWidth = 9
        Me.txtICCardType.MaxLength = 0
        Me.txtICCardType.MaxValue = 0
        Me.txtICCardType.MinValue = 0
        Me.txtICCardType.Name = "txtICCardType"
        Me.txtICCardType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtICCardType.NoteForeColor = System.Drawing.Color.Black
        Me.txtICCardType.NoteLeftIndent = 2
        Me.txtICCardType.NoteText = ""
        Me.txtICCardType.NoteVisible = False
        Me.txtICCardType.NoteWidth = 50
        Me.txtICCardType.Size = New System.Drawing.Size(360, 27)
        Me.txtICCardType.TabIndex = 1
        Me.txtICCardType.TextFormat = ""
        Me.txtICCardType.TextMultiLine = False
        Me.txtICCardType.TextWidth = 200
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(624, 394)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.Label1)
        Me.TabPage0.Controls.Add(Me.GroupBox1)
        Me.TabPage0.Controls.Add(Me.GroupBox2)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage0.Size = New System.Drawing.Size(616, 368)
        Me.TabPage0.TabIndex = 1
        Me.TabPage0.Text = "IC卡功能设置"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(437, 26)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "IC卡是指集成电路卡，又称智能卡因其存储容量高安全性能好，使用寿命长等特点" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "，而广泛用电信，金融等领域."
        '
        'frmICConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 440)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmICConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "用户设置"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage0.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtAllowICDevice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtICCardType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnInitCard As System.Windows.Forms.Button
    Friend WithEvents txtICDeviceType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnICEncoded As System.Windows.Forms.Button
End Class
