Partial Class frmProductSearchList
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanelTop = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.txtPurchasePriceTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPurchasePrice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtUnitID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.txtSafetyStockLevelTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtSafetyStockLevel = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCategoryID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.txtSalePriceTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtSalePrice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtABC = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtState = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShortCut = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtSP_IsSpecialProduct = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.tabPageExpand = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanelMid = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanelMid2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtOrderDate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredScoreQtyTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredScoreQtyFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQtyOrderedTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMentionMoneyTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMentionMoneyFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQtyOrderedFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAmountDiscountFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAmountDiscountTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQtyRejectedFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQtyRejectedTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtRejectedAmountFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtRejectedAmountTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.txtInsert_DateRecent = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtUnConsumedDays = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grd = New beldeLio.NetGrid
        Me.btnSaveAndSerch = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanelTop.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanelMid.SuspendLayout()
        Me.TableLayoutPanelMid2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(730, 497)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(722, 472)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "搜索条件"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 279.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(716, 466)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.tabPageExpand)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(3, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(710, 273)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanelTop)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(702, 248)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "基本信息"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelTop
        '
        Me.TableLayoutPanelTop.ColumnCount = 2
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanelTop.Controls.Add(Me.TableLayoutPanel6, 1, 4)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtProductName, 1, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtProductCode, 0, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtUnitID, 0, 3)
        Me.TableLayoutPanelTop.Controls.Add(Me.TableLayoutPanel5, 1, 3)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtCategoryID, 0, 1)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtProductNote, 0, 5)
        Me.TableLayoutPanelTop.Controls.Add(Me.TableLayoutPanel4, 1, 5)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtABC, 0, 2)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtState, 1, 2)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtShortCut, 1, 1)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtSP_IsSpecialProduct, 0, 4)
        Me.TableLayoutPanelTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelTop.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanelTop.Name = "TableLayoutPanelTop"
        Me.TableLayoutPanelTop.RowCount = 6
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanelTop.Size = New System.Drawing.Size(696, 242)
        Me.TableLayoutPanelTop.TabIndex = 174
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 159.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.txtPurchasePriceTo, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtPurchasePrice, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(279, 119)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(416, 32)
        Me.TableLayoutPanel6.TabIndex = 106
        '
        'txtPurchasePriceTo
        '
        Me.txtPurchasePriceTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPurchasePriceTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPurchasePriceTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtPurchasePriceTo.EditorLocked = False
        Me.txtPurchasePriceTo.EditorMultiLine = False
        Me.txtPurchasePriceTo.EditorText = ""
        Me.txtPurchasePriceTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPurchasePriceTo.EditorValue = ""
        Me.txtPurchasePriceTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPurchasePriceTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPurchasePriceTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtPurchasePriceTo.LabelText = "--"
        Me.txtPurchasePriceTo.LabelVisible = True
        Me.txtPurchasePriceTo.LabelWidth = 30
        Me.txtPurchasePriceTo.Location = New System.Drawing.Point(258, 1)
        Me.txtPurchasePriceTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtPurchasePriceTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtPurchasePriceTo.MarkText = ""
        Me.txtPurchasePriceTo.MarkWidth = 11
        Me.txtPurchasePriceTo.MaxLength = 0
        Me.txtPurchasePriceTo.Name = "txtPurchasePriceTo"
        Me.txtPurchasePriceTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPurchasePriceTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtPurchasePriceTo.NoteLeftIndent = 2
        Me.txtPurchasePriceTo.NoteText = ""
        Me.txtPurchasePriceTo.NoteVisible = False
        Me.txtPurchasePriceTo.NoteWidth = 50
        Me.txtPurchasePriceTo.Size = New System.Drawing.Size(157, 30)
        Me.txtPurchasePriceTo.TabIndex = 107
        Me.txtPurchasePriceTo.TextFormat = ""
        Me.txtPurchasePriceTo.TextMultiLine = False
        Me.txtPurchasePriceTo.TextWidth = 200
        '
        'txtPurchasePrice
        '
        Me.txtPurchasePrice.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPurchasePrice.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtPurchasePrice.Location = New System.Drawing.Point(3, 3)
        Me.txtPurchasePrice.MarkForeColor = System.Drawing.Color.Red
        Me.txtPurchasePrice.MarkText = ""
        Me.txtPurchasePrice.MarkWidth = 11
        Me.txtPurchasePrice.MaxLength = 0
        Me.txtPurchasePrice.Name = "txtPurchasePrice"
        Me.txtPurchasePrice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPurchasePrice.NoteForeColor = System.Drawing.Color.Black
        Me.txtPurchasePrice.NoteLeftIndent = 2
        Me.txtPurchasePrice.NoteText = ""
        Me.txtPurchasePrice.NoteVisible = False
        Me.txtPurchasePrice.NoteWidth = 50
        Me.txtPurchasePrice.Size = New System.Drawing.Size(251, 26)
        Me.txtPurchasePrice.TabIndex = 116
        Me.txtPurchasePrice.TextFormat = ""
        Me.txtPurchasePrice.TextMultiLine = False
        Me.txtPurchasePrice.TextWidth = 200
        '
        'txtProductName
        '
        Me.txtProductName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductName.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtProductName.Location = New System.Drawing.Point(281, 3)
        Me.txtProductName.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductName.MarkText = ""
        Me.txtProductName.MarkWidth = 11
        Me.txtProductName.MaxLength = 0
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductName.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductName.NoteLeftIndent = 2
        Me.txtProductName.NoteText = ""
        Me.txtProductName.NoteVisible = False
        Me.txtProductName.NoteWidth = 50
        Me.txtProductName.Size = New System.Drawing.Size(412, 22)
        Me.txtProductName.TabIndex = 177
        Me.txtProductName.TextFormat = ""
        Me.txtProductName.TextMultiLine = False
        Me.txtProductName.TextWidth = 200
        '
        'txtProductCode
        '
        Me.txtProductCode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductCode.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtProductCode.Location = New System.Drawing.Point(3, 3)
        Me.txtProductCode.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductCode.MarkText = ""
        Me.txtProductCode.MarkWidth = 11
        Me.txtProductCode.MaxLength = 0
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductCode.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductCode.NoteLeftIndent = 2
        Me.txtProductCode.NoteText = ""
        Me.txtProductCode.NoteVisible = False
        Me.txtProductCode.NoteWidth = 50
        Me.txtProductCode.Size = New System.Drawing.Size(272, 22)
        Me.txtProductCode.TabIndex = 107
        Me.txtProductCode.TextFormat = ""
        Me.txtProductCode.TextMultiLine = False
        Me.txtProductCode.TextWidth = 200
        '
        'txtUnitID
        '
        Me.txtUnitID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtUnitID.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtUnitID.Location = New System.Drawing.Point(3, 87)
        Me.txtUnitID.MarkForeColor = System.Drawing.Color.Red
        Me.txtUnitID.MarkText = ""
        Me.txtUnitID.MarkWidth = 11
        Me.txtUnitID.MaxLength = 0
        Me.txtUnitID.Name = "txtUnitID"
        Me.txtUnitID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnitID.NoteForeColor = System.Drawing.Color.Black
        Me.txtUnitID.NoteLeftIndent = 2
        Me.txtUnitID.NoteText = ""
        Me.txtUnitID.NoteVisible = False
        Me.txtUnitID.NoteWidth = 50
        Me.txtUnitID.Size = New System.Drawing.Size(272, 28)
        Me.txtUnitID.TabIndex = 115
        Me.txtUnitID.TextFormat = ""
        Me.txtUnitID.TextMultiLine = False
        Me.txtUnitID.TextWidth = 200
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 159.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.txtSafetyStockLevelTo, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtSafetyStockLevel, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(279, 85)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(416, 32)
        Me.TableLayoutPanel5.TabIndex = 105
        '
        'txtSafetyStockLevelTo
        '
        Me.txtSafetyStockLevelTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSafetyStockLevelTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSafetyStockLevelTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevelTo.EditorLocked = False
        Me.txtSafetyStockLevelTo.EditorMultiLine = False
        Me.txtSafetyStockLevelTo.EditorText = ""
        Me.txtSafetyStockLevelTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSafetyStockLevelTo.EditorValue = ""
        Me.txtSafetyStockLevelTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSafetyStockLevelTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSafetyStockLevelTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevelTo.LabelText = "--"
        Me.txtSafetyStockLevelTo.LabelVisible = True
        Me.txtSafetyStockLevelTo.LabelWidth = 30
        Me.txtSafetyStockLevelTo.Location = New System.Drawing.Point(258, 1)
        Me.txtSafetyStockLevelTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtSafetyStockLevelTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtSafetyStockLevelTo.MarkText = ""
        Me.txtSafetyStockLevelTo.MarkWidth = 11
        Me.txtSafetyStockLevelTo.MaxLength = 0
        Me.txtSafetyStockLevelTo.Name = "txtSafetyStockLevelTo"
        Me.txtSafetyStockLevelTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSafetyStockLevelTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevelTo.NoteLeftIndent = 2
        Me.txtSafetyStockLevelTo.NoteText = ""
        Me.txtSafetyStockLevelTo.NoteVisible = False
        Me.txtSafetyStockLevelTo.NoteWidth = 50
        Me.txtSafetyStockLevelTo.Size = New System.Drawing.Size(157, 30)
        Me.txtSafetyStockLevelTo.TabIndex = 108
        Me.txtSafetyStockLevelTo.TextFormat = ""
        Me.txtSafetyStockLevelTo.TextMultiLine = False
        Me.txtSafetyStockLevelTo.TextWidth = 200
        '
        'txtSafetyStockLevel
        '
        Me.txtSafetyStockLevel.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSafetyStockLevel.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtSafetyStockLevel.Location = New System.Drawing.Point(3, 3)
        Me.txtSafetyStockLevel.MarkForeColor = System.Drawing.Color.Red
        Me.txtSafetyStockLevel.MarkText = ""
        Me.txtSafetyStockLevel.MarkWidth = 11
        Me.txtSafetyStockLevel.MaxLength = 0
        Me.txtSafetyStockLevel.Name = "txtSafetyStockLevel"
        Me.txtSafetyStockLevel.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSafetyStockLevel.NoteForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevel.NoteLeftIndent = 2
        Me.txtSafetyStockLevel.NoteText = ""
        Me.txtSafetyStockLevel.NoteVisible = False
        Me.txtSafetyStockLevel.NoteWidth = 50
        Me.txtSafetyStockLevel.Size = New System.Drawing.Size(251, 26)
        Me.txtSafetyStockLevel.TabIndex = 180
        Me.txtSafetyStockLevel.TextFormat = ""
        Me.txtSafetyStockLevel.TextMultiLine = False
        Me.txtSafetyStockLevel.TextWidth = 200
        '
        'txtCategoryID
        '
        Me.txtCategoryID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCategoryID.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtCategoryID.Location = New System.Drawing.Point(3, 31)
        Me.txtCategoryID.MarkForeColor = System.Drawing.Color.Red
        Me.txtCategoryID.MarkText = ""
        Me.txtCategoryID.MarkWidth = 11
        Me.txtCategoryID.MaxLength = 0
        Me.txtCategoryID.Name = "txtCategoryID"
        Me.txtCategoryID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryID.NoteForeColor = System.Drawing.Color.Black
        Me.txtCategoryID.NoteLeftIndent = 2
        Me.txtCategoryID.NoteText = ""
        Me.txtCategoryID.NoteVisible = False
        Me.txtCategoryID.NoteWidth = 50
        Me.txtCategoryID.Size = New System.Drawing.Size(272, 22)
        Me.txtCategoryID.TabIndex = 112
        Me.txtCategoryID.TextFormat = ""
        Me.txtCategoryID.TextMultiLine = False
        Me.txtCategoryID.TextWidth = 200
        '
        'txtProductNote
        '
        Me.txtProductNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductNote.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtProductNote.Location = New System.Drawing.Point(3, 155)
        Me.txtProductNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductNote.MarkText = ""
        Me.txtProductNote.MarkWidth = 11
        Me.txtProductNote.MaxLength = 0
        Me.txtProductNote.Name = "txtProductNote"
        Me.txtProductNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductNote.NoteLeftIndent = 2
        Me.txtProductNote.NoteText = ""
        Me.txtProductNote.NoteVisible = False
        Me.txtProductNote.NoteWidth = 50
        Me.txtProductNote.Size = New System.Drawing.Size(272, 84)
        Me.txtProductNote.TabIndex = 181
        Me.txtProductNote.TextFormat = ""
        Me.txtProductNote.TextMultiLine = False
        Me.txtProductNote.TextWidth = 200
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 159.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtSalePriceTo, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSalePrice, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(279, 153)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(416, 88)
        Me.TableLayoutPanel4.TabIndex = 104
        '
        'txtSalePriceTo
        '
        Me.txtSalePriceTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSalePriceTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSalePriceTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtSalePriceTo.EditorLocked = False
        Me.txtSalePriceTo.EditorMultiLine = False
        Me.txtSalePriceTo.EditorText = ""
        Me.txtSalePriceTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSalePriceTo.EditorValue = ""
        Me.txtSalePriceTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSalePriceTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePriceTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtSalePriceTo.LabelText = "--"
        Me.txtSalePriceTo.LabelVisible = True
        Me.txtSalePriceTo.LabelWidth = 30
        Me.txtSalePriceTo.Location = New System.Drawing.Point(258, 1)
        Me.txtSalePriceTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtSalePriceTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtSalePriceTo.MarkText = ""
        Me.txtSalePriceTo.MarkWidth = 11
        Me.txtSalePriceTo.MaxLength = 0
        Me.txtSalePriceTo.Name = "txtSalePriceTo"
        Me.txtSalePriceTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePriceTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalePriceTo.NoteLeftIndent = 2
        Me.txtSalePriceTo.NoteText = ""
        Me.txtSalePriceTo.NoteVisible = False
        Me.txtSalePriceTo.NoteWidth = 50
        Me.txtSalePriceTo.Size = New System.Drawing.Size(157, 86)
        Me.txtSalePriceTo.TabIndex = 106
        Me.txtSalePriceTo.TextFormat = ""
        Me.txtSalePriceTo.TextMultiLine = False
        Me.txtSalePriceTo.TextWidth = 200
        '
        'txtSalePrice
        '
        Me.txtSalePrice.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSalePrice.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtSalePrice.Location = New System.Drawing.Point(3, 3)
        Me.txtSalePrice.MarkForeColor = System.Drawing.Color.Red
        Me.txtSalePrice.MarkText = ""
        Me.txtSalePrice.MarkWidth = 11
        Me.txtSalePrice.MaxLength = 0
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePrice.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalePrice.NoteLeftIndent = 2
        Me.txtSalePrice.NoteText = ""
        Me.txtSalePrice.NoteVisible = False
        Me.txtSalePrice.NoteWidth = 50
        Me.txtSalePrice.Size = New System.Drawing.Size(251, 82)
        Me.txtSalePrice.TabIndex = 179
        Me.txtSalePrice.TextFormat = ""
        Me.txtSalePrice.TextMultiLine = False
        Me.txtSalePrice.TextWidth = 200
        '
        'txtABC
        '
        Me.txtABC.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtABC.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtABC.Location = New System.Drawing.Point(3, 59)
        Me.txtABC.MarkForeColor = System.Drawing.Color.Red
        Me.txtABC.MarkText = ""
        Me.txtABC.MarkWidth = 11
        Me.txtABC.MaxLength = 0
        Me.txtABC.Name = "txtABC"
        Me.txtABC.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtABC.NoteForeColor = System.Drawing.Color.Black
        Me.txtABC.NoteLeftIndent = 2
        Me.txtABC.NoteText = ""
        Me.txtABC.NoteVisible = False
        Me.txtABC.NoteWidth = 50
        Me.txtABC.Size = New System.Drawing.Size(272, 22)
        Me.txtABC.TabIndex = 113
        Me.txtABC.TextFormat = ""
        Me.txtABC.TextMultiLine = False
        Me.txtABC.TextWidth = 200
        '
        'txtState
        '
        Me.txtState.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtState.EditorForeColor = System.Drawing.Color.Black
        Me.txtState.EditorLocked = False
        Me.txtState.EditorMultiLine = False
        Me.txtState.EditorText = ""
        Me.txtState.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtState.EditorValue = ""
        Me.txtState.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtState.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtState.LabelForeColor = System.Drawing.Color.Black
        Me.txtState.LabelText = "State"
        Me.txtState.LabelVisible = True
        Me.txtState.LabelWidth = 100
        Me.txtState.Location = New System.Drawing.Point(279, 57)
        Me.txtState.Margin = New System.Windows.Forms.Padding(1)
        Me.txtState.MarkForeColor = System.Drawing.Color.Red
        Me.txtState.MarkText = ""
        Me.txtState.MarkWidth = 11
        Me.txtState.MaxLength = 0
        Me.txtState.Name = "txtState"
        Me.txtState.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtState.NoteForeColor = System.Drawing.Color.Black
        Me.txtState.NoteLeftIndent = 2
        Me.txtState.NoteText = ""
        Me.txtState.NoteVisible = False
        Me.txtState.NoteWidth = 50
        Me.txtState.Size = New System.Drawing.Size(416, 26)
        Me.txtState.TabIndex = 12
        Me.txtState.TextFormat = ""
        Me.txtState.TextMultiLine = False
        Me.txtState.TextWidth = 200
        '
        'txtShortCut
        '
        Me.txtShortCut.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShortCut.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtShortCut.Location = New System.Drawing.Point(281, 31)
        Me.txtShortCut.MarkForeColor = System.Drawing.Color.Red
        Me.txtShortCut.MarkText = ""
        Me.txtShortCut.MarkWidth = 11
        Me.txtShortCut.MaxLength = 0
        Me.txtShortCut.Name = "txtShortCut"
        Me.txtShortCut.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShortCut.NoteForeColor = System.Drawing.Color.Black
        Me.txtShortCut.NoteLeftIndent = 2
        Me.txtShortCut.NoteText = ""
        Me.txtShortCut.NoteVisible = False
        Me.txtShortCut.NoteWidth = 50
        Me.txtShortCut.Size = New System.Drawing.Size(412, 22)
        Me.txtShortCut.TabIndex = 178
        Me.txtShortCut.TextFormat = ""
        Me.txtShortCut.TextMultiLine = False
        Me.txtShortCut.TextWidth = 200
        '
        'txtSP_IsSpecialProduct
        '
        Me.txtSP_IsSpecialProduct.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSP_IsSpecialProduct.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtSP_IsSpecialProduct.Location = New System.Drawing.Point(3, 121)
        Me.txtSP_IsSpecialProduct.MarkForeColor = System.Drawing.Color.Red
        Me.txtSP_IsSpecialProduct.MarkText = ""
        Me.txtSP_IsSpecialProduct.MarkWidth = 11
        Me.txtSP_IsSpecialProduct.MaxLength = 0
        Me.txtSP_IsSpecialProduct.Name = "txtSP_IsSpecialProduct"
        Me.txtSP_IsSpecialProduct.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSP_IsSpecialProduct.NoteForeColor = System.Drawing.Color.Black
        Me.txtSP_IsSpecialProduct.NoteLeftIndent = 2
        Me.txtSP_IsSpecialProduct.NoteText = ""
        Me.txtSP_IsSpecialProduct.NoteVisible = False
        Me.txtSP_IsSpecialProduct.NoteWidth = 50
        Me.txtSP_IsSpecialProduct.Size = New System.Drawing.Size(272, 28)
        Me.txtSP_IsSpecialProduct.TabIndex = 182
        Me.txtSP_IsSpecialProduct.TextFormat = ""
        Me.txtSP_IsSpecialProduct.TextMultiLine = False
        Me.txtSP_IsSpecialProduct.TextWidth = 200
        '
        'tabPageExpand
        '
        Me.tabPageExpand.Location = New System.Drawing.Point(4, 21)
        Me.tabPageExpand.Name = "tabPageExpand"
        Me.tabPageExpand.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageExpand.Size = New System.Drawing.Size(702, 248)
        Me.tabPageExpand.TabIndex = 1
        Me.tabPageExpand.Text = "扩展信息"
        Me.tabPageExpand.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanelMid)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 282)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(710, 181)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "消费信息"
        '
        'TableLayoutPanelMid
        '
        Me.TableLayoutPanelMid.ColumnCount = 1
        Me.TableLayoutPanelMid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMid.Controls.Add(Me.TableLayoutPanelMid2, 0, 0)
        Me.TableLayoutPanelMid.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanelMid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelMid.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanelMid.Name = "TableLayoutPanelMid"
        Me.TableLayoutPanelMid.RowCount = 2
        Me.TableLayoutPanelMid.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 124.0!))
        Me.TableLayoutPanelMid.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMid.Size = New System.Drawing.Size(704, 161)
        Me.TableLayoutPanelMid.TabIndex = 187
        '
        'TableLayoutPanelMid2
        '
        Me.TableLayoutPanelMid2.ColumnCount = 4
        Me.TableLayoutPanelMid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 208.0!))
        Me.TableLayoutPanelMid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.TableLayoutPanelMid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 148.0!))
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtOrderDate, 0, 0)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtStoredScoreQtyTo, 1, 2)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtStoredScoreQtyFrom, 0, 2)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtQtyOrderedTo, 1, 1)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtMentionMoneyTo, 3, 2)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtMentionMoneyFrom, 2, 2)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtQtyOrderedFrom, 0, 1)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtOrderDateTo, 1, 0)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtAmountDiscountFrom, 2, 1)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtAmountDiscountTo, 3, 1)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtQtyRejectedFrom, 0, 3)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtQtyRejectedTo, 1, 3)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtRejectedAmountFrom, 2, 3)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtRejectedAmountTo, 3, 3)
        Me.TableLayoutPanelMid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelMid2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanelMid2.Name = "TableLayoutPanelMid2"
        Me.TableLayoutPanelMid2.RowCount = 4
        Me.TableLayoutPanelMid2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelMid2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanelMid2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelMid2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanelMid2.Size = New System.Drawing.Size(698, 118)
        Me.TableLayoutPanelMid2.TabIndex = 0
        '
        'txtOrderDate
        '
        Me.txtOrderDate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDate.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.EditorLocked = False
        Me.txtOrderDate.EditorMultiLine = False
        Me.txtOrderDate.EditorText = ""
        Me.txtOrderDate.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDate.EditorValue = New Date(2013, 1, 21, 15, 29, 55, 462)
        Me.txtOrderDate.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDate.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDate.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.LabelText = "销售日期从："
        Me.txtOrderDate.LabelVisible = True
        Me.txtOrderDate.LabelWidth = 80
        Me.txtOrderDate.Location = New System.Drawing.Point(1, 1)
        Me.txtOrderDate.Margin = New System.Windows.Forms.Padding(1)
        Me.txtOrderDate.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDate.MarkText = ""
        Me.txtOrderDate.MarkWidth = 11
        Me.txtOrderDate.MaxLength = 0
        Me.txtOrderDate.Name = "txtOrderDate"
        Me.txtOrderDate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDate.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.NoteLeftIndent = 2
        Me.txtOrderDate.NoteText = ""
        Me.txtOrderDate.NoteVisible = False
        Me.txtOrderDate.NoteWidth = 50
        Me.txtOrderDate.Size = New System.Drawing.Size(206, 26)
        Me.txtOrderDate.TabIndex = 101
        Me.txtOrderDate.TextFormat = ""
        Me.txtOrderDate.TextMultiLine = False
        Me.txtOrderDate.TextWidth = 200
        '
        'txtStoredScoreQtyTo
        '
        Me.txtStoredScoreQtyTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredScoreQtyTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStoredScoreQtyTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyTo.EditorLocked = False
        Me.txtStoredScoreQtyTo.EditorMultiLine = False
        Me.txtStoredScoreQtyTo.EditorText = ""
        Me.txtStoredScoreQtyTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredScoreQtyTo.EditorValue = ""
        Me.txtStoredScoreQtyTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredScoreQtyTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQtyTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyTo.LabelText = "--"
        Me.txtStoredScoreQtyTo.LabelVisible = True
        Me.txtStoredScoreQtyTo.LabelWidth = 30
        Me.txtStoredScoreQtyTo.Location = New System.Drawing.Point(209, 57)
        Me.txtStoredScoreQtyTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtStoredScoreQtyTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQtyTo.MarkText = ""
        Me.txtStoredScoreQtyTo.MarkWidth = 11
        Me.txtStoredScoreQtyTo.MaxLength = 0
        Me.txtStoredScoreQtyTo.Name = "txtStoredScoreQtyTo"
        Me.txtStoredScoreQtyTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQtyTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyTo.NoteLeftIndent = 2
        Me.txtStoredScoreQtyTo.NoteText = ""
        Me.txtStoredScoreQtyTo.NoteVisible = False
        Me.txtStoredScoreQtyTo.NoteWidth = 50
        Me.txtStoredScoreQtyTo.Size = New System.Drawing.Size(154, 28)
        Me.txtStoredScoreQtyTo.TabIndex = 112
        Me.txtStoredScoreQtyTo.TextFormat = ""
        Me.txtStoredScoreQtyTo.TextMultiLine = False
        Me.txtStoredScoreQtyTo.TextWidth = 200
        '
        'txtStoredScoreQtyFrom
        '
        Me.txtStoredScoreQtyFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredScoreQtyFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStoredScoreQtyFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyFrom.EditorLocked = False
        Me.txtStoredScoreQtyFrom.EditorMultiLine = False
        Me.txtStoredScoreQtyFrom.EditorText = ""
        Me.txtStoredScoreQtyFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredScoreQtyFrom.EditorValue = ""
        Me.txtStoredScoreQtyFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredScoreQtyFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQtyFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyFrom.LabelText = "总赠送积分："
        Me.txtStoredScoreQtyFrom.LabelVisible = True
        Me.txtStoredScoreQtyFrom.LabelWidth = 80
        Me.txtStoredScoreQtyFrom.Location = New System.Drawing.Point(1, 57)
        Me.txtStoredScoreQtyFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtStoredScoreQtyFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQtyFrom.MarkText = ""
        Me.txtStoredScoreQtyFrom.MarkWidth = 11
        Me.txtStoredScoreQtyFrom.MaxLength = 0
        Me.txtStoredScoreQtyFrom.Name = "txtStoredScoreQtyFrom"
        Me.txtStoredScoreQtyFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQtyFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyFrom.NoteLeftIndent = 2
        Me.txtStoredScoreQtyFrom.NoteText = ""
        Me.txtStoredScoreQtyFrom.NoteVisible = False
        Me.txtStoredScoreQtyFrom.NoteWidth = 50
        Me.txtStoredScoreQtyFrom.Size = New System.Drawing.Size(206, 28)
        Me.txtStoredScoreQtyFrom.TabIndex = 111
        Me.txtStoredScoreQtyFrom.TextFormat = ""
        Me.txtStoredScoreQtyFrom.TextMultiLine = False
        Me.txtStoredScoreQtyFrom.TextWidth = 200
        '
        'txtQtyOrderedTo
        '
        Me.txtQtyOrderedTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQtyOrderedTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedTo.EditorLocked = False
        Me.txtQtyOrderedTo.EditorMultiLine = False
        Me.txtQtyOrderedTo.EditorText = ""
        Me.txtQtyOrderedTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQtyOrderedTo.EditorValue = ""
        Me.txtQtyOrderedTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtQtyOrderedTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrderedTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedTo.LabelText = "--"
        Me.txtQtyOrderedTo.LabelVisible = True
        Me.txtQtyOrderedTo.LabelWidth = 30
        Me.txtQtyOrderedTo.Location = New System.Drawing.Point(209, 29)
        Me.txtQtyOrderedTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtQtyOrderedTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtQtyOrderedTo.MarkText = ""
        Me.txtQtyOrderedTo.MarkWidth = 11
        Me.txtQtyOrderedTo.MaxLength = 0
        Me.txtQtyOrderedTo.Name = "txtQtyOrderedTo"
        Me.txtQtyOrderedTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrderedTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedTo.NoteLeftIndent = 2
        Me.txtQtyOrderedTo.NoteText = ""
        Me.txtQtyOrderedTo.NoteVisible = False
        Me.txtQtyOrderedTo.NoteWidth = 50
        Me.txtQtyOrderedTo.Size = New System.Drawing.Size(154, 26)
        Me.txtQtyOrderedTo.TabIndex = 104
        Me.txtQtyOrderedTo.TextFormat = ""
        Me.txtQtyOrderedTo.TextMultiLine = False
        Me.txtQtyOrderedTo.TextWidth = 200
        '
        'txtMentionMoneyTo
        '
        Me.txtMentionMoneyTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMentionMoneyTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMentionMoneyTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtMentionMoneyTo.EditorLocked = False
        Me.txtMentionMoneyTo.EditorMultiLine = False
        Me.txtMentionMoneyTo.EditorText = ""
        Me.txtMentionMoneyTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMentionMoneyTo.EditorValue = ""
        Me.txtMentionMoneyTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMentionMoneyTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionMoneyTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtMentionMoneyTo.LabelText = "--"
        Me.txtMentionMoneyTo.LabelVisible = True
        Me.txtMentionMoneyTo.LabelWidth = 30
        Me.txtMentionMoneyTo.Location = New System.Drawing.Point(551, 57)
        Me.txtMentionMoneyTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtMentionMoneyTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtMentionMoneyTo.MarkText = ""
        Me.txtMentionMoneyTo.MarkWidth = 11
        Me.txtMentionMoneyTo.MaxLength = 0
        Me.txtMentionMoneyTo.Name = "txtMentionMoneyTo"
        Me.txtMentionMoneyTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionMoneyTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtMentionMoneyTo.NoteLeftIndent = 2
        Me.txtMentionMoneyTo.NoteText = ""
        Me.txtMentionMoneyTo.NoteVisible = False
        Me.txtMentionMoneyTo.NoteWidth = 50
        Me.txtMentionMoneyTo.Size = New System.Drawing.Size(146, 28)
        Me.txtMentionMoneyTo.TabIndex = 114
        Me.txtMentionMoneyTo.TextFormat = ""
        Me.txtMentionMoneyTo.TextMultiLine = False
        Me.txtMentionMoneyTo.TextWidth = 200
        '
        'txtMentionMoneyFrom
        '
        Me.txtMentionMoneyFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMentionMoneyFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMentionMoneyFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtMentionMoneyFrom.EditorLocked = False
        Me.txtMentionMoneyFrom.EditorMultiLine = False
        Me.txtMentionMoneyFrom.EditorText = ""
        Me.txtMentionMoneyFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMentionMoneyFrom.EditorValue = ""
        Me.txtMentionMoneyFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMentionMoneyFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionMoneyFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtMentionMoneyFrom.LabelText = "总提成金额："
        Me.txtMentionMoneyFrom.LabelVisible = True
        Me.txtMentionMoneyFrom.LabelWidth = 80
        Me.txtMentionMoneyFrom.Location = New System.Drawing.Point(365, 57)
        Me.txtMentionMoneyFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtMentionMoneyFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtMentionMoneyFrom.MarkText = ""
        Me.txtMentionMoneyFrom.MarkWidth = 11
        Me.txtMentionMoneyFrom.MaxLength = 0
        Me.txtMentionMoneyFrom.Name = "txtMentionMoneyFrom"
        Me.txtMentionMoneyFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionMoneyFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtMentionMoneyFrom.NoteLeftIndent = 2
        Me.txtMentionMoneyFrom.NoteText = ""
        Me.txtMentionMoneyFrom.NoteVisible = False
        Me.txtMentionMoneyFrom.NoteWidth = 50
        Me.txtMentionMoneyFrom.Size = New System.Drawing.Size(184, 28)
        Me.txtMentionMoneyFrom.TabIndex = 113
        Me.txtMentionMoneyFrom.TextFormat = ""
        Me.txtMentionMoneyFrom.TextMultiLine = False
        Me.txtMentionMoneyFrom.TextWidth = 200
        '
        'txtQtyOrderedFrom
        '
        Me.txtQtyOrderedFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQtyOrderedFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedFrom.EditorLocked = False
        Me.txtQtyOrderedFrom.EditorMultiLine = False
        Me.txtQtyOrderedFrom.EditorText = ""
        Me.txtQtyOrderedFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQtyOrderedFrom.EditorValue = ""
        Me.txtQtyOrderedFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtQtyOrderedFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrderedFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedFrom.LabelText = "总销售数量："
        Me.txtQtyOrderedFrom.LabelVisible = True
        Me.txtQtyOrderedFrom.LabelWidth = 80
        Me.txtQtyOrderedFrom.Location = New System.Drawing.Point(1, 29)
        Me.txtQtyOrderedFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtQtyOrderedFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtQtyOrderedFrom.MarkText = ""
        Me.txtQtyOrderedFrom.MarkWidth = 11
        Me.txtQtyOrderedFrom.MaxLength = 0
        Me.txtQtyOrderedFrom.Name = "txtQtyOrderedFrom"
        Me.txtQtyOrderedFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrderedFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedFrom.NoteLeftIndent = 2
        Me.txtQtyOrderedFrom.NoteText = ""
        Me.txtQtyOrderedFrom.NoteVisible = False
        Me.txtQtyOrderedFrom.NoteWidth = 50
        Me.txtQtyOrderedFrom.Size = New System.Drawing.Size(206, 26)
        Me.txtQtyOrderedFrom.TabIndex = 103
        Me.txtQtyOrderedFrom.TextFormat = ""
        Me.txtQtyOrderedFrom.TextMultiLine = False
        Me.txtQtyOrderedFrom.TextWidth = 200
        '
        'txtOrderDateTo
        '
        Me.txtOrderDateTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.EditorLocked = False
        Me.txtOrderDateTo.EditorMultiLine = False
        Me.txtOrderDateTo.EditorText = ""
        Me.txtOrderDateTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo.EditorValue = New Date(2013, 1, 21, 15, 29, 55, 473)
        Me.txtOrderDateTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.LabelText = "--"
        Me.txtOrderDateTo.LabelVisible = True
        Me.txtOrderDateTo.LabelWidth = 30
        Me.txtOrderDateTo.Location = New System.Drawing.Point(209, 1)
        Me.txtOrderDateTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtOrderDateTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo.MarkText = ""
        Me.txtOrderDateTo.MarkWidth = 11
        Me.txtOrderDateTo.MaxLength = 0
        Me.txtOrderDateTo.Name = "txtOrderDateTo"
        Me.txtOrderDateTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.NoteLeftIndent = 2
        Me.txtOrderDateTo.NoteText = ""
        Me.txtOrderDateTo.NoteVisible = False
        Me.txtOrderDateTo.NoteWidth = 50
        Me.txtOrderDateTo.Size = New System.Drawing.Size(154, 26)
        Me.txtOrderDateTo.TabIndex = 102
        Me.txtOrderDateTo.TextFormat = ""
        Me.txtOrderDateTo.TextMultiLine = False
        Me.txtOrderDateTo.TextWidth = 200
        '
        'txtAmountDiscountFrom
        '
        Me.txtAmountDiscountFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAmountDiscountFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAmountDiscountFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtAmountDiscountFrom.EditorLocked = False
        Me.txtAmountDiscountFrom.EditorMultiLine = False
        Me.txtAmountDiscountFrom.EditorText = ""
        Me.txtAmountDiscountFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAmountDiscountFrom.EditorValue = ""
        Me.txtAmountDiscountFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAmountDiscountFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAmountDiscountFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtAmountDiscountFrom.LabelText = "总销售金额："
        Me.txtAmountDiscountFrom.LabelVisible = True
        Me.txtAmountDiscountFrom.LabelWidth = 80
        Me.txtAmountDiscountFrom.Location = New System.Drawing.Point(365, 29)
        Me.txtAmountDiscountFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtAmountDiscountFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtAmountDiscountFrom.MarkText = ""
        Me.txtAmountDiscountFrom.MarkWidth = 11
        Me.txtAmountDiscountFrom.MaxLength = 0
        Me.txtAmountDiscountFrom.Name = "txtAmountDiscountFrom"
        Me.txtAmountDiscountFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAmountDiscountFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtAmountDiscountFrom.NoteLeftIndent = 2
        Me.txtAmountDiscountFrom.NoteText = ""
        Me.txtAmountDiscountFrom.NoteVisible = False
        Me.txtAmountDiscountFrom.NoteWidth = 50
        Me.txtAmountDiscountFrom.Size = New System.Drawing.Size(184, 26)
        Me.txtAmountDiscountFrom.TabIndex = 105
        Me.txtAmountDiscountFrom.TextFormat = ""
        Me.txtAmountDiscountFrom.TextMultiLine = False
        Me.txtAmountDiscountFrom.TextWidth = 200
        '
        'txtAmountDiscountTo
        '
        Me.txtAmountDiscountTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAmountDiscountTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAmountDiscountTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtAmountDiscountTo.EditorLocked = False
        Me.txtAmountDiscountTo.EditorMultiLine = False
        Me.txtAmountDiscountTo.EditorText = ""
        Me.txtAmountDiscountTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAmountDiscountTo.EditorValue = ""
        Me.txtAmountDiscountTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAmountDiscountTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAmountDiscountTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtAmountDiscountTo.LabelText = "--"
        Me.txtAmountDiscountTo.LabelVisible = True
        Me.txtAmountDiscountTo.LabelWidth = 30
        Me.txtAmountDiscountTo.Location = New System.Drawing.Point(551, 29)
        Me.txtAmountDiscountTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtAmountDiscountTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtAmountDiscountTo.MarkText = ""
        Me.txtAmountDiscountTo.MarkWidth = 11
        Me.txtAmountDiscountTo.MaxLength = 0
        Me.txtAmountDiscountTo.Name = "txtAmountDiscountTo"
        Me.txtAmountDiscountTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAmountDiscountTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtAmountDiscountTo.NoteLeftIndent = 2
        Me.txtAmountDiscountTo.NoteText = ""
        Me.txtAmountDiscountTo.NoteVisible = False
        Me.txtAmountDiscountTo.NoteWidth = 50
        Me.txtAmountDiscountTo.Size = New System.Drawing.Size(146, 26)
        Me.txtAmountDiscountTo.TabIndex = 106
        Me.txtAmountDiscountTo.TextFormat = ""
        Me.txtAmountDiscountTo.TextMultiLine = False
        Me.txtAmountDiscountTo.TextWidth = 200
        '
        'txtQtyRejectedFrom
        '
        Me.txtQtyRejectedFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQtyRejectedFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQtyRejectedFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtQtyRejectedFrom.EditorLocked = False
        Me.txtQtyRejectedFrom.EditorMultiLine = False
        Me.txtQtyRejectedFrom.EditorText = ""
        Me.txtQtyRejectedFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQtyRejectedFrom.EditorValue = ""
        Me.txtQtyRejectedFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtQtyRejectedFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyRejectedFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtQtyRejectedFrom.LabelText = "总退货数量："
        Me.txtQtyRejectedFrom.LabelVisible = True
        Me.txtQtyRejectedFrom.LabelWidth = 80
        Me.txtQtyRejectedFrom.Location = New System.Drawing.Point(1, 87)
        Me.txtQtyRejectedFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtQtyRejectedFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtQtyRejectedFrom.MarkText = ""
        Me.txtQtyRejectedFrom.MarkWidth = 11
        Me.txtQtyRejectedFrom.MaxLength = 0
        Me.txtQtyRejectedFrom.Name = "txtQtyRejectedFrom"
        Me.txtQtyRejectedFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyRejectedFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtQtyRejectedFrom.NoteLeftIndent = 2
        Me.txtQtyRejectedFrom.NoteText = ""
        Me.txtQtyRejectedFrom.NoteVisible = False
        Me.txtQtyRejectedFrom.NoteWidth = 50
        Me.txtQtyRejectedFrom.Size = New System.Drawing.Size(206, 30)
        Me.txtQtyRejectedFrom.TabIndex = 107
        Me.txtQtyRejectedFrom.TextFormat = ""
        Me.txtQtyRejectedFrom.TextMultiLine = False
        Me.txtQtyRejectedFrom.TextWidth = 200
        '
        'txtQtyRejectedTo
        '
        Me.txtQtyRejectedTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQtyRejectedTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQtyRejectedTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtQtyRejectedTo.EditorLocked = False
        Me.txtQtyRejectedTo.EditorMultiLine = False
        Me.txtQtyRejectedTo.EditorText = ""
        Me.txtQtyRejectedTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQtyRejectedTo.EditorValue = ""
        Me.txtQtyRejectedTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtQtyRejectedTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyRejectedTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtQtyRejectedTo.LabelText = "--"
        Me.txtQtyRejectedTo.LabelVisible = True
        Me.txtQtyRejectedTo.LabelWidth = 30
        Me.txtQtyRejectedTo.Location = New System.Drawing.Point(209, 87)
        Me.txtQtyRejectedTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtQtyRejectedTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtQtyRejectedTo.MarkText = ""
        Me.txtQtyRejectedTo.MarkWidth = 11
        Me.txtQtyRejectedTo.MaxLength = 0
        Me.txtQtyRejectedTo.Name = "txtQtyRejectedTo"
        Me.txtQtyRejectedTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyRejectedTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtQtyRejectedTo.NoteLeftIndent = 2
        Me.txtQtyRejectedTo.NoteText = ""
        Me.txtQtyRejectedTo.NoteVisible = False
        Me.txtQtyRejectedTo.NoteWidth = 50
        Me.txtQtyRejectedTo.Size = New System.Drawing.Size(154, 30)
        Me.txtQtyRejectedTo.TabIndex = 108
        Me.txtQtyRejectedTo.TextFormat = ""
        Me.txtQtyRejectedTo.TextMultiLine = False
        Me.txtQtyRejectedTo.TextWidth = 200
        '
        'txtRejectedAmountFrom
        '
        Me.txtRejectedAmountFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRejectedAmountFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRejectedAmountFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtRejectedAmountFrom.EditorLocked = False
        Me.txtRejectedAmountFrom.EditorMultiLine = False
        Me.txtRejectedAmountFrom.EditorText = ""
        Me.txtRejectedAmountFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRejectedAmountFrom.EditorValue = ""
        Me.txtRejectedAmountFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRejectedAmountFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRejectedAmountFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtRejectedAmountFrom.LabelText = "总退货金额："
        Me.txtRejectedAmountFrom.LabelVisible = True
        Me.txtRejectedAmountFrom.LabelWidth = 78
        Me.txtRejectedAmountFrom.Location = New System.Drawing.Point(367, 89)
        Me.txtRejectedAmountFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtRejectedAmountFrom.MarkText = ""
        Me.txtRejectedAmountFrom.MarkWidth = 11
        Me.txtRejectedAmountFrom.MaxLength = 0
        Me.txtRejectedAmountFrom.Name = "txtRejectedAmountFrom"
        Me.txtRejectedAmountFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRejectedAmountFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtRejectedAmountFrom.NoteLeftIndent = 2
        Me.txtRejectedAmountFrom.NoteText = ""
        Me.txtRejectedAmountFrom.NoteVisible = False
        Me.txtRejectedAmountFrom.NoteWidth = 50
        Me.txtRejectedAmountFrom.Padding = New System.Windows.Forms.Padding(1)
        Me.txtRejectedAmountFrom.Size = New System.Drawing.Size(180, 26)
        Me.txtRejectedAmountFrom.TabIndex = 109
        Me.txtRejectedAmountFrom.TextFormat = ""
        Me.txtRejectedAmountFrom.TextMultiLine = False
        Me.txtRejectedAmountFrom.TextWidth = 200
        '
        'txtRejectedAmountTo
        '
        Me.txtRejectedAmountTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRejectedAmountTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRejectedAmountTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtRejectedAmountTo.EditorLocked = False
        Me.txtRejectedAmountTo.EditorMultiLine = False
        Me.txtRejectedAmountTo.EditorText = ""
        Me.txtRejectedAmountTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRejectedAmountTo.EditorValue = ""
        Me.txtRejectedAmountTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRejectedAmountTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRejectedAmountTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtRejectedAmountTo.LabelText = "--"
        Me.txtRejectedAmountTo.LabelVisible = True
        Me.txtRejectedAmountTo.LabelWidth = 30
        Me.txtRejectedAmountTo.Location = New System.Drawing.Point(551, 87)
        Me.txtRejectedAmountTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtRejectedAmountTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtRejectedAmountTo.MarkText = ""
        Me.txtRejectedAmountTo.MarkWidth = 11
        Me.txtRejectedAmountTo.MaxLength = 0
        Me.txtRejectedAmountTo.Name = "txtRejectedAmountTo"
        Me.txtRejectedAmountTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRejectedAmountTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtRejectedAmountTo.NoteLeftIndent = 2
        Me.txtRejectedAmountTo.NoteText = ""
        Me.txtRejectedAmountTo.NoteVisible = False
        Me.txtRejectedAmountTo.NoteWidth = 50
        Me.txtRejectedAmountTo.Size = New System.Drawing.Size(146, 30)
        Me.txtRejectedAmountTo.TabIndex = 110
        Me.txtRejectedAmountTo.TextFormat = ""
        Me.txtRejectedAmountTo.TextMultiLine = False
        Me.txtRejectedAmountTo.TextWidth = 200
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.09986!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.90014!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtInsert_DateRecent, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtUnConsumedDays, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 127)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(698, 31)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'txtInsert_DateRecent
        '
        Me.txtInsert_DateRecent.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInsert_DateRecent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInsert_DateRecent.EditorForeColor = System.Drawing.Color.Black
        Me.txtInsert_DateRecent.EditorLocked = False
        Me.txtInsert_DateRecent.EditorMultiLine = False
        Me.txtInsert_DateRecent.EditorText = ""
        Me.txtInsert_DateRecent.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtInsert_DateRecent.EditorValue = ""
        Me.txtInsert_DateRecent.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtInsert_DateRecent.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert_DateRecent.LabelForeColor = System.Drawing.Color.Black
        Me.txtInsert_DateRecent.LabelText = "最近登记时间："
        Me.txtInsert_DateRecent.LabelVisible = True
        Me.txtInsert_DateRecent.LabelWidth = 110
        Me.txtInsert_DateRecent.Location = New System.Drawing.Point(273, 1)
        Me.txtInsert_DateRecent.Margin = New System.Windows.Forms.Padding(1)
        Me.txtInsert_DateRecent.MarkForeColor = System.Drawing.Color.Red
        Me.txtInsert_DateRecent.MarkText = ""
        Me.txtInsert_DateRecent.MarkWidth = 11
        Me.txtInsert_DateRecent.MaxLength = 0
        Me.txtInsert_DateRecent.Name = "txtInsert_DateRecent"
        Me.txtInsert_DateRecent.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert_DateRecent.NoteForeColor = System.Drawing.Color.Black
        Me.txtInsert_DateRecent.NoteLeftIndent = 2
        Me.txtInsert_DateRecent.NoteText = ""
        Me.txtInsert_DateRecent.NoteVisible = False
        Me.txtInsert_DateRecent.NoteWidth = 50
        Me.txtInsert_DateRecent.Size = New System.Drawing.Size(424, 29)
        Me.txtInsert_DateRecent.TabIndex = 116
        Me.txtInsert_DateRecent.TextFormat = ""
        Me.txtInsert_DateRecent.TextMultiLine = False
        Me.txtInsert_DateRecent.TextWidth = 200
        '
        'txtUnConsumedDays
        '
        Me.txtUnConsumedDays.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtUnConsumedDays.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUnConsumedDays.EditorForeColor = System.Drawing.Color.Black
        Me.txtUnConsumedDays.EditorLocked = False
        Me.txtUnConsumedDays.EditorMultiLine = False
        Me.txtUnConsumedDays.EditorText = ""
        Me.txtUnConsumedDays.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtUnConsumedDays.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUnConsumedDays.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtUnConsumedDays.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnConsumedDays.LabelForeColor = System.Drawing.Color.Black
        Me.txtUnConsumedDays.LabelText = "商品活跃度，超过"
        Me.txtUnConsumedDays.LabelVisible = True
        Me.txtUnConsumedDays.LabelWidth = 110
        Me.txtUnConsumedDays.Location = New System.Drawing.Point(3, 1)
        Me.txtUnConsumedDays.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.txtUnConsumedDays.MarkForeColor = System.Drawing.Color.Red
        Me.txtUnConsumedDays.MarkText = ""
        Me.txtUnConsumedDays.MarkWidth = 11
        Me.txtUnConsumedDays.MaxLength = 0
        Me.txtUnConsumedDays.Name = "txtUnConsumedDays"
        Me.txtUnConsumedDays.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnConsumedDays.NoteForeColor = System.Drawing.Color.Black
        Me.txtUnConsumedDays.NoteLeftIndent = 2
        Me.txtUnConsumedDays.NoteText = "天未售出"
        Me.txtUnConsumedDays.NoteVisible = True
        Me.txtUnConsumedDays.NoteWidth = 80
        Me.txtUnConsumedDays.Size = New System.Drawing.Size(266, 29)
        Me.txtUnConsumedDays.TabIndex = 115
        Me.txtUnConsumedDays.TextFormat = ""
        Me.txtUnConsumedDays.TextMultiLine = False
        Me.txtUnConsumedDays.TextWidth = 200
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grd)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(722, 472)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "我的搜索器"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'grd
        '
        Me.grd.AllowDrop = True
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd.CurrentColumnIndex = -1
        Me.grd.CurrentRowIndex = -1
        Me.grd.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(3, 3)
        Me.grd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(716, 466)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 5
        Me.grd.TabStop = False
        Me.grd.Zoom = 1.0!
        '
        'btnSaveAndSerch
        '
        Me.btnSaveAndSerch.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSaveAndSerch.Location = New System.Drawing.Point(278, 3)
        Me.btnSaveAndSerch.Name = "btnSaveAndSerch"
        Me.btnSaveAndSerch.Size = New System.Drawing.Size(84, 25)
        Me.btnSaveAndSerch.TabIndex = 101
        Me.btnSaveAndSerch.Text = "保存并搜索"
        '
        'btnReset
        '
        Me.btnReset.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnReset.Location = New System.Drawing.Point(368, 3)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(84, 25)
        Me.btnReset.TabIndex = 102
        Me.btnReset.Text = "重置"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCancel.Location = New System.Drawing.Point(458, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 25)
        Me.btnCancel.TabIndex = 103
        Me.btnCancel.Text = "退出"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnReset, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveAndSerch, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 497)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(730, 40)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnOK.Location = New System.Drawing.Point(188, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(84, 25)
        Me.btnOK.TabIndex = 100
        Me.btnOK.Text = "搜索"
        '
        'frmProductSearchList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(730, 537)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProductSearchList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmProductSearchList"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanelTop.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanelMid.ResumeLayout(False)
        Me.TableLayoutPanelMid2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
