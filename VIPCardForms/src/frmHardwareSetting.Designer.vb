<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHardwareSetting
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtMoneyBoxAutoPopup = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMoneyBoxPrinterType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnTestMoneyBox = New System.Windows.Forms.Button
        Me.txtMoneyBoxEnabled = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMoneyBoxStartBy = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnTestCustomerDisplay = New System.Windows.Forms.Button
        Me.txtCustomerDisplayBaudRate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCustomerDisplayEnabled = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCustomerDisplayPortNum = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lblElecUsage = New System.Windows.Forms.Label
        Me.txtElecScaleDecimalTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtElecScaleDecimalFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtElecScaleIntFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtElecScaleIntTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtElecScaleProdCodeTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtElecScaleProdCodeFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtElectronicScaleMode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtElecScaleMarkCode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(649, 426)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtMoneyBoxAutoPopup)
        Me.TabPage1.Controls.Add(Me.txtMoneyBoxPrinterType)
        Me.TabPage1.Controls.Add(Me.btnTestMoneyBox)
        Me.TabPage1.Controls.Add(Me.txtMoneyBoxEnabled)
        Me.TabPage1.Controls.Add(Me.txtMoneyBoxStartBy)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(641, 400)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "钱箱设置"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtMoneyBoxAutoPopup
        '
        Me.txtMoneyBoxAutoPopup.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMoneyBoxAutoPopup.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMoneyBoxAutoPopup.ColumnSepWidth = CType(1, Byte)
        Me.txtMoneyBoxAutoPopup.EditorAutoSize = True
        Me.txtMoneyBoxAutoPopup.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMoneyBoxAutoPopup.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxAutoPopup.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMoneyBoxAutoPopup.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMoneyBoxAutoPopup.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxAutoPopup.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMoneyBoxAutoPopup.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxAutoPopup.EditorForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxAutoPopup.EditorLocked = False
        Me.txtMoneyBoxAutoPopup.EditorMultiLine = False
        Me.txtMoneyBoxAutoPopup.EditorText = "MoneyBoxAutoPopup"
        Me.txtMoneyBoxAutoPopup.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtMoneyBoxAutoPopup.EditorValue = 0
        Me.txtMoneyBoxAutoPopup.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMoneyBoxAutoPopup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyBoxAutoPopup.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxAutoPopup.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMoneyBoxAutoPopup.LabelForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxAutoPopup.LabelText = ""
        Me.txtMoneyBoxAutoPopup.LabelVisible = True
        Me.txtMoneyBoxAutoPopup.LabelWidth = 130
        Me.txtMoneyBoxAutoPopup.Location = New System.Drawing.Point(35, 132)
        Me.txtMoneyBoxAutoPopup.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMoneyBoxAutoPopup.MarkForeColor = System.Drawing.Color.Red
        Me.txtMoneyBoxAutoPopup.MarkText = ""
        Me.txtMoneyBoxAutoPopup.MarkWidth = 9
        Me.txtMoneyBoxAutoPopup.MaxLength = 0
        Me.txtMoneyBoxAutoPopup.MaxValue = 0
        Me.txtMoneyBoxAutoPopup.MinValue = 0
        Me.txtMoneyBoxAutoPopup.Name = "txtMoneyBoxAutoPopup"
        Me.txtMoneyBoxAutoPopup.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxAutoPopup.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMoneyBoxAutoPopup.NoteForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxAutoPopup.NoteLeftIndent = 2
        Me.txtMoneyBoxAutoPopup.NoteText = ""
        Me.txtMoneyBoxAutoPopup.NoteVisible = False
        Me.txtMoneyBoxAutoPopup.NoteWidth = 50
        Me.txtMoneyBoxAutoPopup.Size = New System.Drawing.Size(360, 26)
        Me.txtMoneyBoxAutoPopup.TabIndex = 19
        Me.txtMoneyBoxAutoPopup.TextFormat = ""
        Me.txtMoneyBoxAutoPopup.TextMultiLine = False
        Me.txtMoneyBoxAutoPopup.TextWidth = 200
        '
        'txtMoneyBoxPrinterType
        '
        Me.txtMoneyBoxPrinterType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMoneyBoxPrinterType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMoneyBoxPrinterType.ColumnSepWidth = CType(1, Byte)
        Me.txtMoneyBoxPrinterType.EditorAutoSize = True
        Me.txtMoneyBoxPrinterType.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMoneyBoxPrinterType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxPrinterType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMoneyBoxPrinterType.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMoneyBoxPrinterType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxPrinterType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMoneyBoxPrinterType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxPrinterType.EditorForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxPrinterType.EditorLocked = False
        Me.txtMoneyBoxPrinterType.EditorMultiLine = False
        Me.txtMoneyBoxPrinterType.EditorText = ""
        Me.txtMoneyBoxPrinterType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMoneyBoxPrinterType.EditorValue = ""
        Me.txtMoneyBoxPrinterType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMoneyBoxPrinterType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyBoxPrinterType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxPrinterType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMoneyBoxPrinterType.LabelForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxPrinterType.LabelText = "MoneyBoxPrinterType"
        Me.txtMoneyBoxPrinterType.LabelVisible = True
        Me.txtMoneyBoxPrinterType.LabelWidth = 130
        Me.txtMoneyBoxPrinterType.Location = New System.Drawing.Point(35, 95)
        Me.txtMoneyBoxPrinterType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMoneyBoxPrinterType.MarkForeColor = System.Drawing.Color.Red
        Me.txtMoneyBoxPrinterType.MarkText = "*"
        Me.txtMoneyBoxPrinterType.MarkWidth = 9
        Me.txtMoneyBoxPrinterType.MaxLength = 0
        Me.txtMoneyBoxPrinterType.MaxValue = 0
        Me.txtMoneyBoxPrinterType.MinValue = 0
        Me.txtMoneyBoxPrinterType.Name = "txtMoneyBoxPrinterType"
        Me.txtMoneyBoxPrinterType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxPrinterType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMoneyBoxPrinterType.NoteForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxPrinterType.NoteLeftIndent = 2
        Me.txtMoneyBoxPrinterType.NoteText = ""
        Me.txtMoneyBoxPrinterType.NoteVisible = False
        Me.txtMoneyBoxPrinterType.NoteWidth = 50
        Me.txtMoneyBoxPrinterType.Size = New System.Drawing.Size(360, 24)
        Me.txtMoneyBoxPrinterType.TabIndex = 18
        Me.txtMoneyBoxPrinterType.TextFormat = ""
        Me.txtMoneyBoxPrinterType.TextMultiLine = False
        Me.txtMoneyBoxPrinterType.TextWidth = 200
        '
        'btnTestMoneyBox
        '
        Me.btnTestMoneyBox.Location = New System.Drawing.Point(35, 196)
        Me.btnTestMoneyBox.Name = "btnTestMoneyBox"
        Me.btnTestMoneyBox.Size = New System.Drawing.Size(114, 39)
        Me.btnTestMoneyBox.TabIndex = 0
        Me.btnTestMoneyBox.Text = "钱箱测试"
        Me.btnTestMoneyBox.UseVisualStyleBackColor = True
        '
        'txtMoneyBoxEnabled
        '
        Me.txtMoneyBoxEnabled.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMoneyBoxEnabled.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMoneyBoxEnabled.ColumnSepWidth = CType(1, Byte)
        Me.txtMoneyBoxEnabled.EditorAutoSize = True
        Me.txtMoneyBoxEnabled.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMoneyBoxEnabled.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxEnabled.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMoneyBoxEnabled.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMoneyBoxEnabled.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxEnabled.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMoneyBoxEnabled.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxEnabled.EditorForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxEnabled.EditorLocked = False
        Me.txtMoneyBoxEnabled.EditorMultiLine = False
        Me.txtMoneyBoxEnabled.EditorText = ""
        Me.txtMoneyBoxEnabled.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMoneyBoxEnabled.EditorValue = ""
        Me.txtMoneyBoxEnabled.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMoneyBoxEnabled.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyBoxEnabled.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxEnabled.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMoneyBoxEnabled.LabelForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxEnabled.LabelText = "MoneyBoxEnabled"
        Me.txtMoneyBoxEnabled.LabelVisible = True
        Me.txtMoneyBoxEnabled.LabelWidth = 130
        Me.txtMoneyBoxEnabled.Location = New System.Drawing.Point(35, 21)
        Me.txtMoneyBoxEnabled.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMoneyBoxEnabled.MarkForeColor = System.Drawing.Color.Red
        Me.txtMoneyBoxEnabled.MarkText = "*"
        Me.txtMoneyBoxEnabled.MarkWidth = 9
        Me.txtMoneyBoxEnabled.MaxLength = 0
        Me.txtMoneyBoxEnabled.MaxValue = 0
        Me.txtMoneyBoxEnabled.MinValue = 0
        Me.txtMoneyBoxEnabled.Name = "txtMoneyBoxEnabled"
        Me.txtMoneyBoxEnabled.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxEnabled.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMoneyBoxEnabled.NoteForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxEnabled.NoteLeftIndent = 2
        Me.txtMoneyBoxEnabled.NoteText = ""
        Me.txtMoneyBoxEnabled.NoteVisible = False
        Me.txtMoneyBoxEnabled.NoteWidth = 50
        Me.txtMoneyBoxEnabled.Size = New System.Drawing.Size(360, 24)
        Me.txtMoneyBoxEnabled.TabIndex = 14
        Me.txtMoneyBoxEnabled.TextFormat = ""
        Me.txtMoneyBoxEnabled.TextMultiLine = False
        Me.txtMoneyBoxEnabled.TextWidth = 200
        '
        'txtMoneyBoxStartBy
        '
        Me.txtMoneyBoxStartBy.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMoneyBoxStartBy.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMoneyBoxStartBy.ColumnSepWidth = CType(1, Byte)
        Me.txtMoneyBoxStartBy.EditorAutoSize = True
        Me.txtMoneyBoxStartBy.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMoneyBoxStartBy.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxStartBy.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMoneyBoxStartBy.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMoneyBoxStartBy.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxStartBy.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMoneyBoxStartBy.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxStartBy.EditorForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxStartBy.EditorLocked = False
        Me.txtMoneyBoxStartBy.EditorMultiLine = False
        Me.txtMoneyBoxStartBy.EditorText = ""
        Me.txtMoneyBoxStartBy.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMoneyBoxStartBy.EditorValue = ""
        Me.txtMoneyBoxStartBy.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMoneyBoxStartBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyBoxStartBy.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxStartBy.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMoneyBoxStartBy.LabelForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxStartBy.LabelText = "MoneyBoxStartBy"
        Me.txtMoneyBoxStartBy.LabelVisible = True
        Me.txtMoneyBoxStartBy.LabelWidth = 130
        Me.txtMoneyBoxStartBy.Location = New System.Drawing.Point(35, 58)
        Me.txtMoneyBoxStartBy.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMoneyBoxStartBy.MarkForeColor = System.Drawing.Color.Red
        Me.txtMoneyBoxStartBy.MarkText = "*"
        Me.txtMoneyBoxStartBy.MarkWidth = 9
        Me.txtMoneyBoxStartBy.MaxLength = 0
        Me.txtMoneyBoxStartBy.MaxValue = 0
        Me.txtMoneyBoxStartBy.MinValue = 0
        Me.txtMoneyBoxStartBy.Name = "txtMoneyBoxStartBy"
        Me.txtMoneyBoxStartBy.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMoneyBoxStartBy.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMoneyBoxStartBy.NoteForeColor = System.Drawing.Color.Black
        Me.txtMoneyBoxStartBy.NoteLeftIndent = 2
        Me.txtMoneyBoxStartBy.NoteText = ""
        Me.txtMoneyBoxStartBy.NoteVisible = False
        Me.txtMoneyBoxStartBy.NoteWidth = 50
        Me.txtMoneyBoxStartBy.Size = New System.Drawing.Size(360, 24)
        Me.txtMoneyBoxStartBy.TabIndex = 15
        Me.txtMoneyBoxStartBy.TextFormat = ""
        Me.txtMoneyBoxStartBy.TextMultiLine = False
        Me.txtMoneyBoxStartBy.TextWidth = 200
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnTestCustomerDisplay)
        Me.TabPage2.Controls.Add(Me.txtCustomerDisplayBaudRate)
        Me.TabPage2.Controls.Add(Me.txtCustomerDisplayEnabled)
        Me.TabPage2.Controls.Add(Me.txtCustomerDisplayPortNum)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(641, 400)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "顾显设置"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnTestCustomerDisplay
        '
        Me.btnTestCustomerDisplay.Location = New System.Drawing.Point(36, 132)
        Me.btnTestCustomerDisplay.Name = "btnTestCustomerDisplay"
        Me.btnTestCustomerDisplay.Size = New System.Drawing.Size(114, 39)
        Me.btnTestCustomerDisplay.TabIndex = 17
        Me.btnTestCustomerDisplay.Text = "顾显测试"
        Me.btnTestCustomerDisplay.UseVisualStyleBackColor = True
        '
        'txtCustomerDisplayBaudRate
        '
        Me.txtCustomerDisplayBaudRate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCustomerDisplayBaudRate.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCustomerDisplayBaudRate.ColumnSepWidth = CType(1, Byte)
        Me.txtCustomerDisplayBaudRate.EditorAutoSize = True
        Me.txtCustomerDisplayBaudRate.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCustomerDisplayBaudRate.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayBaudRate.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCustomerDisplayBaudRate.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCustomerDisplayBaudRate.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayBaudRate.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCustomerDisplayBaudRate.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayBaudRate.EditorForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayBaudRate.EditorLocked = False
        Me.txtCustomerDisplayBaudRate.EditorMultiLine = False
        Me.txtCustomerDisplayBaudRate.EditorText = ""
        Me.txtCustomerDisplayBaudRate.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCustomerDisplayBaudRate.EditorValue = ""
        Me.txtCustomerDisplayBaudRate.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCustomerDisplayBaudRate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomerDisplayBaudRate.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayBaudRate.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCustomerDisplayBaudRate.LabelForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayBaudRate.LabelText = "CustomerDisplayBaudRate"
        Me.txtCustomerDisplayBaudRate.LabelVisible = True
        Me.txtCustomerDisplayBaudRate.LabelWidth = 130
        Me.txtCustomerDisplayBaudRate.Location = New System.Drawing.Point(36, 87)
        Me.txtCustomerDisplayBaudRate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCustomerDisplayBaudRate.MarkForeColor = System.Drawing.Color.Red
        Me.txtCustomerDisplayBaudRate.MarkText = "*"
        Me.txtCustomerDisplayBaudRate.MarkWidth = 9
        Me.txtCustomerDisplayBaudRate.MaxLength = 0
        Me.txtCustomerDisplayBaudRate.MaxValue = 0
        Me.txtCustomerDisplayBaudRate.MinValue = 0
        Me.txtCustomerDisplayBaudRate.Name = "txtCustomerDisplayBaudRate"
        Me.txtCustomerDisplayBaudRate.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayBaudRate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCustomerDisplayBaudRate.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCustomerDisplayBaudRate.NoteLeftIndent = 2
        Me.txtCustomerDisplayBaudRate.NoteText = "2400,4800,9600 ..."
        Me.txtCustomerDisplayBaudRate.NoteVisible = True
        Me.txtCustomerDisplayBaudRate.NoteWidth = 130
        Me.txtCustomerDisplayBaudRate.Size = New System.Drawing.Size(435, 24)
        Me.txtCustomerDisplayBaudRate.TabIndex = 16
        Me.txtCustomerDisplayBaudRate.TextFormat = ""
        Me.txtCustomerDisplayBaudRate.TextMultiLine = False
        Me.txtCustomerDisplayBaudRate.TextWidth = 180
        '
        'txtCustomerDisplayEnabled
        '
        Me.txtCustomerDisplayEnabled.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCustomerDisplayEnabled.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCustomerDisplayEnabled.ColumnSepWidth = CType(1, Byte)
        Me.txtCustomerDisplayEnabled.EditorAutoSize = True
        Me.txtCustomerDisplayEnabled.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCustomerDisplayEnabled.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayEnabled.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCustomerDisplayEnabled.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCustomerDisplayEnabled.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayEnabled.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCustomerDisplayEnabled.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayEnabled.EditorForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayEnabled.EditorLocked = False
        Me.txtCustomerDisplayEnabled.EditorMultiLine = False
        Me.txtCustomerDisplayEnabled.EditorText = ""
        Me.txtCustomerDisplayEnabled.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtCustomerDisplayEnabled.EditorValue = ""
        Me.txtCustomerDisplayEnabled.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCustomerDisplayEnabled.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomerDisplayEnabled.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayEnabled.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCustomerDisplayEnabled.LabelForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayEnabled.LabelText = "CustomerDisplayEnabled"
        Me.txtCustomerDisplayEnabled.LabelVisible = True
        Me.txtCustomerDisplayEnabled.LabelWidth = 130
        Me.txtCustomerDisplayEnabled.Location = New System.Drawing.Point(36, 21)
        Me.txtCustomerDisplayEnabled.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCustomerDisplayEnabled.MarkForeColor = System.Drawing.Color.Red
        Me.txtCustomerDisplayEnabled.MarkText = "*"
        Me.txtCustomerDisplayEnabled.MarkWidth = 9
        Me.txtCustomerDisplayEnabled.MaxLength = 0
        Me.txtCustomerDisplayEnabled.MaxValue = 0
        Me.txtCustomerDisplayEnabled.MinValue = 0
        Me.txtCustomerDisplayEnabled.Name = "txtCustomerDisplayEnabled"
        Me.txtCustomerDisplayEnabled.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayEnabled.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCustomerDisplayEnabled.NoteForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayEnabled.NoteLeftIndent = 2
        Me.txtCustomerDisplayEnabled.NoteText = ""
        Me.txtCustomerDisplayEnabled.NoteVisible = False
        Me.txtCustomerDisplayEnabled.NoteWidth = 50
        Me.txtCustomerDisplayEnabled.Size = New System.Drawing.Size(305, 24)
        Me.txtCustomerDisplayEnabled.TabIndex = 14
        Me.txtCustomerDisplayEnabled.TextFormat = ""
        Me.txtCustomerDisplayEnabled.TextMultiLine = False
        Me.txtCustomerDisplayEnabled.TextWidth = 200
        '
        'txtCustomerDisplayPortNum
        '
        Me.txtCustomerDisplayPortNum.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCustomerDisplayPortNum.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCustomerDisplayPortNum.ColumnSepWidth = CType(1, Byte)
        Me.txtCustomerDisplayPortNum.EditorAutoSize = True
        Me.txtCustomerDisplayPortNum.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCustomerDisplayPortNum.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayPortNum.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCustomerDisplayPortNum.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCustomerDisplayPortNum.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayPortNum.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCustomerDisplayPortNum.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayPortNum.EditorForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayPortNum.EditorLocked = False
        Me.txtCustomerDisplayPortNum.EditorMultiLine = False
        Me.txtCustomerDisplayPortNum.EditorText = ""
        Me.txtCustomerDisplayPortNum.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtCustomerDisplayPortNum.EditorValue = ""
        Me.txtCustomerDisplayPortNum.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCustomerDisplayPortNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomerDisplayPortNum.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayPortNum.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCustomerDisplayPortNum.LabelForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayPortNum.LabelText = "CustomerDisplayPortNum"
        Me.txtCustomerDisplayPortNum.LabelVisible = True
        Me.txtCustomerDisplayPortNum.LabelWidth = 130
        Me.txtCustomerDisplayPortNum.Location = New System.Drawing.Point(36, 54)
        Me.txtCustomerDisplayPortNum.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCustomerDisplayPortNum.MarkForeColor = System.Drawing.Color.Red
        Me.txtCustomerDisplayPortNum.MarkText = "*"
        Me.txtCustomerDisplayPortNum.MarkWidth = 9
        Me.txtCustomerDisplayPortNum.MaxLength = 0
        Me.txtCustomerDisplayPortNum.MaxValue = 0
        Me.txtCustomerDisplayPortNum.MinValue = 0
        Me.txtCustomerDisplayPortNum.Name = "txtCustomerDisplayPortNum"
        Me.txtCustomerDisplayPortNum.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCustomerDisplayPortNum.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCustomerDisplayPortNum.NoteForeColor = System.Drawing.Color.Black
        Me.txtCustomerDisplayPortNum.NoteLeftIndent = 2
        Me.txtCustomerDisplayPortNum.NoteText = ""
        Me.txtCustomerDisplayPortNum.NoteVisible = False
        Me.txtCustomerDisplayPortNum.NoteWidth = 50
        Me.txtCustomerDisplayPortNum.Size = New System.Drawing.Size(305, 24)
        Me.txtCustomerDisplayPortNum.TabIndex = 15
        Me.txtCustomerDisplayPortNum.TextFormat = ""
        Me.txtCustomerDisplayPortNum.TextMultiLine = False
        Me.txtCustomerDisplayPortNum.TextWidth = 200
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblElecUsage)
        Me.TabPage3.Controls.Add(Me.txtElecScaleDecimalTo)
        Me.TabPage3.Controls.Add(Me.txtElecScaleDecimalFrom)
        Me.TabPage3.Controls.Add(Me.txtElecScaleIntFrom)
        Me.TabPage3.Controls.Add(Me.txtElecScaleIntTo)
        Me.TabPage3.Controls.Add(Me.txtElecScaleProdCodeTo)
        Me.TabPage3.Controls.Add(Me.txtElecScaleProdCodeFrom)
        Me.TabPage3.Controls.Add(Me.txtElectronicScaleMode)
        Me.TabPage3.Controls.Add(Me.txtElecScaleMarkCode)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(641, 400)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "电子称设置"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblElecUsage
        '
        Me.lblElecUsage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblElecUsage.Location = New System.Drawing.Point(170, 197)
        Me.lblElecUsage.Name = "lblElecUsage"
        Me.lblElecUsage.Size = New System.Drawing.Size(346, 106)
        Me.lblElecUsage.TabIndex = 22
        Me.lblElecUsage.Text = "Label1"
        '
        'txtElecScaleDecimalTo
        '
        Me.txtElecScaleDecimalTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtElecScaleDecimalTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtElecScaleDecimalTo.ColumnSepWidth = CType(1, Byte)
        Me.txtElecScaleDecimalTo.EditorAutoSize = True
        Me.txtElecScaleDecimalTo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleDecimalTo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleDecimalTo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleDecimalTo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleDecimalTo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleDecimalTo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleDecimalTo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtElecScaleDecimalTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtElecScaleDecimalTo.EditorLocked = False
        Me.txtElecScaleDecimalTo.EditorMultiLine = False
        Me.txtElecScaleDecimalTo.EditorText = ""
        Me.txtElecScaleDecimalTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtElecScaleDecimalTo.EditorValue = ""
        Me.txtElecScaleDecimalTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtElecScaleDecimalTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElecScaleDecimalTo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleDecimalTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleDecimalTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtElecScaleDecimalTo.LabelText = "ElecScaleDecimalTo"
        Me.txtElecScaleDecimalTo.LabelVisible = True
        Me.txtElecScaleDecimalTo.LabelWidth = 130
        Me.txtElecScaleDecimalTo.Location = New System.Drawing.Point(261, 156)
        Me.txtElecScaleDecimalTo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtElecScaleDecimalTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtElecScaleDecimalTo.MarkText = "*"
        Me.txtElecScaleDecimalTo.MarkWidth = 9
        Me.txtElecScaleDecimalTo.MaxLength = 0
        Me.txtElecScaleDecimalTo.MaxValue = 0
        Me.txtElecScaleDecimalTo.MinValue = 0
        Me.txtElecScaleDecimalTo.Name = "txtElecScaleDecimalTo"
        Me.txtElecScaleDecimalTo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleDecimalTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleDecimalTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtElecScaleDecimalTo.NoteLeftIndent = 2
        Me.txtElecScaleDecimalTo.NoteText = ""
        Me.txtElecScaleDecimalTo.NoteVisible = False
        Me.txtElecScaleDecimalTo.NoteWidth = 50
        Me.txtElecScaleDecimalTo.Size = New System.Drawing.Size(211, 24)
        Me.txtElecScaleDecimalTo.TabIndex = 21
        Me.txtElecScaleDecimalTo.TextFormat = ""
        Me.txtElecScaleDecimalTo.TextMultiLine = False
        Me.txtElecScaleDecimalTo.TextWidth = 200
        '
        'txtElecScaleDecimalFrom
        '
        Me.txtElecScaleDecimalFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtElecScaleDecimalFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtElecScaleDecimalFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtElecScaleDecimalFrom.EditorAutoSize = True
        Me.txtElecScaleDecimalFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleDecimalFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleDecimalFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleDecimalFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleDecimalFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleDecimalFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleDecimalFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtElecScaleDecimalFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtElecScaleDecimalFrom.EditorLocked = False
        Me.txtElecScaleDecimalFrom.EditorMultiLine = False
        Me.txtElecScaleDecimalFrom.EditorText = ""
        Me.txtElecScaleDecimalFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtElecScaleDecimalFrom.EditorValue = ""
        Me.txtElecScaleDecimalFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtElecScaleDecimalFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElecScaleDecimalFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleDecimalFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleDecimalFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtElecScaleDecimalFrom.LabelText = "ElecScaleDecimalFrom"
        Me.txtElecScaleDecimalFrom.LabelVisible = True
        Me.txtElecScaleDecimalFrom.LabelWidth = 130
        Me.txtElecScaleDecimalFrom.Location = New System.Drawing.Point(34, 156)
        Me.txtElecScaleDecimalFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtElecScaleDecimalFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtElecScaleDecimalFrom.MarkText = "*"
        Me.txtElecScaleDecimalFrom.MarkWidth = 9
        Me.txtElecScaleDecimalFrom.MaxLength = 0
        Me.txtElecScaleDecimalFrom.MaxValue = 0
        Me.txtElecScaleDecimalFrom.MinValue = 0
        Me.txtElecScaleDecimalFrom.Name = "txtElecScaleDecimalFrom"
        Me.txtElecScaleDecimalFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleDecimalFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleDecimalFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtElecScaleDecimalFrom.NoteLeftIndent = 2
        Me.txtElecScaleDecimalFrom.NoteText = ""
        Me.txtElecScaleDecimalFrom.NoteVisible = False
        Me.txtElecScaleDecimalFrom.NoteWidth = 50
        Me.txtElecScaleDecimalFrom.Size = New System.Drawing.Size(221, 24)
        Me.txtElecScaleDecimalFrom.TabIndex = 20
        Me.txtElecScaleDecimalFrom.TextFormat = ""
        Me.txtElecScaleDecimalFrom.TextMultiLine = False
        Me.txtElecScaleDecimalFrom.TextWidth = 200
        '
        'txtElecScaleIntFrom
        '
        Me.txtElecScaleIntFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtElecScaleIntFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtElecScaleIntFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtElecScaleIntFrom.EditorAutoSize = True
        Me.txtElecScaleIntFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleIntFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleIntFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleIntFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleIntFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleIntFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleIntFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtElecScaleIntFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtElecScaleIntFrom.EditorLocked = False
        Me.txtElecScaleIntFrom.EditorMultiLine = False
        Me.txtElecScaleIntFrom.EditorText = ""
        Me.txtElecScaleIntFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtElecScaleIntFrom.EditorValue = ""
        Me.txtElecScaleIntFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtElecScaleIntFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElecScaleIntFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleIntFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleIntFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtElecScaleIntFrom.LabelText = "ElecScaleIntFrom"
        Me.txtElecScaleIntFrom.LabelVisible = True
        Me.txtElecScaleIntFrom.LabelWidth = 130
        Me.txtElecScaleIntFrom.Location = New System.Drawing.Point(34, 123)
        Me.txtElecScaleIntFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtElecScaleIntFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtElecScaleIntFrom.MarkText = "*"
        Me.txtElecScaleIntFrom.MarkWidth = 9
        Me.txtElecScaleIntFrom.MaxLength = 0
        Me.txtElecScaleIntFrom.MaxValue = 0
        Me.txtElecScaleIntFrom.MinValue = 0
        Me.txtElecScaleIntFrom.Name = "txtElecScaleIntFrom"
        Me.txtElecScaleIntFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleIntFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleIntFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtElecScaleIntFrom.NoteLeftIndent = 2
        Me.txtElecScaleIntFrom.NoteText = ""
        Me.txtElecScaleIntFrom.NoteVisible = False
        Me.txtElecScaleIntFrom.NoteWidth = 50
        Me.txtElecScaleIntFrom.Size = New System.Drawing.Size(221, 24)
        Me.txtElecScaleIntFrom.TabIndex = 19
        Me.txtElecScaleIntFrom.TextFormat = ""
        Me.txtElecScaleIntFrom.TextMultiLine = False
        Me.txtElecScaleIntFrom.TextWidth = 200
        '
        'txtElecScaleIntTo
        '
        Me.txtElecScaleIntTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtElecScaleIntTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtElecScaleIntTo.ColumnSepWidth = CType(1, Byte)
        Me.txtElecScaleIntTo.EditorAutoSize = True
        Me.txtElecScaleIntTo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleIntTo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleIntTo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleIntTo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleIntTo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleIntTo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleIntTo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtElecScaleIntTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtElecScaleIntTo.EditorLocked = False
        Me.txtElecScaleIntTo.EditorMultiLine = False
        Me.txtElecScaleIntTo.EditorText = ""
        Me.txtElecScaleIntTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtElecScaleIntTo.EditorValue = ""
        Me.txtElecScaleIntTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtElecScaleIntTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElecScaleIntTo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleIntTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleIntTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtElecScaleIntTo.LabelText = "ElecScaleIntTo"
        Me.txtElecScaleIntTo.LabelVisible = True
        Me.txtElecScaleIntTo.LabelWidth = 130
        Me.txtElecScaleIntTo.Location = New System.Drawing.Point(261, 123)
        Me.txtElecScaleIntTo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtElecScaleIntTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtElecScaleIntTo.MarkText = "*"
        Me.txtElecScaleIntTo.MarkWidth = 9
        Me.txtElecScaleIntTo.MaxLength = 0
        Me.txtElecScaleIntTo.MaxValue = 0
        Me.txtElecScaleIntTo.MinValue = 0
        Me.txtElecScaleIntTo.Name = "txtElecScaleIntTo"
        Me.txtElecScaleIntTo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleIntTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleIntTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtElecScaleIntTo.NoteLeftIndent = 2
        Me.txtElecScaleIntTo.NoteText = ""
        Me.txtElecScaleIntTo.NoteVisible = False
        Me.txtElecScaleIntTo.NoteWidth = 50
        Me.txtElecScaleIntTo.Size = New System.Drawing.Size(211, 24)
        Me.txtElecScaleIntTo.TabIndex = 18
        Me.txtElecScaleIntTo.TextFormat = ""
        Me.txtElecScaleIntTo.TextMultiLine = False
        Me.txtElecScaleIntTo.TextWidth = 200
        '
        'txtElecScaleProdCodeTo
        '
        Me.txtElecScaleProdCodeTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtElecScaleProdCodeTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtElecScaleProdCodeTo.ColumnSepWidth = CType(1, Byte)
        Me.txtElecScaleProdCodeTo.EditorAutoSize = True
        Me.txtElecScaleProdCodeTo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleProdCodeTo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleProdCodeTo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleProdCodeTo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleProdCodeTo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleProdCodeTo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleProdCodeTo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtElecScaleProdCodeTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtElecScaleProdCodeTo.EditorLocked = False
        Me.txtElecScaleProdCodeTo.EditorMultiLine = False
        Me.txtElecScaleProdCodeTo.EditorText = ""
        Me.txtElecScaleProdCodeTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtElecScaleProdCodeTo.EditorValue = ""
        Me.txtElecScaleProdCodeTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtElecScaleProdCodeTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElecScaleProdCodeTo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleProdCodeTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleProdCodeTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtElecScaleProdCodeTo.LabelText = "ElecScaleProdCodeTo"
        Me.txtElecScaleProdCodeTo.LabelVisible = True
        Me.txtElecScaleProdCodeTo.LabelWidth = 130
        Me.txtElecScaleProdCodeTo.Location = New System.Drawing.Point(261, 90)
        Me.txtElecScaleProdCodeTo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtElecScaleProdCodeTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtElecScaleProdCodeTo.MarkText = "*"
        Me.txtElecScaleProdCodeTo.MarkWidth = 9
        Me.txtElecScaleProdCodeTo.MaxLength = 0
        Me.txtElecScaleProdCodeTo.MaxValue = 0
        Me.txtElecScaleProdCodeTo.MinValue = 0
        Me.txtElecScaleProdCodeTo.Name = "txtElecScaleProdCodeTo"
        Me.txtElecScaleProdCodeTo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleProdCodeTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleProdCodeTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtElecScaleProdCodeTo.NoteLeftIndent = 2
        Me.txtElecScaleProdCodeTo.NoteText = ""
        Me.txtElecScaleProdCodeTo.NoteVisible = False
        Me.txtElecScaleProdCodeTo.NoteWidth = 50
        Me.txtElecScaleProdCodeTo.Size = New System.Drawing.Size(211, 24)
        Me.txtElecScaleProdCodeTo.TabIndex = 17
        Me.txtElecScaleProdCodeTo.TextFormat = ""
        Me.txtElecScaleProdCodeTo.TextMultiLine = False
        Me.txtElecScaleProdCodeTo.TextWidth = 200
        '
        'txtElecScaleProdCodeFrom
        '
        Me.txtElecScaleProdCodeFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtElecScaleProdCodeFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtElecScaleProdCodeFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtElecScaleProdCodeFrom.EditorAutoSize = True
        Me.txtElecScaleProdCodeFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleProdCodeFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleProdCodeFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleProdCodeFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleProdCodeFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleProdCodeFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleProdCodeFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtElecScaleProdCodeFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtElecScaleProdCodeFrom.EditorLocked = False
        Me.txtElecScaleProdCodeFrom.EditorMultiLine = False
        Me.txtElecScaleProdCodeFrom.EditorText = ""
        Me.txtElecScaleProdCodeFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtElecScaleProdCodeFrom.EditorValue = ""
        Me.txtElecScaleProdCodeFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtElecScaleProdCodeFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElecScaleProdCodeFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleProdCodeFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleProdCodeFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtElecScaleProdCodeFrom.LabelText = "ElecScaleProdCodeFrom"
        Me.txtElecScaleProdCodeFrom.LabelVisible = True
        Me.txtElecScaleProdCodeFrom.LabelWidth = 130
        Me.txtElecScaleProdCodeFrom.Location = New System.Drawing.Point(34, 90)
        Me.txtElecScaleProdCodeFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtElecScaleProdCodeFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtElecScaleProdCodeFrom.MarkText = "*"
        Me.txtElecScaleProdCodeFrom.MarkWidth = 9
        Me.txtElecScaleProdCodeFrom.MaxLength = 0
        Me.txtElecScaleProdCodeFrom.MaxValue = 0
        Me.txtElecScaleProdCodeFrom.MinValue = 0
        Me.txtElecScaleProdCodeFrom.Name = "txtElecScaleProdCodeFrom"
        Me.txtElecScaleProdCodeFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleProdCodeFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleProdCodeFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtElecScaleProdCodeFrom.NoteLeftIndent = 2
        Me.txtElecScaleProdCodeFrom.NoteText = ""
        Me.txtElecScaleProdCodeFrom.NoteVisible = False
        Me.txtElecScaleProdCodeFrom.NoteWidth = 50
        Me.txtElecScaleProdCodeFrom.Size = New System.Drawing.Size(221, 24)
        Me.txtElecScaleProdCodeFrom.TabIndex = 16
        Me.txtElecScaleProdCodeFrom.TextFormat = ""
        Me.txtElecScaleProdCodeFrom.TextMultiLine = False
        Me.txtElecScaleProdCodeFrom.TextWidth = 200
        '
        'txtElectronicScaleMode
        '
        Me.txtElectronicScaleMode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtElectronicScaleMode.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtElectronicScaleMode.ColumnSepWidth = CType(1, Byte)
        Me.txtElectronicScaleMode.EditorAutoSize = True
        Me.txtElectronicScaleMode.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElectronicScaleMode.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtElectronicScaleMode.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElectronicScaleMode.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElectronicScaleMode.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtElectronicScaleMode.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElectronicScaleMode.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtElectronicScaleMode.EditorForeColor = System.Drawing.Color.Black
        Me.txtElectronicScaleMode.EditorLocked = False
        Me.txtElectronicScaleMode.EditorMultiLine = False
        Me.txtElectronicScaleMode.EditorText = ""
        Me.txtElectronicScaleMode.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtElectronicScaleMode.EditorValue = ""
        Me.txtElectronicScaleMode.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtElectronicScaleMode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElectronicScaleMode.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtElectronicScaleMode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElectronicScaleMode.LabelForeColor = System.Drawing.Color.Black
        Me.txtElectronicScaleMode.LabelText = "ElectronicScaleMode"
        Me.txtElectronicScaleMode.LabelVisible = True
        Me.txtElectronicScaleMode.LabelWidth = 130
        Me.txtElectronicScaleMode.Location = New System.Drawing.Point(34, 21)
        Me.txtElectronicScaleMode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtElectronicScaleMode.MarkForeColor = System.Drawing.Color.Red
        Me.txtElectronicScaleMode.MarkText = "*"
        Me.txtElectronicScaleMode.MarkWidth = 9
        Me.txtElectronicScaleMode.MaxLength = 0
        Me.txtElectronicScaleMode.MaxValue = 0
        Me.txtElectronicScaleMode.MinValue = 0
        Me.txtElectronicScaleMode.Name = "txtElectronicScaleMode"
        Me.txtElectronicScaleMode.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtElectronicScaleMode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElectronicScaleMode.NoteForeColor = System.Drawing.Color.Black
        Me.txtElectronicScaleMode.NoteLeftIndent = 2
        Me.txtElectronicScaleMode.NoteText = ""
        Me.txtElectronicScaleMode.NoteVisible = False
        Me.txtElectronicScaleMode.NoteWidth = 50
        Me.txtElectronicScaleMode.Size = New System.Drawing.Size(305, 24)
        Me.txtElectronicScaleMode.TabIndex = 14
        Me.txtElectronicScaleMode.TextFormat = ""
        Me.txtElectronicScaleMode.TextMultiLine = False
        Me.txtElectronicScaleMode.TextWidth = 200
        '
        'txtElecScaleMarkCode
        '
        Me.txtElecScaleMarkCode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtElecScaleMarkCode.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtElecScaleMarkCode.ColumnSepWidth = CType(1, Byte)
        Me.txtElecScaleMarkCode.EditorAutoSize = True
        Me.txtElecScaleMarkCode.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleMarkCode.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleMarkCode.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleMarkCode.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtElecScaleMarkCode.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleMarkCode.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtElecScaleMarkCode.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtElecScaleMarkCode.EditorForeColor = System.Drawing.Color.Black
        Me.txtElecScaleMarkCode.EditorLocked = False
        Me.txtElecScaleMarkCode.EditorMultiLine = False
        Me.txtElecScaleMarkCode.EditorText = ""
        Me.txtElecScaleMarkCode.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtElecScaleMarkCode.EditorValue = ""
        Me.txtElecScaleMarkCode.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtElecScaleMarkCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElecScaleMarkCode.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleMarkCode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleMarkCode.LabelForeColor = System.Drawing.Color.Black
        Me.txtElecScaleMarkCode.LabelText = "ElecScaleMarkCode"
        Me.txtElecScaleMarkCode.LabelVisible = True
        Me.txtElecScaleMarkCode.LabelWidth = 130
        Me.txtElecScaleMarkCode.Location = New System.Drawing.Point(34, 57)
        Me.txtElecScaleMarkCode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtElecScaleMarkCode.MarkForeColor = System.Drawing.Color.Red
        Me.txtElecScaleMarkCode.MarkText = "*"
        Me.txtElecScaleMarkCode.MarkWidth = 9
        Me.txtElecScaleMarkCode.MaxLength = 0
        Me.txtElecScaleMarkCode.MaxValue = 0
        Me.txtElecScaleMarkCode.MinValue = 0
        Me.txtElecScaleMarkCode.Name = "txtElecScaleMarkCode"
        Me.txtElecScaleMarkCode.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtElecScaleMarkCode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtElecScaleMarkCode.NoteForeColor = System.Drawing.Color.Black
        Me.txtElecScaleMarkCode.NoteLeftIndent = 2
        Me.txtElecScaleMarkCode.NoteText = ""
        Me.txtElecScaleMarkCode.NoteVisible = False
        Me.txtElecScaleMarkCode.NoteWidth = 50
        Me.txtElecScaleMarkCode.Size = New System.Drawing.Size(305, 24)
        Me.txtElecScaleMarkCode.TabIndex = 15
        Me.txtElecScaleMarkCode.TextFormat = ""
        Me.txtElecScaleMarkCode.TextMultiLine = False
        Me.txtElecScaleMarkCode.TextWidth = 200
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 426)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(649, 54)
        Me.TableLayoutPanel1.TabIndex = 17
        Me.TableLayoutPanel1.TabStop = True
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnOK.Location = New System.Drawing.Point(207, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(114, 39)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnExit.Location = New System.Drawing.Point(327, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(114, 39)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "退出"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmHardwareSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(649, 480)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmHardwareSetting"
        Me.TabText = "电脑硬件相关设置"
        Me.Text = "电脑硬件相关设置"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtMoneyBoxEnabled As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMoneyBoxStartBy As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCustomerDisplayEnabled As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCustomerDisplayPortNum As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtElectronicScaleMode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtElecScaleMarkCode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnTestMoneyBox As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtCustomerDisplayBaudRate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtElecScaleDecimalTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtElecScaleDecimalFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtElecScaleIntFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtElecScaleIntTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtElecScaleProdCodeTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtElecScaleProdCodeFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents lblElecUsage As System.Windows.Forms.Label
    Friend WithEvents btnTestCustomerDisplay As System.Windows.Forms.Button
    Friend WithEvents txtMoneyBoxAutoPopup As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMoneyBoxPrinterType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
