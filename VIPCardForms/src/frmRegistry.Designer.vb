<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistry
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCompanyName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtProfessionID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtContactQQ = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtContactPhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtContactSexID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtContactPerson = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAddressLine4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAddressLine3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAddressLine2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAddressLine1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdCheckAccountNo = New System.Windows.Forms.Button()
        Me.txtRegAccountID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtRegWorkNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPasswordConfirm = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtRegPassword = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCompanyName)
        Me.GroupBox1.Controls.Add(Me.txtProfessionID)
        Me.GroupBox1.Controls.Add(Me.txtContactQQ)
        Me.GroupBox1.Controls.Add(Me.txtContactPhoneNo)
        Me.GroupBox1.Controls.Add(Me.txtContactSexID)
        Me.GroupBox1.Controls.Add(Me.txtContactPerson)
        Me.GroupBox1.Controls.Add(Me.txtAddressLine4)
        Me.GroupBox1.Controls.Add(Me.txtAddressLine3)
        Me.GroupBox1.Controls.Add(Me.txtAddressLine2)
        Me.GroupBox1.Controls.Add(Me.txtAddressLine1)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(623, 273)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "第一步：填写企业信息"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCompanyName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCompanyName.ColumnSepWidth = CType(1, Byte)
        Me.txtCompanyName.EditorAutoSize = True
        Me.txtCompanyName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCompanyName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCompanyName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCompanyName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCompanyName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCompanyName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCompanyName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCompanyName.EditorForeColor = System.Drawing.Color.Black
        Me.txtCompanyName.EditorLocked = False
        Me.txtCompanyName.EditorMultiLine = False
        Me.txtCompanyName.EditorText = ""
        Me.txtCompanyName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCompanyName.EditorValue = ""
        Me.txtCompanyName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtCompanyName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCompanyName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCompanyName.LabelForeColor = System.Drawing.Color.Black
        Me.txtCompanyName.LabelText = "企业名称："
        Me.txtCompanyName.LabelVisible = True
        Me.txtCompanyName.LabelWidth = 100
        Me.txtCompanyName.Location = New System.Drawing.Point(23, 30)
        Me.txtCompanyName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCompanyName.MarkForeColor = System.Drawing.Color.Red
        Me.txtCompanyName.MarkText = "*"
        Me.txtCompanyName.MarkWidth = 9
        Me.txtCompanyName.MaxLength = 0
        Me.txtCompanyName.MaxValue = 0.0!
        Me.txtCompanyName.MinValue = 0.0!
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCompanyName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCompanyName.NoteForeColor = System.Drawing.Color.Black
        Me.txtCompanyName.NoteLeftIndent = 2
        Me.txtCompanyName.NoteText = "(70字以内)"
        Me.txtCompanyName.NoteVisible = True
        Me.txtCompanyName.NoteWidth = 50
        Me.txtCompanyName.Size = New System.Drawing.Size(443, 24)
        Me.txtCompanyName.TabIndex = 0
        Me.txtCompanyName.TextFormat = ""
        Me.txtCompanyName.TextMultiLine = False
        Me.txtCompanyName.TextWidth = 200
        '
        'txtProfessionID
        '
        Me.txtProfessionID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProfessionID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProfessionID.ColumnSepWidth = CType(1, Byte)
        Me.txtProfessionID.EditorAutoSize = True
        Me.txtProfessionID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProfessionID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtProfessionID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProfessionID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProfessionID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtProfessionID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProfessionID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtProfessionID.EditorForeColor = System.Drawing.Color.Black
        Me.txtProfessionID.EditorLocked = False
        Me.txtProfessionID.EditorMultiLine = False
        Me.txtProfessionID.EditorText = ""
        Me.txtProfessionID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtProfessionID.EditorValue = ""
        Me.txtProfessionID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtProfessionID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProfessionID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtProfessionID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProfessionID.LabelForeColor = System.Drawing.Color.Black
        Me.txtProfessionID.LabelText = "所属行业："
        Me.txtProfessionID.LabelVisible = True
        Me.txtProfessionID.LabelWidth = 100
        Me.txtProfessionID.Location = New System.Drawing.Point(23, 56)
        Me.txtProfessionID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtProfessionID.MarkForeColor = System.Drawing.Color.Red
        Me.txtProfessionID.MarkText = "*"
        Me.txtProfessionID.MarkWidth = 9
        Me.txtProfessionID.MaxLength = 0
        Me.txtProfessionID.MaxValue = 0.0!
        Me.txtProfessionID.MinValue = 0.0!
        Me.txtProfessionID.Name = "txtProfessionID"
        Me.txtProfessionID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtProfessionID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProfessionID.NoteForeColor = System.Drawing.Color.Black
        Me.txtProfessionID.NoteLeftIndent = 2
        Me.txtProfessionID.NoteText = "(系统根据所属行业自动配置版本，请认真选择)"
        Me.txtProfessionID.NoteVisible = True
        Me.txtProfessionID.NoteWidth = 50
        Me.txtProfessionID.Size = New System.Drawing.Size(579, 24)
        Me.txtProfessionID.TabIndex = 0
        Me.txtProfessionID.TextFormat = ""
        Me.txtProfessionID.TextMultiLine = False
        Me.txtProfessionID.TextWidth = 200
        '
        'txtContactQQ
        '
        Me.txtContactQQ.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtContactQQ.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtContactQQ.ColumnSepWidth = CType(1, Byte)
        Me.txtContactQQ.EditorAutoSize = True
        Me.txtContactQQ.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactQQ.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtContactQQ.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactQQ.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactQQ.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtContactQQ.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactQQ.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtContactQQ.EditorForeColor = System.Drawing.Color.Black
        Me.txtContactQQ.EditorLocked = False
        Me.txtContactQQ.EditorMultiLine = False
        Me.txtContactQQ.EditorText = ""
        Me.txtContactQQ.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtContactQQ.EditorValue = ""
        Me.txtContactQQ.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtContactQQ.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactQQ.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtContactQQ.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactQQ.LabelForeColor = System.Drawing.Color.Black
        Me.txtContactQQ.LabelText = "QQ："
        Me.txtContactQQ.LabelVisible = True
        Me.txtContactQQ.LabelWidth = 100
        Me.txtContactQQ.Location = New System.Drawing.Point(23, 239)
        Me.txtContactQQ.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtContactQQ.MarkForeColor = System.Drawing.Color.Red
        Me.txtContactQQ.MarkText = ""
        Me.txtContactQQ.MarkWidth = 9
        Me.txtContactQQ.MaxLength = 0
        Me.txtContactQQ.MaxValue = 0.0!
        Me.txtContactQQ.MinValue = 0.0!
        Me.txtContactQQ.Name = "txtContactQQ"
        Me.txtContactQQ.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtContactQQ.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactQQ.NoteForeColor = System.Drawing.Color.Black
        Me.txtContactQQ.NoteLeftIndent = 2
        Me.txtContactQQ.NoteText = ""
        Me.txtContactQQ.NoteVisible = True
        Me.txtContactQQ.NoteWidth = 50
        Me.txtContactQQ.Size = New System.Drawing.Size(323, 24)
        Me.txtContactQQ.TabIndex = 0
        Me.txtContactQQ.TextFormat = ""
        Me.txtContactQQ.TextMultiLine = False
        Me.txtContactQQ.TextWidth = 200
        '
        'txtContactPhoneNo
        '
        Me.txtContactPhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtContactPhoneNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtContactPhoneNo.ColumnSepWidth = CType(1, Byte)
        Me.txtContactPhoneNo.EditorAutoSize = True
        Me.txtContactPhoneNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactPhoneNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtContactPhoneNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactPhoneNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactPhoneNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtContactPhoneNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactPhoneNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtContactPhoneNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtContactPhoneNo.EditorLocked = False
        Me.txtContactPhoneNo.EditorMultiLine = False
        Me.txtContactPhoneNo.EditorText = ""
        Me.txtContactPhoneNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtContactPhoneNo.EditorValue = ""
        Me.txtContactPhoneNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtContactPhoneNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactPhoneNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtContactPhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactPhoneNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtContactPhoneNo.LabelText = "联系电话："
        Me.txtContactPhoneNo.LabelVisible = True
        Me.txtContactPhoneNo.LabelWidth = 100
        Me.txtContactPhoneNo.Location = New System.Drawing.Point(23, 213)
        Me.txtContactPhoneNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtContactPhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtContactPhoneNo.MarkText = "*"
        Me.txtContactPhoneNo.MarkWidth = 9
        Me.txtContactPhoneNo.MaxLength = 0
        Me.txtContactPhoneNo.MaxValue = 0.0!
        Me.txtContactPhoneNo.MinValue = 0.0!
        Me.txtContactPhoneNo.Name = "txtContactPhoneNo"
        Me.txtContactPhoneNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtContactPhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactPhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtContactPhoneNo.NoteLeftIndent = 2
        Me.txtContactPhoneNo.NoteText = ""
        Me.txtContactPhoneNo.NoteVisible = True
        Me.txtContactPhoneNo.NoteWidth = 50
        Me.txtContactPhoneNo.Size = New System.Drawing.Size(323, 24)
        Me.txtContactPhoneNo.TabIndex = 0
        Me.txtContactPhoneNo.TextFormat = ""
        Me.txtContactPhoneNo.TextMultiLine = False
        Me.txtContactPhoneNo.TextWidth = 200
        '
        'txtContactSexID
        '
        Me.txtContactSexID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtContactSexID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtContactSexID.ColumnSepWidth = CType(1, Byte)
        Me.txtContactSexID.EditorAutoSize = True
        Me.txtContactSexID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactSexID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtContactSexID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactSexID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactSexID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtContactSexID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactSexID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtContactSexID.EditorForeColor = System.Drawing.Color.Black
        Me.txtContactSexID.EditorLocked = False
        Me.txtContactSexID.EditorMultiLine = False
        Me.txtContactSexID.EditorText = ""
        Me.txtContactSexID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtContactSexID.EditorValue = ""
        Me.txtContactSexID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtContactSexID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactSexID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtContactSexID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactSexID.LabelForeColor = System.Drawing.Color.Black
        Me.txtContactSexID.LabelText = "txtContactSexID"
        Me.txtContactSexID.LabelVisible = True
        Me.txtContactSexID.LabelWidth = 100
        Me.txtContactSexID.Location = New System.Drawing.Point(346, 187)
        Me.txtContactSexID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtContactSexID.MarkForeColor = System.Drawing.Color.Red
        Me.txtContactSexID.MarkText = ""
        Me.txtContactSexID.MarkWidth = 9
        Me.txtContactSexID.MaxLength = 0
        Me.txtContactSexID.MaxValue = 0.0!
        Me.txtContactSexID.MinValue = 0.0!
        Me.txtContactSexID.Name = "txtContactSexID"
        Me.txtContactSexID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtContactSexID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactSexID.NoteForeColor = System.Drawing.Color.Black
        Me.txtContactSexID.NoteLeftIndent = 2
        Me.txtContactSexID.NoteText = ""
        Me.txtContactSexID.NoteVisible = True
        Me.txtContactSexID.NoteWidth = 50
        Me.txtContactSexID.Size = New System.Drawing.Size(120, 24)
        Me.txtContactSexID.TabIndex = 0
        Me.txtContactSexID.TextFormat = ""
        Me.txtContactSexID.TextMultiLine = False
        Me.txtContactSexID.TextWidth = 200
        '
        'txtContactPerson
        '
        Me.txtContactPerson.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtContactPerson.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtContactPerson.ColumnSepWidth = CType(1, Byte)
        Me.txtContactPerson.EditorAutoSize = True
        Me.txtContactPerson.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactPerson.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtContactPerson.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactPerson.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactPerson.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtContactPerson.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactPerson.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtContactPerson.EditorForeColor = System.Drawing.Color.Black
        Me.txtContactPerson.EditorLocked = False
        Me.txtContactPerson.EditorMultiLine = False
        Me.txtContactPerson.EditorText = ""
        Me.txtContactPerson.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtContactPerson.EditorValue = ""
        Me.txtContactPerson.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtContactPerson.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactPerson.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtContactPerson.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactPerson.LabelForeColor = System.Drawing.Color.Black
        Me.txtContactPerson.LabelText = "联系人："
        Me.txtContactPerson.LabelVisible = True
        Me.txtContactPerson.LabelWidth = 100
        Me.txtContactPerson.Location = New System.Drawing.Point(23, 187)
        Me.txtContactPerson.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtContactPerson.MarkForeColor = System.Drawing.Color.Red
        Me.txtContactPerson.MarkText = "*"
        Me.txtContactPerson.MarkWidth = 9
        Me.txtContactPerson.MaxLength = 0
        Me.txtContactPerson.MaxValue = 0.0!
        Me.txtContactPerson.MinValue = 0.0!
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtContactPerson.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactPerson.NoteForeColor = System.Drawing.Color.Black
        Me.txtContactPerson.NoteLeftIndent = 2
        Me.txtContactPerson.NoteText = ""
        Me.txtContactPerson.NoteVisible = True
        Me.txtContactPerson.NoteWidth = 50
        Me.txtContactPerson.Size = New System.Drawing.Size(317, 24)
        Me.txtContactPerson.TabIndex = 0
        Me.txtContactPerson.TextFormat = ""
        Me.txtContactPerson.TextMultiLine = False
        Me.txtContactPerson.TextWidth = 200
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine4.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine4.EditorAutoSize = True
        Me.txtAddressLine4.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine4.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine4.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine4.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine4.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.EditorLocked = False
        Me.txtAddressLine4.EditorMultiLine = False
        Me.txtAddressLine4.EditorText = ""
        Me.txtAddressLine4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine4.EditorValue = ""
        Me.txtAddressLine4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtAddressLine4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine4.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.LabelText = "具体地址："
        Me.txtAddressLine4.LabelVisible = True
        Me.txtAddressLine4.LabelWidth = 100
        Me.txtAddressLine4.Location = New System.Drawing.Point(23, 161)
        Me.txtAddressLine4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAddressLine4.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine4.MarkText = "*"
        Me.txtAddressLine4.MarkWidth = 9
        Me.txtAddressLine4.MaxLength = 0
        Me.txtAddressLine4.MaxValue = 0.0!
        Me.txtAddressLine4.MinValue = 0.0!
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.NoteLeftIndent = 2
        Me.txtAddressLine4.NoteText = ""
        Me.txtAddressLine4.NoteVisible = True
        Me.txtAddressLine4.NoteWidth = 50
        Me.txtAddressLine4.Size = New System.Drawing.Size(443, 24)
        Me.txtAddressLine4.TabIndex = 0
        Me.txtAddressLine4.TextFormat = ""
        Me.txtAddressLine4.TextMultiLine = False
        Me.txtAddressLine4.TextWidth = 200
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine3.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine3.EditorAutoSize = True
        Me.txtAddressLine3.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine3.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine3.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine3.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine3.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.EditorLocked = False
        Me.txtAddressLine3.EditorMultiLine = False
        Me.txtAddressLine3.EditorText = ""
        Me.txtAddressLine3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine3.EditorValue = ""
        Me.txtAddressLine3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtAddressLine3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine3.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.LabelText = "所在区域3："
        Me.txtAddressLine3.LabelVisible = True
        Me.txtAddressLine3.LabelWidth = 100
        Me.txtAddressLine3.Location = New System.Drawing.Point(23, 135)
        Me.txtAddressLine3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAddressLine3.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine3.MarkText = "*"
        Me.txtAddressLine3.MarkWidth = 9
        Me.txtAddressLine3.MaxLength = 0
        Me.txtAddressLine3.MaxValue = 0.0!
        Me.txtAddressLine3.MinValue = 0.0!
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.NoteLeftIndent = 2
        Me.txtAddressLine3.NoteText = "（县）"
        Me.txtAddressLine3.NoteVisible = True
        Me.txtAddressLine3.NoteWidth = 50
        Me.txtAddressLine3.Size = New System.Drawing.Size(443, 24)
        Me.txtAddressLine3.TabIndex = 0
        Me.txtAddressLine3.TextFormat = ""
        Me.txtAddressLine3.TextMultiLine = False
        Me.txtAddressLine3.TextWidth = 200
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine2.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine2.EditorAutoSize = True
        Me.txtAddressLine2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.EditorLocked = False
        Me.txtAddressLine2.EditorMultiLine = False
        Me.txtAddressLine2.EditorText = ""
        Me.txtAddressLine2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine2.EditorValue = ""
        Me.txtAddressLine2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtAddressLine2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.LabelText = "所在区域2："
        Me.txtAddressLine2.LabelVisible = True
        Me.txtAddressLine2.LabelWidth = 100
        Me.txtAddressLine2.Location = New System.Drawing.Point(23, 108)
        Me.txtAddressLine2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAddressLine2.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine2.MarkText = "*"
        Me.txtAddressLine2.MarkWidth = 9
        Me.txtAddressLine2.MaxLength = 0
        Me.txtAddressLine2.MaxValue = 0.0!
        Me.txtAddressLine2.MinValue = 0.0!
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.NoteLeftIndent = 2
        Me.txtAddressLine2.NoteText = "（地区)"
        Me.txtAddressLine2.NoteVisible = True
        Me.txtAddressLine2.NoteWidth = 50
        Me.txtAddressLine2.Size = New System.Drawing.Size(443, 24)
        Me.txtAddressLine2.TabIndex = 0
        Me.txtAddressLine2.TextFormat = ""
        Me.txtAddressLine2.TextMultiLine = False
        Me.txtAddressLine2.TextWidth = 200
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine1.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine1.EditorAutoSize = True
        Me.txtAddressLine1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.EditorLocked = False
        Me.txtAddressLine1.EditorMultiLine = False
        Me.txtAddressLine1.EditorText = ""
        Me.txtAddressLine1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine1.EditorValue = ""
        Me.txtAddressLine1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtAddressLine1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.LabelText = "所在区域1："
        Me.txtAddressLine1.LabelVisible = True
        Me.txtAddressLine1.LabelWidth = 100
        Me.txtAddressLine1.Location = New System.Drawing.Point(23, 82)
        Me.txtAddressLine1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAddressLine1.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine1.MarkText = "*"
        Me.txtAddressLine1.MarkWidth = 9
        Me.txtAddressLine1.MaxLength = 0
        Me.txtAddressLine1.MaxValue = 0.0!
        Me.txtAddressLine1.MinValue = 0.0!
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.NoteLeftIndent = 2
        Me.txtAddressLine1.NoteText = "（省份）"
        Me.txtAddressLine1.NoteVisible = True
        Me.txtAddressLine1.NoteWidth = 50
        Me.txtAddressLine1.Size = New System.Drawing.Size(443, 24)
        Me.txtAddressLine1.TabIndex = 0
        Me.txtAddressLine1.TextFormat = ""
        Me.txtAddressLine1.TextMultiLine = False
        Me.txtAddressLine1.TextWidth = 200
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdCheckAccountNo)
        Me.GroupBox2.Controls.Add(Me.txtRegAccountID)
        Me.GroupBox2.Controls.Add(Me.txtRegWorkNo)
        Me.GroupBox2.Controls.Add(Me.txtPasswordConfirm)
        Me.GroupBox2.Controls.Add(Me.txtRegPassword)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 300)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(623, 152)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "第二步：填写软件登录帐户及密码"
        '
        'cmdCheckAccountNo
        '
        Me.cmdCheckAccountNo.Location = New System.Drawing.Point(430, 24)
        Me.cmdCheckAccountNo.Name = "cmdCheckAccountNo"
        Me.cmdCheckAccountNo.Size = New System.Drawing.Size(89, 28)
        Me.cmdCheckAccountNo.TabIndex = 1
        Me.cmdCheckAccountNo.TabStop = False
        Me.cmdCheckAccountNo.Text = "检查帐号"
        Me.cmdCheckAccountNo.UseVisualStyleBackColor = True
        '
        'txtRegAccountID
        '
        Me.txtRegAccountID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRegAccountID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRegAccountID.ColumnSepWidth = CType(1, Byte)
        Me.txtRegAccountID.EditorAutoSize = True
        Me.txtRegAccountID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRegAccountID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtRegAccountID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRegAccountID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRegAccountID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtRegAccountID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRegAccountID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtRegAccountID.EditorForeColor = System.Drawing.Color.Black
        Me.txtRegAccountID.EditorLocked = False
        Me.txtRegAccountID.EditorMultiLine = False
        Me.txtRegAccountID.EditorText = ""
        Me.txtRegAccountID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRegAccountID.EditorValue = ""
        Me.txtRegAccountID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtRegAccountID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegAccountID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtRegAccountID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegAccountID.LabelForeColor = System.Drawing.Color.Black
        Me.txtRegAccountID.LabelText = "登录帐号："
        Me.txtRegAccountID.LabelVisible = True
        Me.txtRegAccountID.LabelWidth = 100
        Me.txtRegAccountID.Location = New System.Drawing.Point(25, 29)
        Me.txtRegAccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtRegAccountID.MarkForeColor = System.Drawing.Color.Red
        Me.txtRegAccountID.MarkText = "*"
        Me.txtRegAccountID.MarkWidth = 9
        Me.txtRegAccountID.MaxLength = 0
        Me.txtRegAccountID.MaxValue = 0.0!
        Me.txtRegAccountID.MinValue = 0.0!
        Me.txtRegAccountID.Name = "txtRegAccountID"
        Me.txtRegAccountID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtRegAccountID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegAccountID.NoteForeColor = System.Drawing.Color.Black
        Me.txtRegAccountID.NoteLeftIndent = 2
        Me.txtRegAccountID.NoteText = "（4～25字符）"
        Me.txtRegAccountID.NoteVisible = True
        Me.txtRegAccountID.NoteWidth = 50
        Me.txtRegAccountID.Size = New System.Drawing.Size(401, 24)
        Me.txtRegAccountID.TabIndex = 0
        Me.txtRegAccountID.TextFormat = ""
        Me.txtRegAccountID.TextMultiLine = False
        Me.txtRegAccountID.TextWidth = 200
        '
        'txtRegWorkNo
        '
        Me.txtRegWorkNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRegWorkNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRegWorkNo.ColumnSepWidth = CType(1, Byte)
        Me.txtRegWorkNo.EditorAutoSize = True
        Me.txtRegWorkNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRegWorkNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtRegWorkNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRegWorkNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRegWorkNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtRegWorkNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRegWorkNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtRegWorkNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtRegWorkNo.EditorLocked = False
        Me.txtRegWorkNo.EditorMultiLine = False
        Me.txtRegWorkNo.EditorText = ""
        Me.txtRegWorkNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRegWorkNo.EditorValue = ""
        Me.txtRegWorkNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtRegWorkNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegWorkNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtRegWorkNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegWorkNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtRegWorkNo.LabelText = "管理工号："
        Me.txtRegWorkNo.LabelVisible = True
        Me.txtRegWorkNo.LabelWidth = 100
        Me.txtRegWorkNo.Location = New System.Drawing.Point(25, 56)
        Me.txtRegWorkNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtRegWorkNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtRegWorkNo.MarkText = "*"
        Me.txtRegWorkNo.MarkWidth = 9
        Me.txtRegWorkNo.MaxLength = 0
        Me.txtRegWorkNo.MaxValue = 0.0!
        Me.txtRegWorkNo.MinValue = 0.0!
        Me.txtRegWorkNo.Name = "txtRegWorkNo"
        Me.txtRegWorkNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtRegWorkNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegWorkNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtRegWorkNo.NoteLeftIndent = 2
        Me.txtRegWorkNo.NoteText = "管理工号默认为10000,登录时使用"
        Me.txtRegWorkNo.NoteVisible = True
        Me.txtRegWorkNo.NoteWidth = 50
        Me.txtRegWorkNo.Size = New System.Drawing.Size(529, 24)
        Me.txtRegWorkNo.TabIndex = 0
        Me.txtRegWorkNo.TextFormat = ""
        Me.txtRegWorkNo.TextMultiLine = False
        Me.txtRegWorkNo.TextWidth = 200
        '
        'txtPasswordConfirm
        '
        Me.txtPasswordConfirm.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPasswordConfirm.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPasswordConfirm.ColumnSepWidth = CType(1, Byte)
        Me.txtPasswordConfirm.EditorAutoSize = True
        Me.txtPasswordConfirm.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPasswordConfirm.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPasswordConfirm.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPasswordConfirm.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPasswordConfirm.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPasswordConfirm.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPasswordConfirm.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPasswordConfirm.EditorForeColor = System.Drawing.Color.Black
        Me.txtPasswordConfirm.EditorLocked = False
        Me.txtPasswordConfirm.EditorMultiLine = False
        Me.txtPasswordConfirm.EditorText = ""
        Me.txtPasswordConfirm.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPasswordConfirm.EditorValue = ""
        Me.txtPasswordConfirm.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtPasswordConfirm.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPasswordConfirm.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPasswordConfirm.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPasswordConfirm.LabelForeColor = System.Drawing.Color.Black
        Me.txtPasswordConfirm.LabelText = "再次输入密码："
        Me.txtPasswordConfirm.LabelVisible = True
        Me.txtPasswordConfirm.LabelWidth = 100
        Me.txtPasswordConfirm.Location = New System.Drawing.Point(25, 111)
        Me.txtPasswordConfirm.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPasswordConfirm.MarkForeColor = System.Drawing.Color.Red
        Me.txtPasswordConfirm.MarkText = "*"
        Me.txtPasswordConfirm.MarkWidth = 9
        Me.txtPasswordConfirm.MaxLength = 0
        Me.txtPasswordConfirm.MaxValue = 0.0!
        Me.txtPasswordConfirm.MinValue = 0.0!
        Me.txtPasswordConfirm.Name = "txtPasswordConfirm"
        Me.txtPasswordConfirm.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPasswordConfirm.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPasswordConfirm.NoteForeColor = System.Drawing.Color.Black
        Me.txtPasswordConfirm.NoteLeftIndent = 2
        Me.txtPasswordConfirm.NoteText = ""
        Me.txtPasswordConfirm.NoteVisible = True
        Me.txtPasswordConfirm.NoteWidth = 50
        Me.txtPasswordConfirm.Size = New System.Drawing.Size(327, 24)
        Me.txtPasswordConfirm.TabIndex = 0
        Me.txtPasswordConfirm.TextFormat = ""
        Me.txtPasswordConfirm.TextMultiLine = False
        Me.txtPasswordConfirm.TextWidth = 200
        '
        'txtRegPassword
        '
        Me.txtRegPassword.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRegPassword.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRegPassword.ColumnSepWidth = CType(1, Byte)
        Me.txtRegPassword.EditorAutoSize = True
        Me.txtRegPassword.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRegPassword.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtRegPassword.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRegPassword.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRegPassword.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtRegPassword.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRegPassword.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtRegPassword.EditorForeColor = System.Drawing.Color.Black
        Me.txtRegPassword.EditorLocked = False
        Me.txtRegPassword.EditorMultiLine = False
        Me.txtRegPassword.EditorText = ""
        Me.txtRegPassword.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRegPassword.EditorValue = ""
        Me.txtRegPassword.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtRegPassword.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegPassword.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtRegPassword.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegPassword.LabelForeColor = System.Drawing.Color.Black
        Me.txtRegPassword.LabelText = "管理密码："
        Me.txtRegPassword.LabelVisible = True
        Me.txtRegPassword.LabelWidth = 100
        Me.txtRegPassword.Location = New System.Drawing.Point(25, 83)
        Me.txtRegPassword.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtRegPassword.MarkForeColor = System.Drawing.Color.Red
        Me.txtRegPassword.MarkText = "*"
        Me.txtRegPassword.MarkWidth = 9
        Me.txtRegPassword.MaxLength = 0
        Me.txtRegPassword.MaxValue = 0.0!
        Me.txtRegPassword.MinValue = 0.0!
        Me.txtRegPassword.Name = "txtRegPassword"
        Me.txtRegPassword.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtRegPassword.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegPassword.NoteForeColor = System.Drawing.Color.Black
        Me.txtRegPassword.NoteLeftIndent = 2
        Me.txtRegPassword.NoteText = ""
        Me.txtRegPassword.NoteVisible = True
        Me.txtRegPassword.NoteWidth = 50
        Me.txtRegPassword.Size = New System.Drawing.Size(327, 24)
        Me.txtRegPassword.TabIndex = 0
        Me.txtRegPassword.TextFormat = ""
        Me.txtRegPassword.TextMultiLine = False
        Me.txtRegPassword.TextWidth = 200
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.AC, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 480)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(668, 56)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'AC
        '
        Me.AC.Location = New System.Drawing.Point(3, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 31)
        Me.AC.TabIndex = 3
        Me.AC.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnOK.Location = New System.Drawing.Point(298, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 31)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(668, 480)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(660, 454)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本信息"
        '
        'frmRegistry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(668, 536)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "企业注册信息"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCompanyName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProfessionID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtContactPerson As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtContactSexID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtContactPhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtContactQQ As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRegAccountID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRegWorkNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRegPassword As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPasswordConfirm As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCheckAccountNo As System.Windows.Forms.Button
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
