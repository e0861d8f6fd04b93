<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroup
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
    Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
    Me.txtGroupNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Me.txtGroupName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.chkEnablePresentFunc = New System.Windows.Forms.CheckBox
    Me.chkEnableOrderZeroAmount = New System.Windows.Forms.CheckBox
    Me.chkEnableWholeOrderDiscount = New System.Windows.Forms.CheckBox
    Me.chkEnableOrderLineDiscount = New System.Windows.Forms.CheckBox
    Me.txtZeroMoneyAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Me.txtMinDiscountRate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Me.TabControl1 = New System.Windows.Forms.TabControl
    Me.TabPage1 = New System.Windows.Forms.TabPage
    Me.txtNavigateIDList = New lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
    Me.TabPage2 = New System.Windows.Forms.TabPage
    Me.TabPage3 = New System.Windows.Forms.TabPage
    Me.txtMemberAccessRight = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Me.chkAllowModifySalesPerson = New System.Windows.Forms.CheckBox
    Me.chkStopInputCardNoManually = New System.Windows.Forms.CheckBox
    Me.TableLayoutPanel2.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.TabControl1.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    Me.TabPage2.SuspendLayout()
    Me.TabPage3.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel2
    '
    Me.TableLayoutPanel2.ColumnCount = 3
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
    Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 404)
    Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
    Me.TableLayoutPanel2.RowCount = 1
    Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel2.Size = New System.Drawing.Size(619, 46)
    Me.TableLayoutPanel2.TabIndex = 3
    '
    'AC
    '
    Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
    Me.AC.Location = New System.Drawing.Point(273, 3)
    Me.AC.Name = "AC"
    Me.AC.OnlyOneButtonMode = True
    Me.AC.Size = New System.Drawing.Size(72, 40)
    Me.AC.TabIndex = 10
    '
    'txtGroupNote
    '
    Me.txtGroupNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
    Me.txtGroupNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
    Me.txtGroupNote.ColumnSepWidth = CType(1, Byte)
    Me.txtGroupNote.EditorAutoSize = True
    Me.txtGroupNote.EditorBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtGroupNote.EditorBorderColor = System.Drawing.Color.Gray
    Me.txtGroupNote.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtGroupNote.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtGroupNote.EditorDisabledBorderColor = System.Drawing.Color.Gray
    Me.txtGroupNote.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtGroupNote.EditorDisabledForeColor = System.Drawing.Color.Black
    Me.txtGroupNote.EditorForeColor = System.Drawing.Color.Black
    Me.txtGroupNote.EditorLocked = False
    Me.txtGroupNote.EditorMultiLine = False
    Me.txtGroupNote.EditorText = ""
    Me.txtGroupNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
    Me.txtGroupNote.EditorValue = ""
    Me.txtGroupNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
    Me.txtGroupNote.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtGroupNote.LabelBorderColor = System.Drawing.Color.Gray
    Me.txtGroupNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtGroupNote.LabelForeColor = System.Drawing.Color.Black
    Me.txtGroupNote.LabelText = "备注"
    Me.txtGroupNote.LabelVisible = True
    Me.txtGroupNote.LabelWidth = 100
    Me.txtGroupNote.Location = New System.Drawing.Point(23, 52)
    Me.txtGroupNote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.txtGroupNote.MarkForeColor = System.Drawing.Color.Red
    Me.txtGroupNote.MarkText = ""
    Me.txtGroupNote.MarkWidth = 9
    Me.txtGroupNote.MaxLength = 0
    Me.txtGroupNote.MaxValue = 0.0!
    Me.txtGroupNote.MinValue = 0.0!
    Me.txtGroupNote.Name = "txtGroupNote"
    Me.txtGroupNote.NoteBorderColor = System.Drawing.Color.Gray
    Me.txtGroupNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtGroupNote.NoteForeColor = System.Drawing.Color.Black
    Me.txtGroupNote.NoteLeftIndent = 2
    Me.txtGroupNote.NoteText = ""
    Me.txtGroupNote.NoteVisible = False
    Me.txtGroupNote.NoteWidth = 50
    Me.txtGroupNote.Size = New System.Drawing.Size(569, 24)
    Me.txtGroupNote.TabIndex = 2
    Me.txtGroupNote.TextFormat = ""
    Me.txtGroupNote.TextMultiLine = False
    Me.txtGroupNote.TextWidth = 200
    '
    'txtGroupName
    '
    Me.txtGroupName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
    Me.txtGroupName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
    Me.txtGroupName.ColumnSepWidth = CType(1, Byte)
    Me.txtGroupName.EditorAutoSize = True
    Me.txtGroupName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtGroupName.EditorBorderColor = System.Drawing.Color.Gray
    Me.txtGroupName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtGroupName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtGroupName.EditorDisabledBorderColor = System.Drawing.Color.Gray
    Me.txtGroupName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtGroupName.EditorDisabledForeColor = System.Drawing.Color.Black
    Me.txtGroupName.EditorForeColor = System.Drawing.Color.Black
    Me.txtGroupName.EditorLocked = False
    Me.txtGroupName.EditorMultiLine = False
    Me.txtGroupName.EditorText = ""
    Me.txtGroupName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
    Me.txtGroupName.EditorValue = ""
    Me.txtGroupName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
    Me.txtGroupName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtGroupName.LabelBorderColor = System.Drawing.Color.Gray
    Me.txtGroupName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtGroupName.LabelForeColor = System.Drawing.Color.Black
    Me.txtGroupName.LabelText = "GroupName"
    Me.txtGroupName.LabelVisible = True
    Me.txtGroupName.LabelWidth = 100
    Me.txtGroupName.Location = New System.Drawing.Point(23, 22)
    Me.txtGroupName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.txtGroupName.MarkForeColor = System.Drawing.Color.Red
    Me.txtGroupName.MarkText = ""
    Me.txtGroupName.MarkWidth = 9
    Me.txtGroupName.MaxLength = 0
    Me.txtGroupName.MaxValue = 0.0!
    Me.txtGroupName.MinValue = 0.0!
    Me.txtGroupName.Name = "txtGroupName"
    Me.txtGroupName.NoteBorderColor = System.Drawing.Color.Gray
    Me.txtGroupName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtGroupName.NoteForeColor = System.Drawing.Color.Black
    Me.txtGroupName.NoteLeftIndent = 2
    Me.txtGroupName.NoteText = ""
    Me.txtGroupName.NoteVisible = False
    Me.txtGroupName.NoteWidth = 50
    Me.txtGroupName.Size = New System.Drawing.Size(569, 24)
    Me.txtGroupName.TabIndex = 0
    Me.txtGroupName.TextFormat = ""
    Me.txtGroupName.TextMultiLine = False
    Me.txtGroupName.TextWidth = 200
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.chkEnablePresentFunc)
    Me.GroupBox1.Controls.Add(Me.chkEnableOrderZeroAmount)
    Me.GroupBox1.Controls.Add(Me.chkEnableWholeOrderDiscount)
    Me.GroupBox1.Controls.Add(Me.chkEnableOrderLineDiscount)
    Me.GroupBox1.Location = New System.Drawing.Point(31, 22)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(504, 97)
    Me.GroupBox1.TabIndex = 4
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "收银权限"
    '
    'chkEnablePresentFunc
    '
    Me.chkEnablePresentFunc.AutoSize = True
    Me.chkEnablePresentFunc.Location = New System.Drawing.Point(46, 59)
    Me.chkEnablePresentFunc.Name = "chkEnablePresentFunc"
    Me.chkEnablePresentFunc.Size = New System.Drawing.Size(74, 17)
    Me.chkEnablePresentFunc.TabIndex = 20
    Me.chkEnablePresentFunc.Text = "允许赠品"
    Me.chkEnablePresentFunc.UseVisualStyleBackColor = True
    '
    'chkEnableOrderZeroAmount
    '
    Me.chkEnableOrderZeroAmount.AutoSize = True
    Me.chkEnableOrderZeroAmount.Location = New System.Drawing.Point(187, 59)
    Me.chkEnableOrderZeroAmount.Name = "chkEnableOrderZeroAmount"
    Me.chkEnableOrderZeroAmount.Size = New System.Drawing.Size(98, 17)
    Me.chkEnableOrderZeroAmount.TabIndex = 19
    Me.chkEnableOrderZeroAmount.Text = "启用抹零功能"
    Me.chkEnableOrderZeroAmount.UseVisualStyleBackColor = True
    '
    'chkEnableWholeOrderDiscount
    '
    Me.chkEnableWholeOrderDiscount.AutoSize = True
    Me.chkEnableWholeOrderDiscount.Location = New System.Drawing.Point(187, 30)
    Me.chkEnableWholeOrderDiscount.Name = "chkEnableWholeOrderDiscount"
    Me.chkEnableWholeOrderDiscount.Size = New System.Drawing.Size(98, 17)
    Me.chkEnableWholeOrderDiscount.TabIndex = 18
    Me.chkEnableWholeOrderDiscount.Text = "启用全单折扣"
    Me.chkEnableWholeOrderDiscount.UseVisualStyleBackColor = True
    '
    'chkEnableOrderLineDiscount
    '
    Me.chkEnableOrderLineDiscount.AutoSize = True
    Me.chkEnableOrderLineDiscount.Location = New System.Drawing.Point(46, 30)
    Me.chkEnableOrderLineDiscount.Name = "chkEnableOrderLineDiscount"
    Me.chkEnableOrderLineDiscount.Size = New System.Drawing.Size(110, 17)
    Me.chkEnableOrderLineDiscount.TabIndex = 17
    Me.chkEnableOrderLineDiscount.Text = "启用订单行折扣"
    Me.chkEnableOrderLineDiscount.UseVisualStyleBackColor = True
    '
    'txtZeroMoneyAmount
    '
    Me.txtZeroMoneyAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
    Me.txtZeroMoneyAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
    Me.txtZeroMoneyAmount.ColumnSepWidth = CType(1, Byte)
    Me.txtZeroMoneyAmount.EditorAutoSize = True
    Me.txtZeroMoneyAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtZeroMoneyAmount.EditorBorderColor = System.Drawing.Color.Gray
    Me.txtZeroMoneyAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtZeroMoneyAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtZeroMoneyAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
    Me.txtZeroMoneyAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtZeroMoneyAmount.EditorDisabledForeColor = System.Drawing.Color.Black
    Me.txtZeroMoneyAmount.EditorForeColor = System.Drawing.Color.Black
    Me.txtZeroMoneyAmount.EditorLocked = False
    Me.txtZeroMoneyAmount.EditorMultiLine = False
    Me.txtZeroMoneyAmount.EditorText = ""
    Me.txtZeroMoneyAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
    Me.txtZeroMoneyAmount.EditorValue = ""
    Me.txtZeroMoneyAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
    Me.txtZeroMoneyAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtZeroMoneyAmount.LabelBorderColor = System.Drawing.Color.Gray
    Me.txtZeroMoneyAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtZeroMoneyAmount.LabelForeColor = System.Drawing.Color.Black
    Me.txtZeroMoneyAmount.LabelText = "ZeroMoneyAmount"
    Me.txtZeroMoneyAmount.LabelVisible = True
    Me.txtZeroMoneyAmount.LabelWidth = 100
    Me.txtZeroMoneyAmount.Location = New System.Drawing.Point(31, 136)
    Me.txtZeroMoneyAmount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.txtZeroMoneyAmount.MarkForeColor = System.Drawing.Color.Red
    Me.txtZeroMoneyAmount.MarkText = ""
    Me.txtZeroMoneyAmount.MarkWidth = 9
    Me.txtZeroMoneyAmount.MaxLength = 0
    Me.txtZeroMoneyAmount.MaxValue = 0.0!
    Me.txtZeroMoneyAmount.MinValue = 0.0!
    Me.txtZeroMoneyAmount.Name = "txtZeroMoneyAmount"
    Me.txtZeroMoneyAmount.NoteBorderColor = System.Drawing.Color.Gray
    Me.txtZeroMoneyAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtZeroMoneyAmount.NoteForeColor = System.Drawing.Color.Black
    Me.txtZeroMoneyAmount.NoteLeftIndent = 2
    Me.txtZeroMoneyAmount.NoteText = ""
    Me.txtZeroMoneyAmount.NoteVisible = True
    Me.txtZeroMoneyAmount.NoteWidth = 50
    Me.txtZeroMoneyAmount.Size = New System.Drawing.Size(213, 24)
    Me.txtZeroMoneyAmount.TabIndex = 5
    Me.txtZeroMoneyAmount.TextFormat = ""
    Me.txtZeroMoneyAmount.TextMultiLine = False
    Me.txtZeroMoneyAmount.TextWidth = 100
    '
    'txtMinDiscountRate
    '
    Me.txtMinDiscountRate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
    Me.txtMinDiscountRate.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
    Me.txtMinDiscountRate.ColumnSepWidth = CType(1, Byte)
    Me.txtMinDiscountRate.EditorAutoSize = True
    Me.txtMinDiscountRate.EditorBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtMinDiscountRate.EditorBorderColor = System.Drawing.Color.Gray
    Me.txtMinDiscountRate.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtMinDiscountRate.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtMinDiscountRate.EditorDisabledBorderColor = System.Drawing.Color.Gray
    Me.txtMinDiscountRate.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtMinDiscountRate.EditorDisabledForeColor = System.Drawing.Color.Black
    Me.txtMinDiscountRate.EditorForeColor = System.Drawing.Color.Black
    Me.txtMinDiscountRate.EditorLocked = False
    Me.txtMinDiscountRate.EditorMultiLine = False
    Me.txtMinDiscountRate.EditorText = ""
    Me.txtMinDiscountRate.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
    Me.txtMinDiscountRate.EditorValue = ""
    Me.txtMinDiscountRate.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
    Me.txtMinDiscountRate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtMinDiscountRate.LabelBorderColor = System.Drawing.Color.Gray
    Me.txtMinDiscountRate.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtMinDiscountRate.LabelForeColor = System.Drawing.Color.Black
    Me.txtMinDiscountRate.LabelText = "MinDiscountRate"
    Me.txtMinDiscountRate.LabelVisible = True
    Me.txtMinDiscountRate.LabelWidth = 100
    Me.txtMinDiscountRate.Location = New System.Drawing.Point(31, 167)
    Me.txtMinDiscountRate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.txtMinDiscountRate.MarkForeColor = System.Drawing.Color.Red
    Me.txtMinDiscountRate.MarkText = ""
    Me.txtMinDiscountRate.MarkWidth = 9
    Me.txtMinDiscountRate.MaxLength = 0
    Me.txtMinDiscountRate.MaxValue = 0.0!
    Me.txtMinDiscountRate.MinValue = 0.0!
    Me.txtMinDiscountRate.Name = "txtMinDiscountRate"
    Me.txtMinDiscountRate.NoteBorderColor = System.Drawing.Color.Gray
    Me.txtMinDiscountRate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtMinDiscountRate.NoteForeColor = System.Drawing.Color.Black
    Me.txtMinDiscountRate.NoteLeftIndent = 2
    Me.txtMinDiscountRate.NoteText = "大于0且 <=1（如0.88表示88折)"
    Me.txtMinDiscountRate.NoteVisible = True
    Me.txtMinDiscountRate.NoteWidth = 100
    Me.txtMinDiscountRate.Size = New System.Drawing.Size(420, 24)
    Me.txtMinDiscountRate.TabIndex = 6
    Me.txtMinDiscountRate.TextFormat = ""
    Me.txtMinDiscountRate.TextMultiLine = False
    Me.txtMinDiscountRate.TextWidth = 100
    '
    'TabControl1
    '
    Me.TabControl1.Controls.Add(Me.TabPage1)
    Me.TabControl1.Controls.Add(Me.TabPage2)
    Me.TabControl1.Controls.Add(Me.TabPage3)
    Me.TabControl1.Location = New System.Drawing.Point(23, 94)
    Me.TabControl1.Name = "TabControl1"
    Me.TabControl1.SelectedIndex = 0
    Me.TabControl1.Size = New System.Drawing.Size(569, 289)
    Me.TabControl1.TabIndex = 7
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.txtNavigateIDList)
    Me.TabPage1.Location = New System.Drawing.Point(4, 22)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage1.Size = New System.Drawing.Size(561, 263)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = "导航设置"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'txtNavigateIDList
    '
    Me.txtNavigateIDList.BtnMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeBtnMode.DropDownButton
    Me.txtNavigateIDList.DataChanged = False
    Me.txtNavigateIDList.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtNavigateIDList.EditorValue = ""
    Me.txtNavigateIDList.LabelHeight = 25
    Me.txtNavigateIDList.LabelHeightMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeLabelHeightMode.Fixed
    Me.txtNavigateIDList.LabelText = "导航"
    Me.txtNavigateIDList.Location = New System.Drawing.Point(3, 3)
    Me.txtNavigateIDList.Name = "txtNavigateIDList"
    Me.txtNavigateIDList.Size = New System.Drawing.Size(555, 257)
    Me.txtNavigateIDList.TabIndex = 0
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.GroupBox1)
    Me.TabPage2.Controls.Add(Me.txtMinDiscountRate)
    Me.TabPage2.Controls.Add(Me.txtZeroMoneyAmount)
    Me.TabPage2.Location = New System.Drawing.Point(4, 22)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage2.Size = New System.Drawing.Size(561, 263)
    Me.TabPage2.TabIndex = 1
    Me.TabPage2.Text = "授权折扣设置"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'TabPage3
    '
    Me.TabPage3.Controls.Add(Me.chkStopInputCardNoManually)
    Me.TabPage3.Controls.Add(Me.txtMemberAccessRight)
    Me.TabPage3.Controls.Add(Me.chkAllowModifySalesPerson)
    Me.TabPage3.Location = New System.Drawing.Point(4, 22)
    Me.TabPage3.Name = "TabPage3"
    Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage3.Size = New System.Drawing.Size(561, 263)
    Me.TabPage3.TabIndex = 2
    Me.TabPage3.Text = "会员访问"
    Me.TabPage3.UseVisualStyleBackColor = True
    '
    'txtMemberAccessRight
    '
    Me.txtMemberAccessRight.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
    Me.txtMemberAccessRight.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
    Me.txtMemberAccessRight.ColumnSepWidth = CType(1, Byte)
    Me.txtMemberAccessRight.EditorAutoSize = True
    Me.txtMemberAccessRight.EditorBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtMemberAccessRight.EditorBorderColor = System.Drawing.Color.Gray
    Me.txtMemberAccessRight.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtMemberAccessRight.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
    Me.txtMemberAccessRight.EditorDisabledBorderColor = System.Drawing.Color.Gray
    Me.txtMemberAccessRight.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
    Me.txtMemberAccessRight.EditorDisabledForeColor = System.Drawing.Color.Black
    Me.txtMemberAccessRight.EditorForeColor = System.Drawing.Color.Black
    Me.txtMemberAccessRight.EditorLocked = False
    Me.txtMemberAccessRight.EditorMultiLine = False
    Me.txtMemberAccessRight.EditorText = ""
    Me.txtMemberAccessRight.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
    Me.txtMemberAccessRight.EditorValue = ""
    Me.txtMemberAccessRight.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
    Me.txtMemberAccessRight.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtMemberAccessRight.LabelBorderColor = System.Drawing.Color.Gray
    Me.txtMemberAccessRight.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtMemberAccessRight.LabelForeColor = System.Drawing.Color.Black
    Me.txtMemberAccessRight.LabelText = "会员访问权限"
    Me.txtMemberAccessRight.LabelVisible = True
    Me.txtMemberAccessRight.LabelWidth = 100
    Me.txtMemberAccessRight.Location = New System.Drawing.Point(35, 29)
    Me.txtMemberAccessRight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.txtMemberAccessRight.MarkForeColor = System.Drawing.Color.Red
    Me.txtMemberAccessRight.MarkText = ""
    Me.txtMemberAccessRight.MarkWidth = 9
    Me.txtMemberAccessRight.MaxLength = 0
    Me.txtMemberAccessRight.MaxValue = 0.0!
    Me.txtMemberAccessRight.MinValue = 0.0!
    Me.txtMemberAccessRight.Name = "txtMemberAccessRight"
    Me.txtMemberAccessRight.NoteBorderColor = System.Drawing.Color.Gray
    Me.txtMemberAccessRight.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
    Me.txtMemberAccessRight.NoteForeColor = System.Drawing.Color.Black
    Me.txtMemberAccessRight.NoteLeftIndent = 2
    Me.txtMemberAccessRight.NoteText = ""
    Me.txtMemberAccessRight.NoteVisible = False
    Me.txtMemberAccessRight.NoteWidth = 50
    Me.txtMemberAccessRight.Size = New System.Drawing.Size(310, 24)
    Me.txtMemberAccessRight.TabIndex = 20
    Me.txtMemberAccessRight.TextFormat = ""
    Me.txtMemberAccessRight.TextMultiLine = False
    Me.txtMemberAccessRight.TextWidth = 100
    '
    'chkAllowModifySalesPerson
    '
    Me.chkAllowModifySalesPerson.AutoSize = True
    Me.chkAllowModifySalesPerson.Location = New System.Drawing.Point(35, 72)
    Me.chkAllowModifySalesPerson.Name = "chkAllowModifySalesPerson"
    Me.chkAllowModifySalesPerson.Size = New System.Drawing.Size(122, 17)
    Me.chkAllowModifySalesPerson.TabIndex = 19
    Me.chkAllowModifySalesPerson.Text = "允许修改开卡员工"
    Me.chkAllowModifySalesPerson.UseVisualStyleBackColor = True
    '
    'chkStopInputCardNoManually
    '
    Me.chkStopInputCardNoManually.AutoSize = True
    Me.chkStopInputCardNoManually.Location = New System.Drawing.Point(35, 106)
    Me.chkStopInputCardNoManually.Name = "chkStopInputCardNoManually"
    Me.chkStopInputCardNoManually.Size = New System.Drawing.Size(146, 17)
    Me.chkStopInputCardNoManually.TabIndex = 21
    Me.chkStopInputCardNoManually.Text = "禁止手动输入会员卡号"
    Me.chkStopInputCardNoManually.UseVisualStyleBackColor = True
    '
    'frmGroup
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(619, 450)
    Me.Controls.Add(Me.TabControl1)
    Me.Controls.Add(Me.txtGroupNote)
    Me.Controls.Add(Me.txtGroupName)
    Me.Controls.Add(Me.TableLayoutPanel2)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmGroup"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "用户组"
    Me.TableLayoutPanel2.ResumeLayout(False)
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.TabControl1.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TabPage2.ResumeLayout(False)
    Me.TabPage3.ResumeLayout(False)
    Me.TabPage3.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
    Friend WithEvents txtGroupName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtGroupNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableOrderLineDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnablePresentFunc As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableOrderZeroAmount As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableWholeOrderDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents txtZeroMoneyAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMinDiscountRate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtNavigateIDList As lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents chkAllowModifySalesPerson As System.Windows.Forms.CheckBox
    Friend WithEvents txtMemberAccessRight As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents chkStopInputCardNoManually As System.Windows.Forms.CheckBox
End Class
