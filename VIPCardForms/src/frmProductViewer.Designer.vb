<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductViewer
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    'DockContent 重写 Dispose，以清理组件列表。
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBoxSpecial = New System.Windows.Forms.GroupBox()
        Me.txtSP_IsSpecialProduct = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSP_SpecialPrice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSP_AllowScore = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSP_AllowDiscount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.tabPageMultiMention = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtMentionValue2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMentionType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMentionName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtDeductFromTotal = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.btnAddProductMention = New System.Windows.Forms.Button()
        Me.grdProductMention = New beldeLio.NetGrid()
        Me.txtMentionValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.tabPageExpand = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtSalePrice1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSalePrice2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPurchasePrice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSalePrice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtABC = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSpecification = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProductInventory = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPhotoFileID = New lbDataAccessHelper.lbnDataAccess.CtlPictureBox()
        Me.btnUnitID = New System.Windows.Forms.LinkLabel()
        Me.btnCategoryID = New System.Windows.Forms.LinkLabel()
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtProductName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtUnitID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSafetyStockLevel = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtProductNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCategoryID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShortCut = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBoxSpecial.SuspendLayout()
        Me.tabPageMultiMention.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.tabPageMultiMention)
        Me.TabControl1.Controls.Add(Me.tabPageExpand)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(771, 662)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.GroupBoxSpecial)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(763, 636)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本信息"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBoxSpecial
        '
        Me.GroupBoxSpecial.Controls.Add(Me.txtSP_IsSpecialProduct)
        Me.GroupBoxSpecial.Controls.Add(Me.txtSP_SpecialPrice)
        Me.GroupBoxSpecial.Controls.Add(Me.txtSP_AllowScore)
        Me.GroupBoxSpecial.Controls.Add(Me.txtSP_AllowDiscount)
        Me.GroupBoxSpecial.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBoxSpecial.Location = New System.Drawing.Point(3, 368)
        Me.GroupBoxSpecial.Name = "GroupBoxSpecial"
        Me.GroupBoxSpecial.Size = New System.Drawing.Size(757, 92)
        Me.GroupBoxSpecial.TabIndex = 2
        Me.GroupBoxSpecial.TabStop = False
        '
        'txtSP_IsSpecialProduct
        '
        Me.txtSP_IsSpecialProduct.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtSP_IsSpecialProduct.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSP_IsSpecialProduct.EditorForeColor = System.Drawing.Color.Black
        Me.txtSP_IsSpecialProduct.EditorLocked = False
        Me.txtSP_IsSpecialProduct.EditorMultiLine = False
        Me.txtSP_IsSpecialProduct.EditorText = "SP_IsSpeci"
        Me.txtSP_IsSpecialProduct.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtSP_IsSpecialProduct.EditorValue = 0
        Me.txtSP_IsSpecialProduct.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSP_IsSpecialProduct.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSP_IsSpecialProduct.LabelForeColor = System.Drawing.Color.Black
        Me.txtSP_IsSpecialProduct.LabelText = ""
        Me.txtSP_IsSpecialProduct.LabelVisible = False
        Me.txtSP_IsSpecialProduct.LabelWidth = 100
        Me.txtSP_IsSpecialProduct.Location = New System.Drawing.Point(107, 18)
        Me.txtSP_IsSpecialProduct.MarkForeColor = System.Drawing.Color.Red
        Me.txtSP_IsSpecialProduct.MarkText = ""
        Me.txtSP_IsSpecialProduct.MarkWidth = 9
        Me.txtSP_IsSpecialProduct.MaxLength = 0
        Me.txtSP_IsSpecialProduct.MaxValue = 0!
        Me.txtSP_IsSpecialProduct.MinValue = 0!
        Me.txtSP_IsSpecialProduct.Name = "txtSP_IsSpecialProduct"
        Me.txtSP_IsSpecialProduct.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSP_IsSpecialProduct.NoteForeColor = System.Drawing.Color.Black
        Me.txtSP_IsSpecialProduct.NoteLeftIndent = 2
        Me.txtSP_IsSpecialProduct.NoteText = ""
        Me.txtSP_IsSpecialProduct.NoteVisible = False
        Me.txtSP_IsSpecialProduct.NoteWidth = 50
        Me.txtSP_IsSpecialProduct.Size = New System.Drawing.Size(200, 28)
        Me.txtSP_IsSpecialProduct.TabIndex = 10
        Me.txtSP_IsSpecialProduct.TextFormat = ""
        Me.txtSP_IsSpecialProduct.TextMultiLine = False
        Me.txtSP_IsSpecialProduct.TextWidth = 200
        '
        'txtSP_SpecialPrice
        '
        Me.txtSP_SpecialPrice.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtSP_SpecialPrice.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSP_SpecialPrice.EditorForeColor = System.Drawing.Color.Black
        Me.txtSP_SpecialPrice.EditorLocked = False
        Me.txtSP_SpecialPrice.EditorMultiLine = False
        Me.txtSP_SpecialPrice.EditorText = ""
        Me.txtSP_SpecialPrice.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSP_SpecialPrice.EditorValue = ""
        Me.txtSP_SpecialPrice.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSP_SpecialPrice.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSP_SpecialPrice.LabelForeColor = System.Drawing.Color.Black
        Me.txtSP_SpecialPrice.LabelText = "txtSP_SpecialPrice"
        Me.txtSP_SpecialPrice.LabelVisible = True
        Me.txtSP_SpecialPrice.LabelWidth = 100
        Me.txtSP_SpecialPrice.Location = New System.Drawing.Point(344, 22)
        Me.txtSP_SpecialPrice.MarkForeColor = System.Drawing.Color.Red
        Me.txtSP_SpecialPrice.MarkText = ""
        Me.txtSP_SpecialPrice.MarkWidth = 9
        Me.txtSP_SpecialPrice.MaxLength = 0
        Me.txtSP_SpecialPrice.MaxValue = 0!
        Me.txtSP_SpecialPrice.MinValue = 0!
        Me.txtSP_SpecialPrice.Name = "txtSP_SpecialPrice"
        Me.txtSP_SpecialPrice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSP_SpecialPrice.NoteForeColor = System.Drawing.Color.Black
        Me.txtSP_SpecialPrice.NoteLeftIndent = 2
        Me.txtSP_SpecialPrice.NoteText = ""
        Me.txtSP_SpecialPrice.NoteVisible = False
        Me.txtSP_SpecialPrice.NoteWidth = 50
        Me.txtSP_SpecialPrice.Size = New System.Drawing.Size(301, 25)
        Me.txtSP_SpecialPrice.TabIndex = 12
        Me.txtSP_SpecialPrice.TextFormat = ""
        Me.txtSP_SpecialPrice.TextMultiLine = False
        Me.txtSP_SpecialPrice.TextWidth = 200
        '
        'txtSP_AllowScore
        '
        Me.txtSP_AllowScore.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtSP_AllowScore.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSP_AllowScore.EditorForeColor = System.Drawing.Color.Black
        Me.txtSP_AllowScore.EditorLocked = False
        Me.txtSP_AllowScore.EditorMultiLine = False
        Me.txtSP_AllowScore.EditorText = ""
        Me.txtSP_AllowScore.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtSP_AllowScore.EditorValue = ""
        Me.txtSP_AllowScore.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSP_AllowScore.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSP_AllowScore.LabelForeColor = System.Drawing.Color.Black
        Me.txtSP_AllowScore.LabelText = "txtSP_AllowScore"
        Me.txtSP_AllowScore.LabelVisible = True
        Me.txtSP_AllowScore.LabelWidth = 100
        Me.txtSP_AllowScore.Location = New System.Drawing.Point(344, 57)
        Me.txtSP_AllowScore.MarkForeColor = System.Drawing.Color.Red
        Me.txtSP_AllowScore.MarkText = ""
        Me.txtSP_AllowScore.MarkWidth = 9
        Me.txtSP_AllowScore.MaxLength = 0
        Me.txtSP_AllowScore.MaxValue = 0!
        Me.txtSP_AllowScore.MinValue = 0!
        Me.txtSP_AllowScore.Name = "txtSP_AllowScore"
        Me.txtSP_AllowScore.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSP_AllowScore.NoteForeColor = System.Drawing.Color.Black
        Me.txtSP_AllowScore.NoteLeftIndent = 2
        Me.txtSP_AllowScore.NoteText = ""
        Me.txtSP_AllowScore.NoteVisible = False
        Me.txtSP_AllowScore.NoteWidth = 50
        Me.txtSP_AllowScore.Size = New System.Drawing.Size(301, 25)
        Me.txtSP_AllowScore.TabIndex = 14
        Me.txtSP_AllowScore.TextFormat = ""
        Me.txtSP_AllowScore.TextMultiLine = False
        Me.txtSP_AllowScore.TextWidth = 200
        '
        'txtSP_AllowDiscount
        '
        Me.txtSP_AllowDiscount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtSP_AllowDiscount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSP_AllowDiscount.EditorForeColor = System.Drawing.Color.Black
        Me.txtSP_AllowDiscount.EditorLocked = False
        Me.txtSP_AllowDiscount.EditorMultiLine = False
        Me.txtSP_AllowDiscount.EditorText = ""
        Me.txtSP_AllowDiscount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtSP_AllowDiscount.EditorValue = ""
        Me.txtSP_AllowDiscount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSP_AllowDiscount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSP_AllowDiscount.LabelForeColor = System.Drawing.Color.Black
        Me.txtSP_AllowDiscount.LabelText = "txtSP_AllowDiscount"
        Me.txtSP_AllowDiscount.LabelVisible = True
        Me.txtSP_AllowDiscount.LabelWidth = 100
        Me.txtSP_AllowDiscount.Location = New System.Drawing.Point(6, 57)
        Me.txtSP_AllowDiscount.MarkForeColor = System.Drawing.Color.Red
        Me.txtSP_AllowDiscount.MarkText = ""
        Me.txtSP_AllowDiscount.MarkWidth = 9
        Me.txtSP_AllowDiscount.MaxLength = 0
        Me.txtSP_AllowDiscount.MaxValue = 0!
        Me.txtSP_AllowDiscount.MinValue = 0!
        Me.txtSP_AllowDiscount.Name = "txtSP_AllowDiscount"
        Me.txtSP_AllowDiscount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSP_AllowDiscount.NoteForeColor = System.Drawing.Color.Black
        Me.txtSP_AllowDiscount.NoteLeftIndent = 2
        Me.txtSP_AllowDiscount.NoteText = ""
        Me.txtSP_AllowDiscount.NoteVisible = False
        Me.txtSP_AllowDiscount.NoteWidth = 50
        Me.txtSP_AllowDiscount.Size = New System.Drawing.Size(301, 25)
        Me.txtSP_AllowDiscount.TabIndex = 13
        Me.txtSP_AllowDiscount.TextFormat = ""
        Me.txtSP_AllowDiscount.TextMultiLine = False
        Me.txtSP_AllowDiscount.TextWidth = 200
        '
        'tabPageMultiMention
        '
        Me.tabPageMultiMention.BackColor = System.Drawing.Color.Transparent
        Me.tabPageMultiMention.Controls.Add(Me.GroupBox2)
        Me.tabPageMultiMention.Location = New System.Drawing.Point(4, 22)
        Me.tabPageMultiMention.Name = "tabPageMultiMention"
        Me.tabPageMultiMention.Size = New System.Drawing.Size(763, 636)
        Me.tabPageMultiMention.TabIndex = 2
        Me.tabPageMultiMention.Text = "多步提成设置"
        Me.tabPageMultiMention.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtMentionValue2)
        Me.GroupBox2.Controls.Add(Me.txtMentionType)
        Me.GroupBox2.Controls.Add(Me.txtMentionName)
        Me.GroupBox2.Controls.Add(Me.txtDeductFromTotal)
        Me.GroupBox2.Controls.Add(Me.btnAddProductMention)
        Me.GroupBox2.Controls.Add(Me.grdProductMention)
        Me.GroupBox2.Controls.Add(Me.txtMentionValue)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(711, 213)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "消费项目多步提成设置"
        '
        'txtMentionValue2
        '
        Me.txtMentionValue2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtMentionValue2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMentionValue2.EditorForeColor = System.Drawing.Color.Black
        Me.txtMentionValue2.EditorLocked = False
        Me.txtMentionValue2.EditorMultiLine = False
        Me.txtMentionValue2.EditorText = ""
        Me.txtMentionValue2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMentionValue2.EditorValue = ""
        Me.txtMentionValue2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.number
        Me.txtMentionValue2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionValue2.LabelForeColor = System.Drawing.Color.Black
        Me.txtMentionValue2.LabelText = "MentionValue"
        Me.txtMentionValue2.LabelVisible = True
        Me.txtMentionValue2.LabelWidth = 110
        Me.txtMentionValue2.Location = New System.Drawing.Point(404, 49)
        Me.txtMentionValue2.MarkForeColor = System.Drawing.Color.Red
        Me.txtMentionValue2.MarkText = ""
        Me.txtMentionValue2.MarkWidth = 9
        Me.txtMentionValue2.MaxLength = 0
        Me.txtMentionValue2.MaxValue = 0!
        Me.txtMentionValue2.MinValue = 0!
        Me.txtMentionValue2.Name = "txtMentionValue2"
        Me.txtMentionValue2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionValue2.NoteForeColor = System.Drawing.Color.Black
        Me.txtMentionValue2.NoteLeftIndent = 2
        Me.txtMentionValue2.NoteText = ""
        Me.txtMentionValue2.NoteVisible = False
        Me.txtMentionValue2.NoteWidth = 50
        Me.txtMentionValue2.Size = New System.Drawing.Size(206, 25)
        Me.txtMentionValue2.TabIndex = 21
        Me.txtMentionValue2.TextFormat = ""
        Me.txtMentionValue2.TextMultiLine = False
        Me.txtMentionValue2.TextWidth = 70
        '
        'txtMentionType
        '
        Me.txtMentionType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtMentionType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMentionType.EditorForeColor = System.Drawing.Color.Black
        Me.txtMentionType.EditorLocked = False
        Me.txtMentionType.EditorMultiLine = False
        Me.txtMentionType.EditorText = ""
        Me.txtMentionType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMentionType.EditorValue = ""
        Me.txtMentionType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMentionType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionType.LabelForeColor = System.Drawing.Color.Black
        Me.txtMentionType.LabelText = "MentionType"
        Me.txtMentionType.LabelVisible = True
        Me.txtMentionType.LabelWidth = 100
        Me.txtMentionType.Location = New System.Drawing.Point(6, 51)
        Me.txtMentionType.MarkForeColor = System.Drawing.Color.Red
        Me.txtMentionType.MarkText = ""
        Me.txtMentionType.MarkWidth = 9
        Me.txtMentionType.MaxLength = 0
        Me.txtMentionType.MaxValue = 0!
        Me.txtMentionType.MinValue = 0!
        Me.txtMentionType.Name = "txtMentionType"
        Me.txtMentionType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionType.NoteForeColor = System.Drawing.Color.Black
        Me.txtMentionType.NoteLeftIndent = 2
        Me.txtMentionType.NoteText = ""
        Me.txtMentionType.NoteVisible = False
        Me.txtMentionType.NoteWidth = 50
        Me.txtMentionType.Size = New System.Drawing.Size(176, 25)
        Me.txtMentionType.TabIndex = 20
        Me.txtMentionType.TextFormat = ""
        Me.txtMentionType.TextMultiLine = False
        Me.txtMentionType.TextWidth = 70
        '
        'txtMentionName
        '
        Me.txtMentionName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtMentionName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMentionName.EditorForeColor = System.Drawing.Color.Black
        Me.txtMentionName.EditorLocked = False
        Me.txtMentionName.EditorMultiLine = False
        Me.txtMentionName.EditorText = ""
        Me.txtMentionName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMentionName.EditorValue = ""
        Me.txtMentionName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMentionName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionName.LabelForeColor = System.Drawing.Color.Black
        Me.txtMentionName.LabelText = "MentionName"
        Me.txtMentionName.LabelVisible = True
        Me.txtMentionName.LabelWidth = 100
        Me.txtMentionName.Location = New System.Drawing.Point(6, 23)
        Me.txtMentionName.MarkForeColor = System.Drawing.Color.Red
        Me.txtMentionName.MarkText = ""
        Me.txtMentionName.MarkWidth = 9
        Me.txtMentionName.MaxLength = 0
        Me.txtMentionName.MaxValue = 0!
        Me.txtMentionName.MinValue = 0!
        Me.txtMentionName.Name = "txtMentionName"
        Me.txtMentionName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionName.NoteForeColor = System.Drawing.Color.Black
        Me.txtMentionName.NoteLeftIndent = 2
        Me.txtMentionName.NoteText = ""
        Me.txtMentionName.NoteVisible = False
        Me.txtMentionName.NoteWidth = 50
        Me.txtMentionName.Size = New System.Drawing.Size(259, 25)
        Me.txtMentionName.TabIndex = 15
        Me.txtMentionName.TextFormat = ""
        Me.txtMentionName.TextMultiLine = False
        Me.txtMentionName.TextWidth = 200
        '
        'txtDeductFromTotal
        '
        Me.txtDeductFromTotal.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtDeductFromTotal.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDeductFromTotal.EditorForeColor = System.Drawing.Color.Black
        Me.txtDeductFromTotal.EditorLocked = False
        Me.txtDeductFromTotal.EditorMultiLine = False
        Me.txtDeductFromTotal.EditorText = "DeductFromTotal"
        Me.txtDeductFromTotal.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtDeductFromTotal.EditorValue = 0
        Me.txtDeductFromTotal.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtDeductFromTotal.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductFromTotal.LabelForeColor = System.Drawing.Color.Black
        Me.txtDeductFromTotal.LabelText = "DeductFromTotal"
        Me.txtDeductFromTotal.LabelVisible = False
        Me.txtDeductFromTotal.LabelWidth = 100
        Me.txtDeductFromTotal.Location = New System.Drawing.Point(300, 17)
        Me.txtDeductFromTotal.MarkForeColor = System.Drawing.Color.Red
        Me.txtDeductFromTotal.MarkText = ""
        Me.txtDeductFromTotal.MarkWidth = 9
        Me.txtDeductFromTotal.MaxLength = 0
        Me.txtDeductFromTotal.MaxValue = 0!
        Me.txtDeductFromTotal.MinValue = 0!
        Me.txtDeductFromTotal.Name = "txtDeductFromTotal"
        Me.txtDeductFromTotal.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductFromTotal.NoteForeColor = System.Drawing.Color.Black
        Me.txtDeductFromTotal.NoteLeftIndent = 2
        Me.txtDeductFromTotal.NoteText = ""
        Me.txtDeductFromTotal.NoteVisible = False
        Me.txtDeductFromTotal.NoteWidth = 50
        Me.txtDeductFromTotal.Size = New System.Drawing.Size(301, 28)
        Me.txtDeductFromTotal.TabIndex = 16
        Me.txtDeductFromTotal.TextFormat = ""
        Me.txtDeductFromTotal.TextMultiLine = False
        Me.txtDeductFromTotal.TextWidth = 200
        '
        'btnAddProductMention
        '
        Me.btnAddProductMention.Location = New System.Drawing.Point(620, 46)
        Me.btnAddProductMention.Name = "btnAddProductMention"
        Me.btnAddProductMention.Size = New System.Drawing.Size(78, 28)
        Me.btnAddProductMention.TabIndex = 18
        Me.btnAddProductMention.TabStop = False
        Me.btnAddProductMention.Text = "增加"
        Me.btnAddProductMention.UseVisualStyleBackColor = True
        '
        'grdProductMention
        '
        Me.grdProductMention.AllowDrop = True
        Me.grdProductMention.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdProductMention.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdProductMention.CurrentColumnIndex = -1
        Me.grdProductMention.CurrentRowIndex = -1
        Me.grdProductMention.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdProductMention.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grdProductMention.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdProductMention.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdProductMention.GridID = "NetGrid2"
        Me.grdProductMention.ImageList = Nothing
        Me.grdProductMention.Location = New System.Drawing.Point(3, 82)
        Me.grdProductMention.Margin = New System.Windows.Forms.Padding(1)
        Me.grdProductMention.Name = "grdProductMention"
        Me.grdProductMention.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdProductMention.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdProductMention.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grdProductMention.Size = New System.Drawing.Size(705, 128)
        Me.grdProductMention.StopValidateGrid = False
        Me.grdProductMention.TabIndex = 19
        Me.grdProductMention.TabStop = False
        Me.grdProductMention.Zoom = 1.0!
        '
        'txtMentionValue
        '
        Me.txtMentionValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtMentionValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMentionValue.EditorForeColor = System.Drawing.Color.Black
        Me.txtMentionValue.EditorLocked = False
        Me.txtMentionValue.EditorMultiLine = False
        Me.txtMentionValue.EditorText = ""
        Me.txtMentionValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMentionValue.EditorValue = ""
        Me.txtMentionValue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.number
        Me.txtMentionValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtMentionValue.LabelText = "MentionValue"
        Me.txtMentionValue.LabelVisible = True
        Me.txtMentionValue.LabelWidth = 110
        Me.txtMentionValue.Location = New System.Drawing.Point(188, 51)
        Me.txtMentionValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtMentionValue.MarkText = ""
        Me.txtMentionValue.MarkWidth = 9
        Me.txtMentionValue.MaxLength = 0
        Me.txtMentionValue.MaxValue = 0!
        Me.txtMentionValue.MinValue = 0!
        Me.txtMentionValue.Name = "txtMentionValue"
        Me.txtMentionValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionValue.NoteForeColor = System.Drawing.Color.Black
        Me.txtMentionValue.NoteLeftIndent = 2
        Me.txtMentionValue.NoteText = ""
        Me.txtMentionValue.NoteVisible = False
        Me.txtMentionValue.NoteWidth = 50
        Me.txtMentionValue.Size = New System.Drawing.Size(206, 25)
        Me.txtMentionValue.TabIndex = 17
        Me.txtMentionValue.TextFormat = ""
        Me.txtMentionValue.TextMultiLine = False
        Me.txtMentionValue.TextWidth = 70
        '
        'tabPageExpand
        '
        Me.tabPageExpand.Location = New System.Drawing.Point(4, 22)
        Me.tabPageExpand.Name = "tabPageExpand"
        Me.tabPageExpand.Size = New System.Drawing.Size(763, 636)
        Me.tabPageExpand.TabIndex = 3
        Me.tabPageExpand.Text = "扩展信息"
        Me.tabPageExpand.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.txtABC)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSpecification)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtProductInventory)
        Me.GroupBox1.Controls.Add(Me.txtPhotoFileID)
        Me.GroupBox1.Controls.Add(Me.btnUnitID)
        Me.GroupBox1.Controls.Add(Me.btnCategoryID)
        Me.GroupBox1.Controls.Add(Me.txtProductCode)
        Me.GroupBox1.Controls.Add(Me.txtProductName)
        Me.GroupBox1.Controls.Add(Me.txtUnitID)
        Me.GroupBox1.Controls.Add(Me.txtSafetyStockLevel)
        Me.GroupBox1.Controls.Add(Me.txtProductNote)
        Me.GroupBox1.Controls.Add(Me.txtCategoryID)
        Me.GroupBox1.Controls.Add(Me.txtShortCut)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(757, 365)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "消费项目"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtSalePrice1)
        Me.GroupBox3.Controls.Add(Me.txtSalePrice2)
        Me.GroupBox3.Controls.Add(Me.txtPurchasePrice)
        Me.GroupBox3.Controls.Add(Me.txtSalePrice)
        Me.GroupBox3.Location = New System.Drawing.Point(25, 146)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(315, 137)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        '
        'txtSalePrice1
        '
        Me.txtSalePrice1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtSalePrice1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSalePrice1.EditorForeColor = System.Drawing.Color.Black
        Me.txtSalePrice1.EditorLocked = False
        Me.txtSalePrice1.EditorMultiLine = False
        Me.txtSalePrice1.EditorText = ""
        Me.txtSalePrice1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSalePrice1.EditorValue = ""
        Me.txtSalePrice1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSalePrice1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePrice1.LabelForeColor = System.Drawing.Color.Black
        Me.txtSalePrice1.LabelText = "txtSalePrice1"
        Me.txtSalePrice1.LabelVisible = True
        Me.txtSalePrice1.LabelWidth = 100
        Me.txtSalePrice1.Location = New System.Drawing.Point(-1, 77)
        Me.txtSalePrice1.MarkForeColor = System.Drawing.Color.Red
        Me.txtSalePrice1.MarkText = ""
        Me.txtSalePrice1.MarkWidth = 9
        Me.txtSalePrice1.MaxLength = 0
        Me.txtSalePrice1.MaxValue = 0!
        Me.txtSalePrice1.MinValue = 0!
        Me.txtSalePrice1.Name = "txtSalePrice1"
        Me.txtSalePrice1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePrice1.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalePrice1.NoteLeftIndent = 2
        Me.txtSalePrice1.NoteText = ""
        Me.txtSalePrice1.NoteVisible = False
        Me.txtSalePrice1.NoteWidth = 50
        Me.txtSalePrice1.Size = New System.Drawing.Size(301, 25)
        Me.txtSalePrice1.TabIndex = 8
        Me.txtSalePrice1.TextFormat = ""
        Me.txtSalePrice1.TextMultiLine = False
        Me.txtSalePrice1.TextWidth = 200
        '
        'txtSalePrice2
        '
        Me.txtSalePrice2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtSalePrice2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSalePrice2.EditorForeColor = System.Drawing.Color.Black
        Me.txtSalePrice2.EditorLocked = False
        Me.txtSalePrice2.EditorMultiLine = False
        Me.txtSalePrice2.EditorText = ""
        Me.txtSalePrice2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSalePrice2.EditorValue = ""
        Me.txtSalePrice2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSalePrice2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePrice2.LabelForeColor = System.Drawing.Color.Black
        Me.txtSalePrice2.LabelText = "txtSalePrice2"
        Me.txtSalePrice2.LabelVisible = True
        Me.txtSalePrice2.LabelWidth = 100
        Me.txtSalePrice2.Location = New System.Drawing.Point(-1, 108)
        Me.txtSalePrice2.MarkForeColor = System.Drawing.Color.Red
        Me.txtSalePrice2.MarkText = ""
        Me.txtSalePrice2.MarkWidth = 9
        Me.txtSalePrice2.MaxLength = 0
        Me.txtSalePrice2.MaxValue = 0!
        Me.txtSalePrice2.MinValue = 0!
        Me.txtSalePrice2.Name = "txtSalePrice2"
        Me.txtSalePrice2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePrice2.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalePrice2.NoteLeftIndent = 2
        Me.txtSalePrice2.NoteText = ""
        Me.txtSalePrice2.NoteVisible = False
        Me.txtSalePrice2.NoteWidth = 50
        Me.txtSalePrice2.Size = New System.Drawing.Size(301, 25)
        Me.txtSalePrice2.TabIndex = 9
        Me.txtSalePrice2.TextFormat = ""
        Me.txtSalePrice2.TextMultiLine = False
        Me.txtSalePrice2.TextWidth = 200
        '
        'txtPurchasePrice
        '
        Me.txtPurchasePrice.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtPurchasePrice.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPurchasePrice.EditorForeColor = System.Drawing.Color.Black
        Me.txtPurchasePrice.EditorLocked = False
        Me.txtPurchasePrice.EditorMultiLine = False
        Me.txtPurchasePrice.EditorText = ""
        Me.txtPurchasePrice.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPurchasePrice.EditorValue = ""
        Me.txtPurchasePrice.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPurchasePrice.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPurchasePrice.LabelForeColor = System.Drawing.Color.Black
        Me.txtPurchasePrice.LabelText = "txtPurchasePrice"
        Me.txtPurchasePrice.LabelVisible = True
        Me.txtPurchasePrice.LabelWidth = 100
        Me.txtPurchasePrice.Location = New System.Drawing.Point(1, 15)
        Me.txtPurchasePrice.MarkForeColor = System.Drawing.Color.Red
        Me.txtPurchasePrice.MarkText = ""
        Me.txtPurchasePrice.MarkWidth = 9
        Me.txtPurchasePrice.MaxLength = 0
        Me.txtPurchasePrice.MaxValue = 0!
        Me.txtPurchasePrice.MinValue = 0!
        Me.txtPurchasePrice.Name = "txtPurchasePrice"
        Me.txtPurchasePrice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPurchasePrice.NoteForeColor = System.Drawing.Color.Black
        Me.txtPurchasePrice.NoteLeftIndent = 2
        Me.txtPurchasePrice.NoteText = ""
        Me.txtPurchasePrice.NoteVisible = False
        Me.txtPurchasePrice.NoteWidth = 50
        Me.txtPurchasePrice.Size = New System.Drawing.Size(301, 25)
        Me.txtPurchasePrice.TabIndex = 6
        Me.txtPurchasePrice.TextFormat = ""
        Me.txtPurchasePrice.TextMultiLine = False
        Me.txtPurchasePrice.TextWidth = 200
        '
        'txtSalePrice
        '
        Me.txtSalePrice.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtSalePrice.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSalePrice.EditorForeColor = System.Drawing.Color.Black
        Me.txtSalePrice.EditorLocked = False
        Me.txtSalePrice.EditorMultiLine = False
        Me.txtSalePrice.EditorText = ""
        Me.txtSalePrice.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSalePrice.EditorValue = ""
        Me.txtSalePrice.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSalePrice.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePrice.LabelForeColor = System.Drawing.Color.Black
        Me.txtSalePrice.LabelText = "txtSalePrice"
        Me.txtSalePrice.LabelVisible = True
        Me.txtSalePrice.LabelWidth = 100
        Me.txtSalePrice.Location = New System.Drawing.Point(0, 46)
        Me.txtSalePrice.MarkForeColor = System.Drawing.Color.Red
        Me.txtSalePrice.MarkText = ""
        Me.txtSalePrice.MarkWidth = 9
        Me.txtSalePrice.MaxLength = 0
        Me.txtSalePrice.MaxValue = 0!
        Me.txtSalePrice.MinValue = 0!
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePrice.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalePrice.NoteLeftIndent = 2
        Me.txtSalePrice.NoteText = ""
        Me.txtSalePrice.NoteVisible = False
        Me.txtSalePrice.NoteWidth = 50
        Me.txtSalePrice.Size = New System.Drawing.Size(301, 25)
        Me.txtSalePrice.TabIndex = 7
        Me.txtSalePrice.TextFormat = ""
        Me.txtSalePrice.TextMultiLine = False
        Me.txtSalePrice.TextWidth = 200
        '
        'txtABC
        '
        Me.txtABC.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtABC.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtABC.EditorForeColor = System.Drawing.Color.Black
        Me.txtABC.EditorLocked = False
        Me.txtABC.EditorMultiLine = False
        Me.txtABC.EditorText = ""
        Me.txtABC.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtABC.EditorValue = ""
        Me.txtABC.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtABC.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtABC.LabelForeColor = System.Drawing.Color.Black
        Me.txtABC.LabelText = "txtABC"
        Me.txtABC.LabelVisible = True
        Me.txtABC.LabelWidth = 100
        Me.txtABC.Location = New System.Drawing.Point(26, 116)
        Me.txtABC.MarkForeColor = System.Drawing.Color.Red
        Me.txtABC.MarkText = ""
        Me.txtABC.MarkWidth = 9
        Me.txtABC.MaxLength = 0
        Me.txtABC.MaxValue = 0!
        Me.txtABC.MinValue = 0!
        Me.txtABC.Name = "txtABC"
        Me.txtABC.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtABC.NoteForeColor = System.Drawing.Color.Black
        Me.txtABC.NoteLeftIndent = 2
        Me.txtABC.NoteText = ""
        Me.txtABC.NoteVisible = False
        Me.txtABC.NoteWidth = 50
        Me.txtABC.Size = New System.Drawing.Size(301, 25)
        Me.txtABC.TabIndex = 4
        Me.txtABC.TextFormat = ""
        Me.txtABC.TextMultiLine = False
        Me.txtABC.TextWidth = 200
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(381, 182)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 26)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "图片尺寸" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "不要过大"
        '
        'txtSpecification
        '
        Me.txtSpecification.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtSpecification.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSpecification.EditorForeColor = System.Drawing.Color.Black
        Me.txtSpecification.EditorLocked = False
        Me.txtSpecification.EditorMultiLine = False
        Me.txtSpecification.EditorText = ""
        Me.txtSpecification.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSpecification.EditorValue = ""
        Me.txtSpecification.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSpecification.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSpecification.LabelForeColor = System.Drawing.Color.Black
        Me.txtSpecification.LabelText = "Specification"
        Me.txtSpecification.LabelVisible = True
        Me.txtSpecification.LabelWidth = 100
        Me.txtSpecification.Location = New System.Drawing.Point(26, 54)
        Me.txtSpecification.MarkForeColor = System.Drawing.Color.Red
        Me.txtSpecification.MarkText = ""
        Me.txtSpecification.MarkWidth = 9
        Me.txtSpecification.MaxLength = 0
        Me.txtSpecification.MaxValue = 0!
        Me.txtSpecification.MinValue = 0!
        Me.txtSpecification.Name = "txtSpecification"
        Me.txtSpecification.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSpecification.NoteForeColor = System.Drawing.Color.Black
        Me.txtSpecification.NoteLeftIndent = 2
        Me.txtSpecification.NoteText = ""
        Me.txtSpecification.NoteVisible = False
        Me.txtSpecification.NoteWidth = 50
        Me.txtSpecification.Size = New System.Drawing.Size(301, 25)
        Me.txtSpecification.TabIndex = 13
        Me.txtSpecification.TextFormat = ""
        Me.txtSpecification.TextMultiLine = False
        Me.txtSpecification.TextWidth = 200
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(381, 161)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 126
        Me.Label1.Text = "产品图片："
        '
        'txtProductInventory
        '
        Me.txtProductInventory.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtProductInventory.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductInventory.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductInventory.EditorLocked = False
        Me.txtProductInventory.EditorMultiLine = False
        Me.txtProductInventory.EditorText = ""
        Me.txtProductInventory.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductInventory.EditorValue = ""
        Me.txtProductInventory.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtProductInventory.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductInventory.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductInventory.LabelText = "库存数量:"
        Me.txtProductInventory.LabelVisible = True
        Me.txtProductInventory.LabelWidth = 100
        Me.txtProductInventory.Location = New System.Drawing.Point(368, 298)
        Me.txtProductInventory.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductInventory.MarkText = ""
        Me.txtProductInventory.MarkWidth = 9
        Me.txtProductInventory.MaxLength = 0
        Me.txtProductInventory.MaxValue = 0!
        Me.txtProductInventory.MinValue = 0!
        Me.txtProductInventory.Name = "txtProductInventory"
        Me.txtProductInventory.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductInventory.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductInventory.NoteLeftIndent = 2
        Me.txtProductInventory.NoteText = ""
        Me.txtProductInventory.NoteVisible = False
        Me.txtProductInventory.NoteWidth = 50
        Me.txtProductInventory.Size = New System.Drawing.Size(301, 25)
        Me.txtProductInventory.TabIndex = 130
        Me.txtProductInventory.TextFormat = ""
        Me.txtProductInventory.TextMultiLine = False
        Me.txtProductInventory.TextWidth = 200
        '
        'txtPhotoFileID
        '
        Me.txtPhotoFileID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhotoFileID.DataChanged = False
        Me.txtPhotoFileID.FileID = CType(0, Long)
        Me.txtPhotoFileID.Image = Nothing
        Me.txtPhotoFileID.Location = New System.Drawing.Point(482, 116)
        Me.txtPhotoFileID.Name = "txtPhotoFileID"
        Me.txtPhotoFileID.Size = New System.Drawing.Size(187, 167)
        Me.txtPhotoFileID.TabIndex = 125
        Me.txtPhotoFileID.TabStop = False
        '
        'btnUnitID
        '
        Me.btnUnitID.AutoSize = True
        Me.btnUnitID.CausesValidation = False
        Me.btnUnitID.Location = New System.Drawing.Point(668, 91)
        Me.btnUnitID.Name = "btnUnitID"
        Me.btnUnitID.Size = New System.Drawing.Size(31, 13)
        Me.btnUnitID.TabIndex = 129
        Me.btnUnitID.TabStop = True
        Me.btnUnitID.Text = "设置"
        '
        'btnCategoryID
        '
        Me.btnCategoryID.AutoSize = True
        Me.btnCategoryID.CausesValidation = False
        Me.btnCategoryID.Location = New System.Drawing.Point(326, 91)
        Me.btnCategoryID.Name = "btnCategoryID"
        Me.btnCategoryID.Size = New System.Drawing.Size(31, 13)
        Me.btnCategoryID.TabIndex = 128
        Me.btnCategoryID.TabStop = True
        Me.btnCategoryID.Text = "设置"
        '
        'txtProductCode
        '
        Me.txtProductCode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtProductCode.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductCode.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductCode.EditorLocked = False
        Me.txtProductCode.EditorMultiLine = False
        Me.txtProductCode.EditorText = ""
        Me.txtProductCode.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductCode.EditorValue = ""
        Me.txtProductCode.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtProductCode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductCode.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductCode.LabelText = "txtProductCode"
        Me.txtProductCode.LabelVisible = True
        Me.txtProductCode.LabelWidth = 100
        Me.txtProductCode.Location = New System.Drawing.Point(26, 23)
        Me.txtProductCode.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductCode.MarkText = ""
        Me.txtProductCode.MarkWidth = 9
        Me.txtProductCode.MaxLength = 0
        Me.txtProductCode.MaxValue = 0!
        Me.txtProductCode.MinValue = 0!
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductCode.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductCode.NoteLeftIndent = 2
        Me.txtProductCode.NoteText = ""
        Me.txtProductCode.NoteVisible = False
        Me.txtProductCode.NoteWidth = 50
        Me.txtProductCode.Size = New System.Drawing.Size(301, 25)
        Me.txtProductCode.TabIndex = 0
        Me.txtProductCode.TextFormat = ""
        Me.txtProductCode.TextMultiLine = False
        Me.txtProductCode.TextWidth = 200
        '
        'txtProductName
        '
        Me.txtProductName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtProductName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductName.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductName.EditorLocked = False
        Me.txtProductName.EditorMultiLine = False
        Me.txtProductName.EditorText = ""
        Me.txtProductName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductName.EditorValue = ""
        Me.txtProductName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtProductName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductName.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductName.LabelText = "txtProductName"
        Me.txtProductName.LabelVisible = True
        Me.txtProductName.LabelWidth = 100
        Me.txtProductName.Location = New System.Drawing.Point(368, 23)
        Me.txtProductName.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductName.MarkText = ""
        Me.txtProductName.MarkWidth = 9
        Me.txtProductName.MaxLength = 0
        Me.txtProductName.MaxValue = 0!
        Me.txtProductName.MinValue = 0!
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductName.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductName.NoteLeftIndent = 2
        Me.txtProductName.NoteText = ""
        Me.txtProductName.NoteVisible = False
        Me.txtProductName.NoteWidth = 50
        Me.txtProductName.Size = New System.Drawing.Size(301, 25)
        Me.txtProductName.TabIndex = 1
        Me.txtProductName.TextFormat = ""
        Me.txtProductName.TextMultiLine = False
        Me.txtProductName.TextWidth = 200
        '
        'txtUnitID
        '
        Me.txtUnitID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtUnitID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtUnitID.EditorForeColor = System.Drawing.Color.Black
        Me.txtUnitID.EditorLocked = False
        Me.txtUnitID.EditorMultiLine = False
        Me.txtUnitID.EditorText = ""
        Me.txtUnitID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtUnitID.EditorValue = ""
        Me.txtUnitID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtUnitID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnitID.LabelForeColor = System.Drawing.Color.Black
        Me.txtUnitID.LabelText = "txtUnitID"
        Me.txtUnitID.LabelVisible = True
        Me.txtUnitID.LabelWidth = 100
        Me.txtUnitID.Location = New System.Drawing.Point(368, 85)
        Me.txtUnitID.MarkForeColor = System.Drawing.Color.Red
        Me.txtUnitID.MarkText = ""
        Me.txtUnitID.MarkWidth = 9
        Me.txtUnitID.MaxLength = 0
        Me.txtUnitID.MaxValue = 0!
        Me.txtUnitID.MinValue = 0!
        Me.txtUnitID.Name = "txtUnitID"
        Me.txtUnitID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnitID.NoteForeColor = System.Drawing.Color.Black
        Me.txtUnitID.NoteLeftIndent = 2
        Me.txtUnitID.NoteText = ""
        Me.txtUnitID.NoteVisible = False
        Me.txtUnitID.NoteWidth = 50
        Me.txtUnitID.Size = New System.Drawing.Size(301, 25)
        Me.txtUnitID.TabIndex = 5
        Me.txtUnitID.TextFormat = ""
        Me.txtUnitID.TextMultiLine = False
        Me.txtUnitID.TextWidth = 200
        '
        'txtSafetyStockLevel
        '
        Me.txtSafetyStockLevel.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtSafetyStockLevel.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSafetyStockLevel.EditorForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevel.EditorLocked = False
        Me.txtSafetyStockLevel.EditorMultiLine = False
        Me.txtSafetyStockLevel.EditorText = ""
        Me.txtSafetyStockLevel.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSafetyStockLevel.EditorValue = ""
        Me.txtSafetyStockLevel.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSafetyStockLevel.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSafetyStockLevel.LabelForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevel.LabelText = "txtSafetyStockLevel"
        Me.txtSafetyStockLevel.LabelVisible = True
        Me.txtSafetyStockLevel.LabelWidth = 100
        Me.txtSafetyStockLevel.Location = New System.Drawing.Point(24, 298)
        Me.txtSafetyStockLevel.MarkForeColor = System.Drawing.Color.Red
        Me.txtSafetyStockLevel.MarkText = ""
        Me.txtSafetyStockLevel.MarkWidth = 9
        Me.txtSafetyStockLevel.MaxLength = 0
        Me.txtSafetyStockLevel.MaxValue = 0!
        Me.txtSafetyStockLevel.MinValue = 0!
        Me.txtSafetyStockLevel.Name = "txtSafetyStockLevel"
        Me.txtSafetyStockLevel.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSafetyStockLevel.NoteForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevel.NoteLeftIndent = 2
        Me.txtSafetyStockLevel.NoteText = ""
        Me.txtSafetyStockLevel.NoteVisible = False
        Me.txtSafetyStockLevel.NoteWidth = 50
        Me.txtSafetyStockLevel.Size = New System.Drawing.Size(301, 25)
        Me.txtSafetyStockLevel.TabIndex = 8
        Me.txtSafetyStockLevel.TextFormat = ""
        Me.txtSafetyStockLevel.TextMultiLine = False
        Me.txtSafetyStockLevel.TextWidth = 200
        '
        'txtProductNote
        '
        Me.txtProductNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtProductNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductNote.EditorLocked = False
        Me.txtProductNote.EditorMultiLine = False
        Me.txtProductNote.EditorText = ""
        Me.txtProductNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductNote.EditorValue = ""
        Me.txtProductNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtProductNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductNote.LabelText = "ProductNote"
        Me.txtProductNote.LabelVisible = True
        Me.txtProductNote.LabelWidth = 100
        Me.txtProductNote.Location = New System.Drawing.Point(24, 329)
        Me.txtProductNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductNote.MarkText = ""
        Me.txtProductNote.MarkWidth = 9
        Me.txtProductNote.MaxLength = 0
        Me.txtProductNote.MaxValue = 0!
        Me.txtProductNote.MinValue = 0!
        Me.txtProductNote.Name = "txtProductNote"
        Me.txtProductNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductNote.NoteLeftIndent = 2
        Me.txtProductNote.NoteText = ""
        Me.txtProductNote.NoteVisible = False
        Me.txtProductNote.NoteWidth = 50
        Me.txtProductNote.Size = New System.Drawing.Size(645, 25)
        Me.txtProductNote.TabIndex = 9
        Me.txtProductNote.TextFormat = ""
        Me.txtProductNote.TextMultiLine = False
        Me.txtProductNote.TextWidth = 200
        '
        'txtCategoryID
        '
        Me.txtCategoryID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtCategoryID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCategoryID.EditorForeColor = System.Drawing.Color.Black
        Me.txtCategoryID.EditorLocked = False
        Me.txtCategoryID.EditorMultiLine = False
        Me.txtCategoryID.EditorText = ""
        Me.txtCategoryID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtCategoryID.EditorValue = ""
        Me.txtCategoryID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCategoryID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryID.LabelForeColor = System.Drawing.Color.Black
        Me.txtCategoryID.LabelText = "txtCategoryID"
        Me.txtCategoryID.LabelVisible = True
        Me.txtCategoryID.LabelWidth = 100
        Me.txtCategoryID.Location = New System.Drawing.Point(26, 85)
        Me.txtCategoryID.MarkForeColor = System.Drawing.Color.Red
        Me.txtCategoryID.MarkText = ""
        Me.txtCategoryID.MarkWidth = 9
        Me.txtCategoryID.MaxLength = 0
        Me.txtCategoryID.MaxValue = 0!
        Me.txtCategoryID.MinValue = 0!
        Me.txtCategoryID.Name = "txtCategoryID"
        Me.txtCategoryID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryID.NoteForeColor = System.Drawing.Color.Black
        Me.txtCategoryID.NoteLeftIndent = 2
        Me.txtCategoryID.NoteText = ""
        Me.txtCategoryID.NoteVisible = False
        Me.txtCategoryID.NoteWidth = 50
        Me.txtCategoryID.Size = New System.Drawing.Size(301, 25)
        Me.txtCategoryID.TabIndex = 2
        Me.txtCategoryID.TextFormat = ""
        Me.txtCategoryID.TextMultiLine = False
        Me.txtCategoryID.TextWidth = 200
        '
        'txtShortCut
        '
        Me.txtShortCut.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.none
        Me.txtShortCut.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShortCut.EditorForeColor = System.Drawing.Color.Black
        Me.txtShortCut.EditorLocked = False
        Me.txtShortCut.EditorMultiLine = False
        Me.txtShortCut.EditorText = ""
        Me.txtShortCut.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtShortCut.EditorValue = ""
        Me.txtShortCut.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShortCut.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShortCut.LabelForeColor = System.Drawing.Color.Black
        Me.txtShortCut.LabelText = "txtShortCut"
        Me.txtShortCut.LabelVisible = True
        Me.txtShortCut.LabelWidth = 100
        Me.txtShortCut.Location = New System.Drawing.Point(368, 54)
        Me.txtShortCut.MarkForeColor = System.Drawing.Color.Red
        Me.txtShortCut.MarkText = ""
        Me.txtShortCut.MarkWidth = 9
        Me.txtShortCut.MaxLength = 0
        Me.txtShortCut.MaxValue = 0!
        Me.txtShortCut.MinValue = 0!
        Me.txtShortCut.Name = "txtShortCut"
        Me.txtShortCut.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShortCut.NoteForeColor = System.Drawing.Color.Black
        Me.txtShortCut.NoteLeftIndent = 2
        Me.txtShortCut.NoteText = ""
        Me.txtShortCut.NoteVisible = False
        Me.txtShortCut.NoteWidth = 50
        Me.txtShortCut.Size = New System.Drawing.Size(301, 25)
        Me.txtShortCut.TabIndex = 3
        Me.txtShortCut.TextFormat = ""
        Me.txtShortCut.TextMultiLine = False
        Me.txtShortCut.TextWidth = 200
        '
        'frmProductViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 662)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmProductViewer"
        Me.TabText = "产品信息"
        Me.Text = "查看产品信息"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBoxSpecial.ResumeLayout(False)
        Me.tabPageMultiMention.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxSpecial As System.Windows.Forms.GroupBox
    Friend WithEvents txtSP_IsSpecialProduct As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSP_SpecialPrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSP_AllowScore As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSP_AllowDiscount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents tabPageMultiMention As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMentionValue2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDeductFromTotal As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnAddProductMention As System.Windows.Forms.Button
    Friend WithEvents grdProductMention As beldeLio.NetGrid
    Friend WithEvents txtMentionValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents tabPageExpand As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSalePrice1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSalePrice2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPurchasePrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSalePrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtABC As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSpecification As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProductInventory As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPhotoFileID As lbDataAccessHelper.lbnDataAccess.CtlPictureBox
    Friend WithEvents btnUnitID As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCategoryID As System.Windows.Forms.LinkLabel
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtUnitID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSafetyStockLevel As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCategoryID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShortCut As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
