<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberInvestClosing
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
        Me.btnExit = New System.Windows.Forms.Button()
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnStore = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSalesWorkerNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtCutOffDate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtDueDays = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtStoredDays = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtStoreTime = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtClosedAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtInterestAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtClosingRuleDesc = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtRuleDesc = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtRuleName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtStoredValueAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlMemberInfo1 = New VIPCardForms.CtlMemberInfo()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnExit.CausesValidation = False
        Me.btnExit.Location = New System.Drawing.Point(651, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 29)
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "退出(Esc)"
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(4, 3)
        Me.chkAutoSendMsg.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(76, 30)
        Me.chkAutoSendMsg.TabIndex = 10
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CtlMemberInfo1, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(741, 385)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnStore, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoPrint, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 242)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(735, 36)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'btnStore
        '
        Me.btnStore.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStore.Location = New System.Drawing.Point(563, 3)
        Me.btnStore.Name = "btnStore"
        Me.btnStore.Size = New System.Drawing.Size(80, 29)
        Me.btnStore.TabIndex = 8
        Me.btnStore.Text = "结算(F3)"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(475, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 29)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "打印(F2)"
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoPrint.Location = New System.Drawing.Point(87, 3)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(101, 30)
        Me.chkAutoPrint.TabIndex = 4
        Me.chkAutoPrint.TabStop = False
        Me.chkAutoPrint.Text = "自动打印小票"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtSalesWorkerNo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(194, 3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(186, 32)
        Me.Panel1.TabIndex = 11
        '
        'txtSalesWorkerNo
        '
        Me.txtSalesWorkerNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSalesWorkerNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSalesWorkerNo.ColumnSepWidth = CType(1, Byte)
        Me.txtSalesWorkerNo.EditorAutoSize = True
        Me.txtSalesWorkerNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSalesWorkerNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesWorkerNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSalesWorkerNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSalesWorkerNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.EditorLocked = False
        Me.txtSalesWorkerNo.EditorMultiLine = False
        Me.txtSalesWorkerNo.EditorText = ""
        Me.txtSalesWorkerNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtSalesWorkerNo.EditorValue = ""
        Me.txtSalesWorkerNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSalesWorkerNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalesWorkerNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesWorkerNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.LabelText = "选择员工："
        Me.txtSalesWorkerNo.LabelVisible = True
        Me.txtSalesWorkerNo.LabelWidth = 65
        Me.txtSalesWorkerNo.Location = New System.Drawing.Point(3, 5)
        Me.txtSalesWorkerNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSalesWorkerNo.MarkForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.MarkText = ""
        Me.txtSalesWorkerNo.MarkWidth = 9
        Me.txtSalesWorkerNo.MaxLength = 0
        Me.txtSalesWorkerNo.MaxValue = 0!
        Me.txtSalesWorkerNo.MinValue = 0!
        Me.txtSalesWorkerNo.Name = "txtSalesWorkerNo"
        Me.txtSalesWorkerNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesWorkerNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.NoteLeftIndent = 2
        Me.txtSalesWorkerNo.NoteText = "Note"
        Me.txtSalesWorkerNo.NoteVisible = False
        Me.txtSalesWorkerNo.NoteWidth = 50
        Me.txtSalesWorkerNo.Size = New System.Drawing.Size(180, 24)
        Me.txtSalesWorkerNo.TabIndex = 5
        Me.txtSalesWorkerNo.TextFormat = ""
        Me.txtSalesWorkerNo.TextMultiLine = False
        Me.txtSalesWorkerNo.TextWidth = 100
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(735, 233)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtCutOffDate)
        Me.TabPage1.Controls.Add(Me.txtDueDays)
        Me.TabPage1.Controls.Add(Me.txtStoredDays)
        Me.TabPage1.Controls.Add(Me.txtStoreTime)
        Me.TabPage1.Controls.Add(Me.txtClosedAmount)
        Me.TabPage1.Controls.Add(Me.txtInterestAmount)
        Me.TabPage1.Controls.Add(Me.txtClosingRuleDesc)
        Me.TabPage1.Controls.Add(Me.txtRuleDesc)
        Me.TabPage1.Controls.Add(Me.txtRuleName)
        Me.TabPage1.Controls.Add(Me.txtStoredValueAmount)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(727, 207)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "投资理财结算"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtCutOffDate
        '
        Me.txtCutOffDate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCutOffDate.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCutOffDate.ColumnSepWidth = CType(1, Byte)
        Me.txtCutOffDate.EditorAutoSize = True
        Me.txtCutOffDate.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCutOffDate.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCutOffDate.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCutOffDate.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCutOffDate.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCutOffDate.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCutOffDate.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCutOffDate.EditorForeColor = System.Drawing.Color.Black
        Me.txtCutOffDate.EditorLocked = True
        Me.txtCutOffDate.EditorMultiLine = False
        Me.txtCutOffDate.EditorText = ""
        Me.txtCutOffDate.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtCutOffDate.EditorValue = New Date(2013, 11, 10, 18, 31, 55, 803)
        Me.txtCutOffDate.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCutOffDate.Enabled = False
        Me.txtCutOffDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCutOffDate.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCutOffDate.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCutOffDate.LabelForeColor = System.Drawing.Color.Black
        Me.txtCutOffDate.LabelText = "到期日期:"
        Me.txtCutOffDate.LabelVisible = True
        Me.txtCutOffDate.LabelWidth = 70
        Me.txtCutOffDate.Location = New System.Drawing.Point(502, 22)
        Me.txtCutOffDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCutOffDate.MarkForeColor = System.Drawing.Color.Red
        Me.txtCutOffDate.MarkText = ""
        Me.txtCutOffDate.MarkWidth = 9
        Me.txtCutOffDate.MaxLength = 0
        Me.txtCutOffDate.MaxValue = 0!
        Me.txtCutOffDate.MinValue = 0!
        Me.txtCutOffDate.Name = "txtCutOffDate"
        Me.txtCutOffDate.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCutOffDate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCutOffDate.NoteForeColor = System.Drawing.Color.Black
        Me.txtCutOffDate.NoteLeftIndent = 2
        Me.txtCutOffDate.NoteText = ""
        Me.txtCutOffDate.NoteVisible = False
        Me.txtCutOffDate.NoteWidth = 50
        Me.txtCutOffDate.Size = New System.Drawing.Size(202, 24)
        Me.txtCutOffDate.TabIndex = 9
        Me.txtCutOffDate.TextFormat = ""
        Me.txtCutOffDate.TextMultiLine = False
        Me.txtCutOffDate.TextWidth = 200
        '
        'txtDueDays
        '
        Me.txtDueDays.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDueDays.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDueDays.ColumnSepWidth = CType(1, Byte)
        Me.txtDueDays.EditorAutoSize = True
        Me.txtDueDays.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDueDays.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtDueDays.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDueDays.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDueDays.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtDueDays.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDueDays.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtDueDays.EditorForeColor = System.Drawing.Color.Black
        Me.txtDueDays.EditorLocked = False
        Me.txtDueDays.EditorMultiLine = False
        Me.txtDueDays.EditorText = ""
        Me.txtDueDays.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtDueDays.EditorValue = ""
        Me.txtDueDays.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtDueDays.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDueDays.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtDueDays.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDueDays.LabelForeColor = System.Drawing.Color.Black
        Me.txtDueDays.LabelText = "到期天数："
        Me.txtDueDays.LabelVisible = True
        Me.txtDueDays.LabelWidth = 70
        Me.txtDueDays.Location = New System.Drawing.Point(502, 61)
        Me.txtDueDays.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDueDays.MarkForeColor = System.Drawing.Color.Red
        Me.txtDueDays.MarkText = ""
        Me.txtDueDays.MarkWidth = 9
        Me.txtDueDays.MaxLength = 0
        Me.txtDueDays.MaxValue = 0!
        Me.txtDueDays.MinValue = 0!
        Me.txtDueDays.Name = "txtDueDays"
        Me.txtDueDays.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtDueDays.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDueDays.NoteForeColor = System.Drawing.Color.Black
        Me.txtDueDays.NoteLeftIndent = 2
        Me.txtDueDays.NoteText = ""
        Me.txtDueDays.NoteVisible = False
        Me.txtDueDays.NoteWidth = 50
        Me.txtDueDays.Size = New System.Drawing.Size(202, 25)
        Me.txtDueDays.TabIndex = 8
        Me.txtDueDays.TextFormat = ""
        Me.txtDueDays.TextMultiLine = False
        Me.txtDueDays.TextWidth = 200
        '
        'txtStoredDays
        '
        Me.txtStoredDays.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredDays.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredDays.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredDays.EditorAutoSize = True
        Me.txtStoredDays.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDays.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDays.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDays.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDays.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDays.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredDays.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredDays.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredDays.EditorLocked = False
        Me.txtStoredDays.EditorMultiLine = False
        Me.txtStoredDays.EditorText = ""
        Me.txtStoredDays.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredDays.EditorValue = ""
        Me.txtStoredDays.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredDays.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredDays.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDays.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDays.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredDays.LabelText = "储值天数："
        Me.txtStoredDays.LabelVisible = True
        Me.txtStoredDays.LabelWidth = 70
        Me.txtStoredDays.Location = New System.Drawing.Point(292, 61)
        Me.txtStoredDays.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredDays.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredDays.MarkText = ""
        Me.txtStoredDays.MarkWidth = 9
        Me.txtStoredDays.MaxLength = 0
        Me.txtStoredDays.MaxValue = 0!
        Me.txtStoredDays.MinValue = 0!
        Me.txtStoredDays.Name = "txtStoredDays"
        Me.txtStoredDays.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDays.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDays.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredDays.NoteLeftIndent = 2
        Me.txtStoredDays.NoteText = ""
        Me.txtStoredDays.NoteVisible = False
        Me.txtStoredDays.NoteWidth = 50
        Me.txtStoredDays.Size = New System.Drawing.Size(204, 25)
        Me.txtStoredDays.TabIndex = 7
        Me.txtStoredDays.TextFormat = ""
        Me.txtStoredDays.TextMultiLine = False
        Me.txtStoredDays.TextWidth = 200
        '
        'txtStoreTime
        '
        Me.txtStoreTime.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoreTime.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoreTime.ColumnSepWidth = CType(1, Byte)
        Me.txtStoreTime.EditorAutoSize = True
        Me.txtStoreTime.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoreTime.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoreTime.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoreTime.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoreTime.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoreTime.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoreTime.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoreTime.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoreTime.EditorLocked = True
        Me.txtStoreTime.EditorMultiLine = False
        Me.txtStoreTime.EditorText = ""
        Me.txtStoreTime.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtStoreTime.EditorValue = New Date(2013, 11, 10, 18, 31, 55, 803)
        Me.txtStoreTime.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoreTime.Enabled = False
        Me.txtStoreTime.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoreTime.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoreTime.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoreTime.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoreTime.LabelText = "存储日期:"
        Me.txtStoreTime.LabelVisible = True
        Me.txtStoreTime.LabelWidth = 70
        Me.txtStoreTime.Location = New System.Drawing.Point(294, 22)
        Me.txtStoreTime.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoreTime.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoreTime.MarkText = ""
        Me.txtStoreTime.MarkWidth = 9
        Me.txtStoreTime.MaxLength = 0
        Me.txtStoreTime.MaxValue = 0!
        Me.txtStoreTime.MinValue = 0!
        Me.txtStoreTime.Name = "txtStoreTime"
        Me.txtStoreTime.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoreTime.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoreTime.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoreTime.NoteLeftIndent = 2
        Me.txtStoreTime.NoteText = ""
        Me.txtStoreTime.NoteVisible = False
        Me.txtStoreTime.NoteWidth = 50
        Me.txtStoreTime.Size = New System.Drawing.Size(202, 24)
        Me.txtStoreTime.TabIndex = 6
        Me.txtStoreTime.TextFormat = ""
        Me.txtStoreTime.TextMultiLine = False
        Me.txtStoreTime.TextWidth = 200
        '
        'txtClosedAmount
        '
        Me.txtClosedAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtClosedAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtClosedAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtClosedAmount.EditorAutoSize = True
        Me.txtClosedAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtClosedAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtClosedAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtClosedAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtClosedAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtClosedAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtClosedAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtClosedAmount.EditorForeColor = System.Drawing.Color.Red
        Me.txtClosedAmount.EditorLocked = True
        Me.txtClosedAmount.EditorMultiLine = False
        Me.txtClosedAmount.EditorText = ""
        Me.txtClosedAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtClosedAmount.EditorValue = ""
        Me.txtClosedAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtClosedAmount.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtClosedAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtClosedAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtClosedAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtClosedAmount.LabelText = "本金＋利息："
        Me.txtClosedAmount.LabelVisible = True
        Me.txtClosedAmount.LabelWidth = 100
        Me.txtClosedAmount.Location = New System.Drawing.Point(310, 158)
        Me.txtClosedAmount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtClosedAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtClosedAmount.MarkText = ""
        Me.txtClosedAmount.MarkWidth = 15
        Me.txtClosedAmount.MaxLength = 0
        Me.txtClosedAmount.MaxValue = 0!
        Me.txtClosedAmount.MinValue = 0!
        Me.txtClosedAmount.Name = "txtClosedAmount"
        Me.txtClosedAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtClosedAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtClosedAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtClosedAmount.NoteLeftIndent = 2
        Me.txtClosedAmount.NoteText = "元"
        Me.txtClosedAmount.NoteVisible = False
        Me.txtClosedAmount.NoteWidth = 35
        Me.txtClosedAmount.Size = New System.Drawing.Size(394, 28)
        Me.txtClosedAmount.TabIndex = 5
        Me.txtClosedAmount.TextFormat = ""
        Me.txtClosedAmount.TextMultiLine = False
        Me.txtClosedAmount.TextWidth = 200
        '
        'txtInterestAmount
        '
        Me.txtInterestAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInterestAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInterestAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtInterestAmount.EditorAutoSize = True
        Me.txtInterestAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInterestAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtInterestAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInterestAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInterestAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtInterestAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtInterestAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtInterestAmount.EditorForeColor = System.Drawing.Color.Red
        Me.txtInterestAmount.EditorLocked = True
        Me.txtInterestAmount.EditorMultiLine = False
        Me.txtInterestAmount.EditorText = ""
        Me.txtInterestAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtInterestAmount.EditorValue = ""
        Me.txtInterestAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtInterestAmount.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtInterestAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtInterestAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInterestAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtInterestAmount.LabelText = "利息金额："
        Me.txtInterestAmount.LabelVisible = True
        Me.txtInterestAmount.LabelWidth = 100
        Me.txtInterestAmount.Location = New System.Drawing.Point(3, 158)
        Me.txtInterestAmount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInterestAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtInterestAmount.MarkText = ""
        Me.txtInterestAmount.MarkWidth = 15
        Me.txtInterestAmount.MaxLength = 0
        Me.txtInterestAmount.MaxValue = 0!
        Me.txtInterestAmount.MinValue = 0!
        Me.txtInterestAmount.Name = "txtInterestAmount"
        Me.txtInterestAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtInterestAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInterestAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtInterestAmount.NoteLeftIndent = 2
        Me.txtInterestAmount.NoteText = "元"
        Me.txtInterestAmount.NoteVisible = False
        Me.txtInterestAmount.NoteWidth = 50
        Me.txtInterestAmount.Size = New System.Drawing.Size(283, 28)
        Me.txtInterestAmount.TabIndex = 4
        Me.txtInterestAmount.TextFormat = ""
        Me.txtInterestAmount.TextMultiLine = False
        Me.txtInterestAmount.TextWidth = 200
        '
        'txtClosingRuleDesc
        '
        Me.txtClosingRuleDesc.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtClosingRuleDesc.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtClosingRuleDesc.ColumnSepWidth = CType(1, Byte)
        Me.txtClosingRuleDesc.EditorAutoSize = True
        Me.txtClosingRuleDesc.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtClosingRuleDesc.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtClosingRuleDesc.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtClosingRuleDesc.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtClosingRuleDesc.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtClosingRuleDesc.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtClosingRuleDesc.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtClosingRuleDesc.EditorForeColor = System.Drawing.Color.Red
        Me.txtClosingRuleDesc.EditorLocked = True
        Me.txtClosingRuleDesc.EditorMultiLine = False
        Me.txtClosingRuleDesc.EditorText = ""
        Me.txtClosingRuleDesc.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtClosingRuleDesc.EditorValue = ""
        Me.txtClosingRuleDesc.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtClosingRuleDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClosingRuleDesc.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtClosingRuleDesc.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtClosingRuleDesc.LabelForeColor = System.Drawing.Color.Black
        Me.txtClosingRuleDesc.LabelText = "结算利率："
        Me.txtClosingRuleDesc.LabelVisible = True
        Me.txtClosingRuleDesc.LabelWidth = 100
        Me.txtClosingRuleDesc.Location = New System.Drawing.Point(9, 121)
        Me.txtClosingRuleDesc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtClosingRuleDesc.MarkForeColor = System.Drawing.Color.Red
        Me.txtClosingRuleDesc.MarkText = ""
        Me.txtClosingRuleDesc.MarkWidth = 9
        Me.txtClosingRuleDesc.MaxLength = 0
        Me.txtClosingRuleDesc.MaxValue = 0!
        Me.txtClosingRuleDesc.MinValue = 0!
        Me.txtClosingRuleDesc.Name = "txtClosingRuleDesc"
        Me.txtClosingRuleDesc.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtClosingRuleDesc.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtClosingRuleDesc.NoteForeColor = System.Drawing.Color.Black
        Me.txtClosingRuleDesc.NoteLeftIndent = 2
        Me.txtClosingRuleDesc.NoteText = ""
        Me.txtClosingRuleDesc.NoteVisible = False
        Me.txtClosingRuleDesc.NoteWidth = 50
        Me.txtClosingRuleDesc.Size = New System.Drawing.Size(695, 25)
        Me.txtClosingRuleDesc.TabIndex = 3
        Me.txtClosingRuleDesc.TabStop = False
        Me.txtClosingRuleDesc.TextFormat = ""
        Me.txtClosingRuleDesc.TextMultiLine = False
        Me.txtClosingRuleDesc.TextWidth = 200
        '
        'txtRuleDesc
        '
        Me.txtRuleDesc.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRuleDesc.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRuleDesc.ColumnSepWidth = CType(1, Byte)
        Me.txtRuleDesc.EditorAutoSize = True
        Me.txtRuleDesc.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRuleDesc.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtRuleDesc.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleDesc.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRuleDesc.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtRuleDesc.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRuleDesc.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtRuleDesc.EditorForeColor = System.Drawing.Color.Black
        Me.txtRuleDesc.EditorLocked = True
        Me.txtRuleDesc.EditorMultiLine = False
        Me.txtRuleDesc.EditorText = ""
        Me.txtRuleDesc.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRuleDesc.EditorValue = ""
        Me.txtRuleDesc.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRuleDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuleDesc.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtRuleDesc.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleDesc.LabelForeColor = System.Drawing.Color.Black
        Me.txtRuleDesc.LabelText = "储储利率："
        Me.txtRuleDesc.LabelVisible = True
        Me.txtRuleDesc.LabelWidth = 100
        Me.txtRuleDesc.Location = New System.Drawing.Point(9, 92)
        Me.txtRuleDesc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtRuleDesc.MarkForeColor = System.Drawing.Color.Red
        Me.txtRuleDesc.MarkText = ""
        Me.txtRuleDesc.MarkWidth = 9
        Me.txtRuleDesc.MaxLength = 0
        Me.txtRuleDesc.MaxValue = 0!
        Me.txtRuleDesc.MinValue = 0!
        Me.txtRuleDesc.Name = "txtRuleDesc"
        Me.txtRuleDesc.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtRuleDesc.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleDesc.NoteForeColor = System.Drawing.Color.Black
        Me.txtRuleDesc.NoteLeftIndent = 2
        Me.txtRuleDesc.NoteText = ""
        Me.txtRuleDesc.NoteVisible = False
        Me.txtRuleDesc.NoteWidth = 50
        Me.txtRuleDesc.Size = New System.Drawing.Size(695, 25)
        Me.txtRuleDesc.TabIndex = 2
        Me.txtRuleDesc.TabStop = False
        Me.txtRuleDesc.TextFormat = ""
        Me.txtRuleDesc.TextMultiLine = False
        Me.txtRuleDesc.TextWidth = 200
        '
        'txtRuleName
        '
        Me.txtRuleName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRuleName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRuleName.ColumnSepWidth = CType(1, Byte)
        Me.txtRuleName.EditorAutoSize = True
        Me.txtRuleName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRuleName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtRuleName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRuleName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtRuleName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRuleName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtRuleName.EditorForeColor = System.Drawing.Color.Black
        Me.txtRuleName.EditorLocked = False
        Me.txtRuleName.EditorMultiLine = False
        Me.txtRuleName.EditorText = ""
        Me.txtRuleName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRuleName.EditorValue = ""
        Me.txtRuleName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRuleName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuleName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtRuleName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleName.LabelForeColor = System.Drawing.Color.Black
        Me.txtRuleName.LabelText = "理财产品名称："
        Me.txtRuleName.LabelVisible = True
        Me.txtRuleName.LabelWidth = 100
        Me.txtRuleName.Location = New System.Drawing.Point(9, 61)
        Me.txtRuleName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtRuleName.MarkForeColor = System.Drawing.Color.Red
        Me.txtRuleName.MarkText = ""
        Me.txtRuleName.MarkWidth = 9
        Me.txtRuleName.MaxLength = 0
        Me.txtRuleName.MaxValue = 0!
        Me.txtRuleName.MinValue = 0!
        Me.txtRuleName.Name = "txtRuleName"
        Me.txtRuleName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtRuleName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleName.NoteForeColor = System.Drawing.Color.Black
        Me.txtRuleName.NoteLeftIndent = 2
        Me.txtRuleName.NoteText = ""
        Me.txtRuleName.NoteVisible = False
        Me.txtRuleName.NoteWidth = 50
        Me.txtRuleName.Size = New System.Drawing.Size(279, 25)
        Me.txtRuleName.TabIndex = 1
        Me.txtRuleName.TextFormat = ""
        Me.txtRuleName.TextMultiLine = False
        Me.txtRuleName.TextWidth = 200
        '
        'txtStoredValueAmount
        '
        Me.txtStoredValueAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredValueAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValueAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValueAmount.EditorAutoSize = True
        Me.txtStoredValueAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.EditorForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.EditorLocked = True
        Me.txtStoredValueAmount.EditorMultiLine = False
        Me.txtStoredValueAmount.EditorText = ""
        Me.txtStoredValueAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredValueAmount.EditorValue = ""
        Me.txtStoredValueAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtStoredValueAmount.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtStoredValueAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.LabelText = "投资金额："
        Me.txtStoredValueAmount.LabelVisible = True
        Me.txtStoredValueAmount.LabelWidth = 100
        Me.txtStoredValueAmount.Location = New System.Drawing.Point(3, 22)
        Me.txtStoredValueAmount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtStoredValueAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.MarkText = ""
        Me.txtStoredValueAmount.MarkWidth = 15
        Me.txtStoredValueAmount.MaxLength = 0
        Me.txtStoredValueAmount.MaxValue = 0!
        Me.txtStoredValueAmount.MinValue = 0!
        Me.txtStoredValueAmount.Name = "txtStoredValueAmount"
        Me.txtStoredValueAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.NoteLeftIndent = 2
        Me.txtStoredValueAmount.NoteText = "元"
        Me.txtStoredValueAmount.NoteVisible = False
        Me.txtStoredValueAmount.NoteWidth = 35
        Me.txtStoredValueAmount.Size = New System.Drawing.Size(283, 28)
        Me.txtStoredValueAmount.TabIndex = 0
        Me.txtStoredValueAmount.TextFormat = ""
        Me.txtStoredValueAmount.TextMultiLine = False
        Me.txtStoredValueAmount.TextWidth = 200
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.BackgroudText = "请先刷卡选择会员......"
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(3, 284)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(735, 98)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = False
        '
        'frmMemberInvestClosing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 385)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberInvestClosing"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "投资理财"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents CtlMemberInfo1 As VIPCardForms.CtlMemberInfo
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnStore As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents txtSalesWorkerNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtRuleDesc As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRuleName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredValueAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtClosingRuleDesc As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtClosedAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtInterestAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDueDays As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredDays As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoreTime As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCutOffDate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
