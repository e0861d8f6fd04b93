<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgSetting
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
        Me.txtEnabled = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMsgAccountNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMsgSupplierID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMsgAccountPwd = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnMsgHistory = New System.Windows.Forms.LinkLabel
        Me.lblMsgRemain = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnSave = New System.Windows.Forms.Button
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.grd2 = New beldeLio.NetGrid
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnExit = New System.Windows.Forms.Button
        Me.txtMsgUnitPrice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEnabled
        '
        Me.txtEnabled.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtEnabled.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtEnabled.EditorForeColor = System.Drawing.Color.Black
        Me.txtEnabled.EditorLocked = False
        Me.txtEnabled.EditorMultiLine = False
        Me.txtEnabled.EditorText = ""
        Me.txtEnabled.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtEnabled.EditorValue = ""
        Me.txtEnabled.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtEnabled.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEnabled.LabelForeColor = System.Drawing.Color.Black
        Me.txtEnabled.LabelText = "Enabled"
        Me.txtEnabled.LabelVisible = True
        Me.txtEnabled.LabelWidth = 150
        Me.txtEnabled.Location = New System.Drawing.Point(41, 19)
        Me.txtEnabled.MarkForeColor = System.Drawing.Color.Red
        Me.txtEnabled.MarkText = ""
        Me.txtEnabled.MarkWidth = 9
        Me.txtEnabled.MaxLength = 0
        Me.txtEnabled.MaxValue = CType(0, Single)
        Me.txtEnabled.MinValue = CType(0, Single)
        Me.txtEnabled.Name = "txtEnabled"
        Me.txtEnabled.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEnabled.NoteForeColor = System.Drawing.Color.Black
        Me.txtEnabled.NoteLeftIndent = 2
        Me.txtEnabled.NoteText = ""
        Me.txtEnabled.NoteVisible = False
        Me.txtEnabled.NoteWidth = 50
        Me.txtEnabled.Size = New System.Drawing.Size(415, 29)
        Me.txtEnabled.TabIndex = 33
        Me.txtEnabled.TextFormat = ""
        Me.txtEnabled.TextMultiLine = False
        Me.txtEnabled.TextWidth = 200
        '
        'txtMsgAccountNo
        '
        Me.txtMsgAccountNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtMsgAccountNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMsgAccountNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtMsgAccountNo.EditorLocked = False
        Me.txtMsgAccountNo.EditorMultiLine = False
        Me.txtMsgAccountNo.EditorText = ""
        Me.txtMsgAccountNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMsgAccountNo.EditorValue = ""
        Me.txtMsgAccountNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMsgAccountNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMsgAccountNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtMsgAccountNo.LabelText = "MsgAccountNo"
        Me.txtMsgAccountNo.LabelVisible = True
        Me.txtMsgAccountNo.LabelWidth = 150
        Me.txtMsgAccountNo.Location = New System.Drawing.Point(41, 89)
        Me.txtMsgAccountNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtMsgAccountNo.MarkText = ""
        Me.txtMsgAccountNo.MarkWidth = 9
        Me.txtMsgAccountNo.MaxLength = 0
        Me.txtMsgAccountNo.MaxValue = CType(0, Single)
        Me.txtMsgAccountNo.MinValue = CType(0, Single)
        Me.txtMsgAccountNo.Name = "txtMsgAccountNo"
        Me.txtMsgAccountNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMsgAccountNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtMsgAccountNo.NoteLeftIndent = 2
        Me.txtMsgAccountNo.NoteText = ""
        Me.txtMsgAccountNo.NoteVisible = False
        Me.txtMsgAccountNo.NoteWidth = 50
        Me.txtMsgAccountNo.Size = New System.Drawing.Size(415, 29)
        Me.txtMsgAccountNo.TabIndex = 34
        Me.txtMsgAccountNo.TextFormat = ""
        Me.txtMsgAccountNo.TextMultiLine = False
        Me.txtMsgAccountNo.TextWidth = 200
        '
        'txtMsgSupplierID
        '
        Me.txtMsgSupplierID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtMsgSupplierID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMsgSupplierID.EditorForeColor = System.Drawing.Color.Black
        Me.txtMsgSupplierID.EditorLocked = False
        Me.txtMsgSupplierID.EditorMultiLine = False
        Me.txtMsgSupplierID.EditorText = ""
        Me.txtMsgSupplierID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMsgSupplierID.EditorValue = ""
        Me.txtMsgSupplierID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMsgSupplierID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMsgSupplierID.LabelForeColor = System.Drawing.Color.Black
        Me.txtMsgSupplierID.LabelText = "MsgSupplierID"
        Me.txtMsgSupplierID.LabelVisible = True
        Me.txtMsgSupplierID.LabelWidth = 150
        Me.txtMsgSupplierID.Location = New System.Drawing.Point(41, 54)
        Me.txtMsgSupplierID.MarkForeColor = System.Drawing.Color.Red
        Me.txtMsgSupplierID.MarkText = ""
        Me.txtMsgSupplierID.MarkWidth = 9
        Me.txtMsgSupplierID.MaxLength = 0
        Me.txtMsgSupplierID.MaxValue = CType(0, Single)
        Me.txtMsgSupplierID.MinValue = CType(0, Single)
        Me.txtMsgSupplierID.Name = "txtMsgSupplierID"
        Me.txtMsgSupplierID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMsgSupplierID.NoteForeColor = System.Drawing.Color.Black
        Me.txtMsgSupplierID.NoteLeftIndent = 2
        Me.txtMsgSupplierID.NoteText = ""
        Me.txtMsgSupplierID.NoteVisible = False
        Me.txtMsgSupplierID.NoteWidth = 50
        Me.txtMsgSupplierID.Size = New System.Drawing.Size(415, 29)
        Me.txtMsgSupplierID.TabIndex = 37
        Me.txtMsgSupplierID.TextFormat = ""
        Me.txtMsgSupplierID.TextMultiLine = False
        Me.txtMsgSupplierID.TextWidth = 200
        '
        'txtMsgAccountPwd
        '
        Me.txtMsgAccountPwd.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtMsgAccountPwd.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMsgAccountPwd.EditorForeColor = System.Drawing.Color.Black
        Me.txtMsgAccountPwd.EditorLocked = False
        Me.txtMsgAccountPwd.EditorMultiLine = False
        Me.txtMsgAccountPwd.EditorText = ""
        Me.txtMsgAccountPwd.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMsgAccountPwd.EditorValue = ""
        Me.txtMsgAccountPwd.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMsgAccountPwd.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMsgAccountPwd.LabelForeColor = System.Drawing.Color.Black
        Me.txtMsgAccountPwd.LabelText = "MsgAccountPwd"
        Me.txtMsgAccountPwd.LabelVisible = True
        Me.txtMsgAccountPwd.LabelWidth = 150
        Me.txtMsgAccountPwd.Location = New System.Drawing.Point(41, 124)
        Me.txtMsgAccountPwd.MarkForeColor = System.Drawing.Color.Red
        Me.txtMsgAccountPwd.MarkText = ""
        Me.txtMsgAccountPwd.MarkWidth = 9
        Me.txtMsgAccountPwd.MaxLength = 0
        Me.txtMsgAccountPwd.MaxValue = CType(0, Single)
        Me.txtMsgAccountPwd.MinValue = CType(0, Single)
        Me.txtMsgAccountPwd.Name = "txtMsgAccountPwd"
        Me.txtMsgAccountPwd.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMsgAccountPwd.NoteForeColor = System.Drawing.Color.Black
        Me.txtMsgAccountPwd.NoteLeftIndent = 2
        Me.txtMsgAccountPwd.NoteText = ""
        Me.txtMsgAccountPwd.NoteVisible = False
        Me.txtMsgAccountPwd.NoteWidth = 50
        Me.txtMsgAccountPwd.Size = New System.Drawing.Size(415, 28)
        Me.txtMsgAccountPwd.TabIndex = 38
        Me.txtMsgAccountPwd.TextFormat = ""
        Me.txtMsgAccountPwd.TextMultiLine = False
        Me.txtMsgAccountPwd.TextWidth = 200
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(634, 310)
        Me.TabControl1.TabIndex = 39
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnMsgHistory)
        Me.TabPage1.Controls.Add(Me.lblMsgRemain)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(626, 284)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "我的帐户"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnMsgHistory
        '
        Me.btnMsgHistory.AutoSize = True
        Me.btnMsgHistory.Location = New System.Drawing.Point(43, 115)
        Me.btnMsgHistory.Name = "btnMsgHistory"
        Me.btnMsgHistory.Size = New System.Drawing.Size(127, 13)
        Me.btnMsgHistory.TabIndex = 3
        Me.btnMsgHistory.TabStop = True
        Me.btnMsgHistory.Text = "点我查询短信发送记录"
        '
        'lblMsgRemain
        '
        Me.lblMsgRemain.AutoSize = True
        Me.lblMsgRemain.Location = New System.Drawing.Point(43, 69)
        Me.lblMsgRemain.Name = "lblMsgRemain"
        Me.lblMsgRemain.Size = New System.Drawing.Size(91, 13)
        Me.lblMsgRemain.TabIndex = 2
        Me.lblMsgRemain.Text = "当前剰余条数："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(167, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(271, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "请及时充值，以免余额不足，造成短信发送失败！"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(43, 36)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(103, 13)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "点我查询用户余额"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtMsgUnitPrice)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Controls.Add(Me.txtEnabled)
        Me.TabPage2.Controls.Add(Me.txtMsgAccountPwd)
        Me.TabPage2.Controls.Add(Me.txtMsgSupplierID)
        Me.TabPage2.Controls.Add(Me.txtMsgAccountNo)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(626, 284)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "短信设置"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 239)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(620, 42)
        Me.TableLayoutPanel2.TabIndex = 39
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSave.Location = New System.Drawing.Point(274, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 31)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'AC
        '
        Me.AC.Location = New System.Drawing.Point(3, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 36)
        Me.AC.TabIndex = 10
        Me.AC.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(626, 284)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "短信资费标准"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.grd2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(620, 278)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'grd2
        '
        Me.grd2.AllowDrop = True
        Me.grd2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd2.CurrentColumnIndex = CType(-1, Long)
        Me.grd2.CurrentRowIndex = CType(-1, Long)
        Me.grd2.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd2.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd2.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd2.GridID = "NetGrid2"
        Me.grd2.ImageList = Nothing
        Me.grd2.Location = New System.Drawing.Point(1, 55)
        Me.grd2.Margin = New System.Windows.Forms.Padding(1)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = beldeLio.Enums.NetGridSelectionMode.None
        Me.grd2.Size = New System.Drawing.Size(618, 150)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 2
        Me.grd2.TabStop = False
        Me.grd2.Zoom = 1.0!
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(614, 54)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "短信功能需要预存费用，方可使用，具休费用标准如下："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 206)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(614, 72)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = vbCrLf & "注：付费后，5分钟即可开通，短信无有效期方面限制" & vbCrLf & "如您有意购买，请联系软件销售商！"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 310)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(634, 51)
        Me.TableLayoutPanel1.TabIndex = 40
        '
        'btnExit
        '
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnExit.Location = New System.Drawing.Point(281, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 31)
        Me.btnExit.TabIndex = 0
        Me.btnExit.TabStop = False
        Me.btnExit.Text = "退出"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtMsgUnitPrice
        '
        Me.txtMsgUnitPrice.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtMsgUnitPrice.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMsgUnitPrice.EditorForeColor = System.Drawing.Color.Black
        Me.txtMsgUnitPrice.EditorLocked = False
        Me.txtMsgUnitPrice.EditorMultiLine = False
        Me.txtMsgUnitPrice.EditorText = ""
        Me.txtMsgUnitPrice.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMsgUnitPrice.EditorValue = ""
        Me.txtMsgUnitPrice.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMsgUnitPrice.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMsgUnitPrice.LabelForeColor = System.Drawing.Color.Black
        Me.txtMsgUnitPrice.LabelText = "txtMsgUnitPrice"
        Me.txtMsgUnitPrice.LabelVisible = True
        Me.txtMsgUnitPrice.LabelWidth = 150
        Me.txtMsgUnitPrice.Location = New System.Drawing.Point(41, 158)
        Me.txtMsgUnitPrice.MarkForeColor = System.Drawing.Color.Red
        Me.txtMsgUnitPrice.MarkText = ""
        Me.txtMsgUnitPrice.MarkWidth = 9
        Me.txtMsgUnitPrice.MaxLength = 0
        Me.txtMsgUnitPrice.MaxValue = CType(0, Single)
        Me.txtMsgUnitPrice.MinValue = CType(0, Single)
        Me.txtMsgUnitPrice.Name = "txtMsgUnitPrice"
        Me.txtMsgUnitPrice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMsgUnitPrice.NoteForeColor = System.Drawing.Color.Black
        Me.txtMsgUnitPrice.NoteLeftIndent = 2
        Me.txtMsgUnitPrice.NoteText = "多少元每条"
        Me.txtMsgUnitPrice.NoteVisible = True
        Me.txtMsgUnitPrice.NoteWidth = 80
        Me.txtMsgUnitPrice.Size = New System.Drawing.Size(494, 29)
        Me.txtMsgUnitPrice.TabIndex = 40
        Me.txtMsgUnitPrice.TextFormat = ""
        Me.txtMsgUnitPrice.TextMultiLine = False
        Me.txtMsgUnitPrice.TextWidth = 200
        '
        'frmMsgSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 361)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsgSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "短信设置"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEnabled As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMsgAccountNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMsgSupplierID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMsgAccountPwd As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnMsgHistory As System.Windows.Forms.LinkLabel
    Friend WithEvents lblMsgRemain As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grd2 As beldeLio.NetGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMsgUnitPrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
