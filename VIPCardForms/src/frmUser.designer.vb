Imports lbDataAccessHelper.lbnDataAccess
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUser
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

    '注意: Windows 窗体设计器需要以下过程
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUser))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnGetWorkerNo = New System.Windows.Forms.Button
        Me.txtConfirmPassword = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtWorkerNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMobilePhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtGroupID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOpShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPassword = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.grdAuthorizeCode = New beldeLio.NetGrid
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.txtAuthorizeCode = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.txtStartSafeLogon = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStartCountTimeProduct = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlShopSelected = New lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
        Me.txtSetShopRange = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtUserType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 420)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(698, 47)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(313, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 41)
        Me.AC.TabIndex = 10
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(698, 420)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.txtUserType)
        Me.TabPage1.Controls.Add(Me.txtSetShopRange)
        Me.TabPage1.Controls.Add(Me.CtlShopSelected)
        Me.TabPage1.Controls.Add(Me.btnGetWorkerNo)
        Me.TabPage1.Controls.Add(Me.txtConfirmPassword)
        Me.TabPage1.Controls.Add(Me.txtWorkerNo)
        Me.TabPage1.Controls.Add(Me.txtMobilePhoneNo)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Me.txtPhoneNo)
        Me.TabPage1.Controls.Add(Me.txtGroupID)
        Me.TabPage1.Controls.Add(Me.txtOpShopID)
        Me.TabPage1.Controls.Add(Me.txtPassword)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(690, 394)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本信息"
        '
        'btnGetWorkerNo
        '
        Me.btnGetWorkerNo.Location = New System.Drawing.Point(318, 21)
        Me.btnGetWorkerNo.Name = "btnGetWorkerNo"
        Me.btnGetWorkerNo.Size = New System.Drawing.Size(40, 26)
        Me.btnGetWorkerNo.TabIndex = 10
        Me.btnGetWorkerNo.Text = "..."
        Me.btnGetWorkerNo.UseVisualStyleBackColor = True
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtConfirmPassword.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtConfirmPassword.ColumnSepWidth = CType(1, Byte)
        Me.txtConfirmPassword.EditorAutoSize = True
        Me.txtConfirmPassword.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtConfirmPassword.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtConfirmPassword.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtConfirmPassword.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtConfirmPassword.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtConfirmPassword.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtConfirmPassword.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtConfirmPassword.EditorForeColor = System.Drawing.Color.Black
        Me.txtConfirmPassword.EditorLocked = False
        Me.txtConfirmPassword.EditorMultiLine = False
        Me.txtConfirmPassword.EditorText = ""
        Me.txtConfirmPassword.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtConfirmPassword.EditorValue = ""
        Me.txtConfirmPassword.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtConfirmPassword.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfirmPassword.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtConfirmPassword.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConfirmPassword.LabelForeColor = System.Drawing.Color.Black
        Me.txtConfirmPassword.LabelText = "密码确认："
        Me.txtConfirmPassword.LabelVisible = True
        Me.txtConfirmPassword.LabelWidth = 100
        Me.txtConfirmPassword.Location = New System.Drawing.Point(368, 84)
        Me.txtConfirmPassword.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtConfirmPassword.MarkForeColor = System.Drawing.Color.Red
        Me.txtConfirmPassword.MarkText = ""
        Me.txtConfirmPassword.MarkWidth = 11
        Me.txtConfirmPassword.MaxLength = 0
        Me.txtConfirmPassword.MaxValue = 0.0!
        Me.txtConfirmPassword.MinValue = 0.0!
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtConfirmPassword.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConfirmPassword.NoteForeColor = System.Drawing.Color.Black
        Me.txtConfirmPassword.NoteLeftIndent = 2
        Me.txtConfirmPassword.NoteText = ""
        Me.txtConfirmPassword.NoteVisible = False
        Me.txtConfirmPassword.NoteWidth = 50
        Me.txtConfirmPassword.Size = New System.Drawing.Size(300, 24)
        Me.txtConfirmPassword.TabIndex = 7
        Me.txtConfirmPassword.TextFormat = ""
        Me.txtConfirmPassword.TextMultiLine = False
        Me.txtConfirmPassword.TextWidth = 200
        '
        'txtWorkerNo
        '
        Me.txtWorkerNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtWorkerNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWorkerNo.ColumnSepWidth = CType(1, Byte)
        Me.txtWorkerNo.EditorAutoSize = True
        Me.txtWorkerNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWorkerNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWorkerNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWorkerNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWorkerNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWorkerNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWorkerNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWorkerNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtWorkerNo.EditorLocked = False
        Me.txtWorkerNo.EditorMultiLine = False
        Me.txtWorkerNo.EditorText = ""
        Me.txtWorkerNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtWorkerNo.EditorValue = ""
        Me.txtWorkerNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtWorkerNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkerNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWorkerNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtWorkerNo.LabelText = "txtWorkerNo"
        Me.txtWorkerNo.LabelVisible = True
        Me.txtWorkerNo.LabelWidth = 100
        Me.txtWorkerNo.Location = New System.Drawing.Point(15, 22)
        Me.txtWorkerNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtWorkerNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtWorkerNo.MarkText = ""
        Me.txtWorkerNo.MarkWidth = 11
        Me.txtWorkerNo.MaxLength = 0
        Me.txtWorkerNo.MaxValue = 0.0!
        Me.txtWorkerNo.MinValue = 0.0!
        Me.txtWorkerNo.Name = "txtWorkerNo"
        Me.txtWorkerNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWorkerNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtWorkerNo.NoteLeftIndent = 2
        Me.txtWorkerNo.NoteText = ""
        Me.txtWorkerNo.NoteVisible = False
        Me.txtWorkerNo.NoteWidth = 50
        Me.txtWorkerNo.Size = New System.Drawing.Size(300, 24)
        Me.txtWorkerNo.TabIndex = 0
        Me.txtWorkerNo.TextFormat = ""
        Me.txtWorkerNo.TextMultiLine = False
        Me.txtWorkerNo.TextWidth = 200
        '
        'txtMobilePhoneNo
        '
        Me.txtMobilePhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMobilePhoneNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMobilePhoneNo.ColumnSepWidth = CType(1, Byte)
        Me.txtMobilePhoneNo.EditorAutoSize = True
        Me.txtMobilePhoneNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMobilePhoneNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMobilePhoneNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMobilePhoneNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMobilePhoneNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMobilePhoneNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMobilePhoneNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.EditorLocked = False
        Me.txtMobilePhoneNo.EditorMultiLine = False
        Me.txtMobilePhoneNo.EditorText = ""
        Me.txtMobilePhoneNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMobilePhoneNo.EditorValue = ""
        Me.txtMobilePhoneNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMobilePhoneNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobilePhoneNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMobilePhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMobilePhoneNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.LabelText = "txtMobilePhoneNo"
        Me.txtMobilePhoneNo.LabelVisible = True
        Me.txtMobilePhoneNo.LabelWidth = 100
        Me.txtMobilePhoneNo.Location = New System.Drawing.Point(15, 115)
        Me.txtMobilePhoneNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMobilePhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtMobilePhoneNo.MarkText = ""
        Me.txtMobilePhoneNo.MarkWidth = 11
        Me.txtMobilePhoneNo.MaxLength = 0
        Me.txtMobilePhoneNo.MaxValue = 0.0!
        Me.txtMobilePhoneNo.MinValue = 0.0!
        Me.txtMobilePhoneNo.Name = "txtMobilePhoneNo"
        Me.txtMobilePhoneNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMobilePhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMobilePhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.NoteLeftIndent = 2
        Me.txtMobilePhoneNo.NoteText = ""
        Me.txtMobilePhoneNo.NoteVisible = False
        Me.txtMobilePhoneNo.NoteWidth = 50
        Me.txtMobilePhoneNo.Size = New System.Drawing.Size(300, 24)
        Me.txtMobilePhoneNo.TabIndex = 8
        Me.txtMobilePhoneNo.TextFormat = ""
        Me.txtMobilePhoneNo.TextMultiLine = False
        Me.txtMobilePhoneNo.TextWidth = 200
        '
        'txtName
        '
        Me.txtName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtName.ColumnSepWidth = CType(1, Byte)
        Me.txtName.EditorAutoSize = True
        Me.txtName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtName.EditorForeColor = System.Drawing.Color.Black
        Me.txtName.EditorLocked = False
        Me.txtName.EditorMultiLine = False
        Me.txtName.EditorText = ""
        Me.txtName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtName.EditorValue = ""
        Me.txtName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtName.LabelForeColor = System.Drawing.Color.Black
        Me.txtName.LabelText = "txtName"
        Me.txtName.LabelVisible = True
        Me.txtName.LabelWidth = 100
        Me.txtName.Location = New System.Drawing.Point(368, 22)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtName.MarkForeColor = System.Drawing.Color.Red
        Me.txtName.MarkText = ""
        Me.txtName.MarkWidth = 11
        Me.txtName.MaxLength = 0
        Me.txtName.MaxValue = 0.0!
        Me.txtName.MinValue = 0.0!
        Me.txtName.Name = "txtName"
        Me.txtName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtName.NoteForeColor = System.Drawing.Color.Black
        Me.txtName.NoteLeftIndent = 2
        Me.txtName.NoteText = ""
        Me.txtName.NoteVisible = False
        Me.txtName.NoteWidth = 50
        Me.txtName.Size = New System.Drawing.Size(300, 24)
        Me.txtName.TabIndex = 2
        Me.txtName.TextFormat = ""
        Me.txtName.TextMultiLine = False
        Me.txtName.TextWidth = 200
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPhoneNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPhoneNo.ColumnSepWidth = CType(1, Byte)
        Me.txtPhoneNo.EditorAutoSize = True
        Me.txtPhoneNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPhoneNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPhoneNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPhoneNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPhoneNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPhoneNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPhoneNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.EditorLocked = False
        Me.txtPhoneNo.EditorMultiLine = False
        Me.txtPhoneNo.EditorText = ""
        Me.txtPhoneNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPhoneNo.EditorValue = ""
        Me.txtPhoneNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPhoneNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.LabelText = "txtPhoneNo"
        Me.txtPhoneNo.LabelVisible = True
        Me.txtPhoneNo.LabelWidth = 100
        Me.txtPhoneNo.Location = New System.Drawing.Point(368, 115)
        Me.txtPhoneNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtPhoneNo.MarkText = ""
        Me.txtPhoneNo.MarkWidth = 11
        Me.txtPhoneNo.MaxLength = 0
        Me.txtPhoneNo.MaxValue = 0.0!
        Me.txtPhoneNo.MinValue = 0.0!
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.NoteLeftIndent = 2
        Me.txtPhoneNo.NoteText = ""
        Me.txtPhoneNo.NoteVisible = False
        Me.txtPhoneNo.NoteWidth = 50
        Me.txtPhoneNo.Size = New System.Drawing.Size(300, 24)
        Me.txtPhoneNo.TabIndex = 9
        Me.txtPhoneNo.TextFormat = ""
        Me.txtPhoneNo.TextMultiLine = False
        Me.txtPhoneNo.TextWidth = 200
        '
        'txtGroupID
        '
        Me.txtGroupID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGroupID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGroupID.ColumnSepWidth = CType(1, Byte)
        Me.txtGroupID.EditorAutoSize = True
        Me.txtGroupID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGroupID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGroupID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGroupID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGroupID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGroupID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGroupID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGroupID.EditorForeColor = System.Drawing.Color.Black
        Me.txtGroupID.EditorLocked = False
        Me.txtGroupID.EditorMultiLine = False
        Me.txtGroupID.EditorText = ""
        Me.txtGroupID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGroupID.EditorValue = ""
        Me.txtGroupID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtGroupID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGroupID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupID.LabelForeColor = System.Drawing.Color.Black
        Me.txtGroupID.LabelText = "txtGroupID"
        Me.txtGroupID.LabelVisible = True
        Me.txtGroupID.LabelWidth = 100
        Me.txtGroupID.Location = New System.Drawing.Point(368, 52)
        Me.txtGroupID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGroupID.MarkForeColor = System.Drawing.Color.Red
        Me.txtGroupID.MarkText = ""
        Me.txtGroupID.MarkWidth = 11
        Me.txtGroupID.MaxLength = 0
        Me.txtGroupID.MaxValue = 0.0!
        Me.txtGroupID.MinValue = 0.0!
        Me.txtGroupID.Name = "txtGroupID"
        Me.txtGroupID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGroupID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupID.NoteForeColor = System.Drawing.Color.Black
        Me.txtGroupID.NoteLeftIndent = 2
        Me.txtGroupID.NoteText = ""
        Me.txtGroupID.NoteVisible = False
        Me.txtGroupID.NoteWidth = 50
        Me.txtGroupID.Size = New System.Drawing.Size(300, 24)
        Me.txtGroupID.TabIndex = 3
        Me.txtGroupID.TextFormat = ""
        Me.txtGroupID.TextMultiLine = False
        Me.txtGroupID.TextWidth = 200
        '
        'txtOpShopID
        '
        Me.txtOpShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOpShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOpShopID.ColumnSepWidth = CType(1, Byte)
        Me.txtOpShopID.EditorAutoSize = True
        Me.txtOpShopID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOpShopID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOpShopID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOpShopID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOpShopID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOpShopID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOpShopID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOpShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtOpShopID.EditorLocked = False
        Me.txtOpShopID.EditorMultiLine = False
        Me.txtOpShopID.EditorText = ""
        Me.txtOpShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtOpShopID.EditorValue = ""
        Me.txtOpShopID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOpShopID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpShopID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOpShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOpShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtOpShopID.LabelText = "txtOpShopID"
        Me.txtOpShopID.LabelVisible = True
        Me.txtOpShopID.LabelWidth = 100
        Me.txtOpShopID.Location = New System.Drawing.Point(15, 146)
        Me.txtOpShopID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOpShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtOpShopID.MarkText = ""
        Me.txtOpShopID.MarkWidth = 11
        Me.txtOpShopID.MaxLength = 0
        Me.txtOpShopID.MaxValue = 0.0!
        Me.txtOpShopID.MinValue = 0.0!
        Me.txtOpShopID.Name = "txtOpShopID"
        Me.txtOpShopID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOpShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOpShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtOpShopID.NoteLeftIndent = 2
        Me.txtOpShopID.NoteText = ""
        Me.txtOpShopID.NoteVisible = False
        Me.txtOpShopID.NoteWidth = 50
        Me.txtOpShopID.Size = New System.Drawing.Size(300, 24)
        Me.txtOpShopID.TabIndex = 4
        Me.txtOpShopID.TextFormat = ""
        Me.txtOpShopID.TextMultiLine = False
        Me.txtOpShopID.TextWidth = 200
        '
        'txtPassword
        '
        Me.txtPassword.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPassword.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPassword.ColumnSepWidth = CType(1, Byte)
        Me.txtPassword.EditorAutoSize = True
        Me.txtPassword.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPassword.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPassword.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPassword.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPassword.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPassword.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPassword.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPassword.EditorForeColor = System.Drawing.Color.Black
        Me.txtPassword.EditorLocked = False
        Me.txtPassword.EditorMultiLine = False
        Me.txtPassword.EditorText = ""
        Me.txtPassword.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPassword.EditorValue = ""
        Me.txtPassword.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPassword.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPassword.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPassword.LabelForeColor = System.Drawing.Color.Black
        Me.txtPassword.LabelText = "txtPassword"
        Me.txtPassword.LabelVisible = True
        Me.txtPassword.LabelWidth = 100
        Me.txtPassword.Location = New System.Drawing.Point(15, 84)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPassword.MarkForeColor = System.Drawing.Color.Red
        Me.txtPassword.MarkText = ""
        Me.txtPassword.MarkWidth = 11
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.MaxValue = 0.0!
        Me.txtPassword.MinValue = 0.0!
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPassword.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPassword.NoteForeColor = System.Drawing.Color.Black
        Me.txtPassword.NoteLeftIndent = 2
        Me.txtPassword.NoteText = ""
        Me.txtPassword.NoteVisible = False
        Me.txtPassword.NoteWidth = 50
        Me.txtPassword.Size = New System.Drawing.Size(300, 24)
        Me.txtPassword.TabIndex = 6
        Me.txtPassword.TextFormat = ""
        Me.txtPassword.TextMultiLine = False
        Me.txtPassword.TextWidth = 200
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage2.Controls.Add(Me.txtStartSafeLogon)
        Me.TabPage2.Controls.Add(Me.txtStartCountTimeProduct)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(690, 180)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "高级设置"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.grdAuthorizeCode, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(28, 53)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(640, 120)
        Me.TableLayoutPanel1.TabIndex = 3
        Me.TableLayoutPanel1.Visible = False
        '
        'grdAuthorizeCode
        '
        Me.grdAuthorizeCode.AllowDrop = True
        Me.grdAuthorizeCode.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdAuthorizeCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdAuthorizeCode.CurrentColumnIndex = -1
        Me.grdAuthorizeCode.CurrentRowIndex = -1
        Me.grdAuthorizeCode.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdAuthorizeCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAuthorizeCode.EditMode = beldeLio.Enums.NetGridEditMode.EditProgrammatically
        Me.grdAuthorizeCode.EnableTreeView = False
        Me.grdAuthorizeCode.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdAuthorizeCode.GridID = "NetGrid2"
        Me.grdAuthorizeCode.ImageList = Nothing
        Me.grdAuthorizeCode.Location = New System.Drawing.Point(1, 32)
        Me.grdAuthorizeCode.Margin = New System.Windows.Forms.Padding(1)
        Me.grdAuthorizeCode.Name = "grdAuthorizeCode"
        Me.grdAuthorizeCode.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdAuthorizeCode.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdAuthorizeCode.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdAuthorizeCode.ShowTreeLines = False
        Me.grdAuthorizeCode.ShowTreeNodeImage = False
        Me.grdAuthorizeCode.Size = New System.Drawing.Size(638, 87)
        Me.grdAuthorizeCode.StopValidateGrid = False
        Me.grdAuthorizeCode.TabIndex = 10
        Me.grdAuthorizeCode.TabStop = False
        Me.grdAuthorizeCode.Zoom = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtAuthorizeCode, Me.ToolStripSeparator1, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(640, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'txtAuthorizeCode
        '
        Me.txtAuthorizeCode.Name = "txtAuthorizeCode"
        Me.txtAuthorizeCode.Size = New System.Drawing.Size(250, 25)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(59, 22)
        Me.ToolStripButton1.Text = "    添加    "
        '
        'txtStartSafeLogon
        '
        Me.txtStartSafeLogon.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtStartSafeLogon.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStartSafeLogon.ColumnSepWidth = CType(1, Byte)
        Me.txtStartSafeLogon.EditorAutoSize = True
        Me.txtStartSafeLogon.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStartSafeLogon.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStartSafeLogon.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStartSafeLogon.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStartSafeLogon.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStartSafeLogon.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStartSafeLogon.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStartSafeLogon.EditorForeColor = System.Drawing.Color.Black
        Me.txtStartSafeLogon.EditorLocked = False
        Me.txtStartSafeLogon.EditorMultiLine = False
        Me.txtStartSafeLogon.EditorText = ""
        Me.txtStartSafeLogon.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtStartSafeLogon.EditorValue = ""
        Me.txtStartSafeLogon.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStartSafeLogon.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartSafeLogon.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStartSafeLogon.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartSafeLogon.LabelForeColor = System.Drawing.Color.Black
        Me.txtStartSafeLogon.LabelText = "StartSafeLogon"
        Me.txtStartSafeLogon.LabelVisible = True
        Me.txtStartSafeLogon.LabelWidth = 100
        Me.txtStartSafeLogon.Location = New System.Drawing.Point(15, 21)
        Me.txtStartSafeLogon.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStartSafeLogon.MarkForeColor = System.Drawing.Color.Red
        Me.txtStartSafeLogon.MarkText = ""
        Me.txtStartSafeLogon.MarkWidth = 9
        Me.txtStartSafeLogon.MaxLength = 0
        Me.txtStartSafeLogon.MaxValue = 0.0!
        Me.txtStartSafeLogon.MinValue = 0.0!
        Me.txtStartSafeLogon.Name = "txtStartSafeLogon"
        Me.txtStartSafeLogon.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStartSafeLogon.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartSafeLogon.NoteForeColor = System.Drawing.Color.Black
        Me.txtStartSafeLogon.NoteLeftIndent = 2
        Me.txtStartSafeLogon.NoteText = ""
        Me.txtStartSafeLogon.NoteVisible = True
        Me.txtStartSafeLogon.NoteWidth = 50
        Me.txtStartSafeLogon.Size = New System.Drawing.Size(329, 24)
        Me.txtStartSafeLogon.TabIndex = 1
        Me.txtStartSafeLogon.TextFormat = ""
        Me.txtStartSafeLogon.TextMultiLine = False
        Me.txtStartSafeLogon.TextWidth = 200
        '
        'txtStartCountTimeProduct
        '
        Me.txtStartCountTimeProduct.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtStartCountTimeProduct.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStartCountTimeProduct.ColumnSepWidth = CType(1, Byte)
        Me.txtStartCountTimeProduct.EditorAutoSize = True
        Me.txtStartCountTimeProduct.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStartCountTimeProduct.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStartCountTimeProduct.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStartCountTimeProduct.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStartCountTimeProduct.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStartCountTimeProduct.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStartCountTimeProduct.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStartCountTimeProduct.EditorForeColor = System.Drawing.Color.Black
        Me.txtStartCountTimeProduct.EditorLocked = False
        Me.txtStartCountTimeProduct.EditorMultiLine = False
        Me.txtStartCountTimeProduct.EditorText = ""
        Me.txtStartCountTimeProduct.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtStartCountTimeProduct.EditorValue = ""
        Me.txtStartCountTimeProduct.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStartCountTimeProduct.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartCountTimeProduct.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStartCountTimeProduct.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartCountTimeProduct.LabelForeColor = System.Drawing.Color.Black
        Me.txtStartCountTimeProduct.LabelText = "StartCountTimeProduct"
        Me.txtStartCountTimeProduct.LabelVisible = True
        Me.txtStartCountTimeProduct.LabelWidth = 100
        Me.txtStartCountTimeProduct.Location = New System.Drawing.Point(358, 21)
        Me.txtStartCountTimeProduct.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStartCountTimeProduct.MarkForeColor = System.Drawing.Color.Red
        Me.txtStartCountTimeProduct.MarkText = ""
        Me.txtStartCountTimeProduct.MarkWidth = 9
        Me.txtStartCountTimeProduct.MaxLength = 0
        Me.txtStartCountTimeProduct.MaxValue = 0.0!
        Me.txtStartCountTimeProduct.MinValue = 0.0!
        Me.txtStartCountTimeProduct.Name = "txtStartCountTimeProduct"
        Me.txtStartCountTimeProduct.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStartCountTimeProduct.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartCountTimeProduct.NoteForeColor = System.Drawing.Color.Black
        Me.txtStartCountTimeProduct.NoteLeftIndent = 2
        Me.txtStartCountTimeProduct.NoteText = ""
        Me.txtStartCountTimeProduct.NoteVisible = True
        Me.txtStartCountTimeProduct.NoteWidth = 50
        Me.txtStartCountTimeProduct.Size = New System.Drawing.Size(329, 24)
        Me.txtStartCountTimeProduct.TabIndex = 2
        Me.txtStartCountTimeProduct.TextFormat = ""
        Me.txtStartCountTimeProduct.TextMultiLine = False
        Me.txtStartCountTimeProduct.TextWidth = 200
        '
        'CtlShopSelected
        '
        Me.CtlShopSelected.BtnMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeBtnMode.AddAndRemove
        Me.CtlShopSelected.DataChanged = False
        Me.CtlShopSelected.EditorValue = ""
        Me.CtlShopSelected.LabelHeight = 25
        Me.CtlShopSelected.LabelHeightMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeLabelHeightMode.SameAsList
        Me.CtlShopSelected.LabelText = "店面"
        Me.CtlShopSelected.Location = New System.Drawing.Point(26, 208)
        Me.CtlShopSelected.Name = "CtlShopSelected"
        Me.CtlShopSelected.Size = New System.Drawing.Size(642, 174)
        Me.CtlShopSelected.TabIndex = 103
        '
        'txtSetShopRange
        '
        Me.txtSetShopRange.AutoSizeOption = CType(2, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtSetShopRange.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSetShopRange.ColumnSepWidth = CType(1, Byte)
        Me.txtSetShopRange.EditorAutoSize = True
        Me.txtSetShopRange.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSetShopRange.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSetShopRange.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSetShopRange.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSetShopRange.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSetShopRange.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSetShopRange.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSetShopRange.EditorForeColor = System.Drawing.Color.Black
        Me.txtSetShopRange.EditorLocked = False
        Me.txtSetShopRange.EditorMultiLine = False
        Me.txtSetShopRange.EditorText = "限定店面范围（不勾选表示所有店面)"
        Me.txtSetShopRange.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtSetShopRange.EditorValue = 0
        Me.txtSetShopRange.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSetShopRange.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetShopRange.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSetShopRange.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSetShopRange.LabelForeColor = System.Drawing.Color.Black
        Me.txtSetShopRange.LabelText = ""
        Me.txtSetShopRange.LabelVisible = False
        Me.txtSetShopRange.LabelWidth = 100
        Me.txtSetShopRange.Location = New System.Drawing.Point(26, 176)
        Me.txtSetShopRange.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSetShopRange.MarkForeColor = System.Drawing.Color.Red
        Me.txtSetShopRange.MarkText = ""
        Me.txtSetShopRange.MarkWidth = 9
        Me.txtSetShopRange.MaxLength = 0
        Me.txtSetShopRange.MaxValue = 0.0!
        Me.txtSetShopRange.MinValue = 0.0!
        Me.txtSetShopRange.Name = "txtSetShopRange"
        Me.txtSetShopRange.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSetShopRange.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSetShopRange.NoteForeColor = System.Drawing.Color.Black
        Me.txtSetShopRange.NoteLeftIndent = 2
        Me.txtSetShopRange.NoteText = ""
        Me.txtSetShopRange.NoteVisible = True
        Me.txtSetShopRange.NoteWidth = 50
        Me.txtSetShopRange.Size = New System.Drawing.Size(642, 26)
        Me.txtSetShopRange.TabIndex = 104
        Me.txtSetShopRange.TabStop = False
        Me.txtSetShopRange.TextFormat = ""
        Me.txtSetShopRange.TextMultiLine = False
        Me.txtSetShopRange.TextWidth = 200
        '
        'txtUserType
        '
        Me.txtUserType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtUserType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtUserType.ColumnSepWidth = CType(1, Byte)
        Me.txtUserType.EditorAutoSize = True
        Me.txtUserType.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtUserType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtUserType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtUserType.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtUserType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtUserType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtUserType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtUserType.EditorForeColor = System.Drawing.Color.Black
        Me.txtUserType.EditorLocked = False
        Me.txtUserType.EditorMultiLine = False
        Me.txtUserType.EditorText = "UserType"
        Me.txtUserType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtUserType.EditorValue = ""
        Me.txtUserType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtUserType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtUserType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUserType.LabelForeColor = System.Drawing.Color.Black
        Me.txtUserType.LabelText = "UserType"
        Me.txtUserType.LabelVisible = True
        Me.txtUserType.LabelWidth = 100
        Me.txtUserType.Location = New System.Drawing.Point(15, 52)
        Me.txtUserType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtUserType.MarkForeColor = System.Drawing.Color.Red
        Me.txtUserType.MarkText = ""
        Me.txtUserType.MarkWidth = 11
        Me.txtUserType.MaxLength = 0
        Me.txtUserType.MaxValue = 0.0!
        Me.txtUserType.MinValue = 0.0!
        Me.txtUserType.Name = "txtUserType"
        Me.txtUserType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtUserType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUserType.NoteForeColor = System.Drawing.Color.Black
        Me.txtUserType.NoteLeftIndent = 2
        Me.txtUserType.NoteText = ""
        Me.txtUserType.NoteVisible = False
        Me.txtUserType.NoteWidth = 50
        Me.txtUserType.Size = New System.Drawing.Size(300, 24)
        Me.txtUserType.TabIndex = 105
        Me.txtUserType.TextFormat = ""
        Me.txtUserType.TextMultiLine = False
        Me.txtUserType.TextWidth = 200
        '
        'frmUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 467)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUser"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "用户"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtWorkerNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGroupID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOpShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPassword As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMobilePhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents txtAuthorizeCode As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtStartSafeLogon As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStartCountTimeProduct As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtConfirmPassword As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents grdAuthorizeCode As beldeLio.NetGrid
    Friend WithEvents btnGetWorkerNo As System.Windows.Forms.Button
    Friend WithEvents CtlShopSelected As lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
    Friend WithEvents txtSetShopRange As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtUserType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
