Partial Class frmMemberGrade
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.grdHeader = New beldeLio.NetGrid
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtGradeNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.tableLb_A = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.txtValidityType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPeriodOfValidity = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtGradeName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtDiccountFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtInitStoredValueAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCardSalePrice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtInitStoredScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtScoreFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtScoreFactorExtend = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grd2 = New beldeLio.NetGrid
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnAdd_B = New System.Windows.Forms.Button
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch
        Me.txtInitProductValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPeriodOfValidity_B = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtValidityTypeB = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grd3 = New beldeLio.NetGrid
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.txtGiveTotalCount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtGiveAmountEveryTime = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredValueAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtSeperateDays = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFirstGiveScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFirstGiveAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnAdd_C = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.grd4 = New beldeLio.NetGrid
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.txtStoredValueAmountFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtGivePercent = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredValueAmountTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnAdd_D = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.grd5 = New beldeLio.NetGrid
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.txtDeductValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtDeductType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtDeductActionType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnAdd_E = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtDayOfWeek = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtDeductDateTime = New System.Windows.Forms.DateTimePicker
        Me.chkAutoConsumeAfterReadCard = New System.Windows.Forms.CheckBox
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.tableLb_A.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1013.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CtlToolBar1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1013, 34)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 177.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.grdHeader, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 34)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1013, 445)
        Me.TableLayoutPanel3.TabIndex = 16
        '
        'grdHeader
        '
        Me.grdHeader.AllowDrop = True
        Me.grdHeader.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdHeader.CurrentColumnIndex = -1
        Me.grdHeader.CurrentRowIndex = -1
        Me.grdHeader.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdHeader.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdHeader.EnableTreeView = False
        Me.grdHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grdHeader.GridID = "NetGrid2"
        Me.grdHeader.ImageList = Nothing
        Me.grdHeader.Location = New System.Drawing.Point(1, 1)
        Me.grdHeader.Margin = New System.Windows.Forms.Padding(1)
        Me.grdHeader.Name = "grdHeader"
        Me.grdHeader.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdHeader.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdHeader.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grdHeader.ShowTreeLines = False
        Me.grdHeader.ShowTreeNodeImage = False
        Me.grdHeader.Size = New System.Drawing.Size(175, 443)
        Me.grdHeader.StopValidateGrid = False
        Me.grdHeader.TabIndex = 14
        Me.grdHeader.Zoom = 1.0!
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(180, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(830, 439)
        Me.TableLayoutPanel4.TabIndex = 13
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(830, 439)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage0.Controls.Add(Me.Label2)
        Me.TabPage0.Controls.Add(Me.txtGradeNote)
        Me.TabPage0.Controls.Add(Me.tableLb_A)
        Me.TabPage0.Controls.Add(Me.txtScoreFactor)
        Me.TabPage0.Location = New System.Drawing.Point(4, 25)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage0.Size = New System.Drawing.Size(822, 410)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "基础信息"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(117, 241)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(377, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "如果提示""会员等级不唯一""，请注意检查回收站中是否存在些会员级别"
        '
        'txtGradeNote
        '
        Me.txtGradeNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGradeNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGradeNote.ColumnSepWidth = CType(1, Byte)
        Me.txtGradeNote.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtGradeNote.EditorAutoSize = True
        Me.txtGradeNote.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGradeNote.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGradeNote.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGradeNote.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGradeNote.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGradeNote.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGradeNote.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGradeNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtGradeNote.EditorLocked = False
        Me.txtGradeNote.EditorMultiLine = True
        Me.txtGradeNote.EditorText = ""
        Me.txtGradeNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtGradeNote.EditorValue = ""
        Me.txtGradeNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtGradeNote.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGradeNote.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGradeNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGradeNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtGradeNote.LabelText = "txtGradeNote"
        Me.txtGradeNote.LabelVisible = True
        Me.txtGradeNote.LabelWidth = 100
        Me.txtGradeNote.Location = New System.Drawing.Point(3, 152)
        Me.txtGradeNote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGradeNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtGradeNote.MarkText = ""
        Me.txtGradeNote.MarkWidth = 9
        Me.txtGradeNote.MaxLength = 0
        Me.txtGradeNote.MaxValue = 0.0!
        Me.txtGradeNote.MinValue = 0.0!
        Me.txtGradeNote.Name = "txtGradeNote"
        Me.txtGradeNote.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGradeNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGradeNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtGradeNote.NoteLeftIndent = CType(2, Byte)
        Me.txtGradeNote.NoteText = "Note"
        Me.txtGradeNote.NoteVisible = False
        Me.txtGradeNote.NoteWidth = 50
        Me.txtGradeNote.Size = New System.Drawing.Size(816, 72)
        Me.txtGradeNote.TabIndex = 10
        Me.txtGradeNote.TextFormat = ""
        Me.txtGradeNote.TextMultiLine = False
        Me.txtGradeNote.TextWidth = 200
        '
        'tableLb_A
        '
        Me.tableLb_A.ColumnCount = 3
        Me.tableLb_A.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tableLb_A.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tableLb_A.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tableLb_A.Controls.Add(Me.TableLayoutPanel8, 2, 0)
        Me.tableLb_A.Controls.Add(Me.txtGradeName, 0, 0)
        Me.tableLb_A.Controls.Add(Me.txtDiccountFactor, 0, 1)
        Me.tableLb_A.Controls.Add(Me.txtInitStoredValueAmount, 0, 2)
        Me.tableLb_A.Controls.Add(Me.txtCardSalePrice, 0, 3)
        Me.tableLb_A.Controls.Add(Me.txtInitStoredScoreQty, 2, 2)
        Me.tableLb_A.Controls.Add(Me.txtScoreFactorExtend, 2, 1)
        Me.tableLb_A.Controls.Add(Me.Panel2, 2, 3)
        Me.tableLb_A.Dock = System.Windows.Forms.DockStyle.Top
        Me.tableLb_A.Location = New System.Drawing.Point(3, 3)
        Me.tableLb_A.Margin = New System.Windows.Forms.Padding(10)
        Me.tableLb_A.Name = "tableLb_A"
        Me.tableLb_A.RowCount = 4
        Me.tableLb_A.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLb_A.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLb_A.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLb_A.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLb_A.Size = New System.Drawing.Size(816, 149)
        Me.tableLb_A.TabIndex = 11
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.txtValidityType, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtPeriodOfValidity, 0, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(419, 1)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(396, 35)
        Me.TableLayoutPanel8.TabIndex = 12
        '
        'txtValidityType
        '
        Me.txtValidityType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtValidityType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtValidityType.ColumnSepWidth = CType(1, Byte)
        Me.txtValidityType.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtValidityType.EditorAutoSize = True
        Me.txtValidityType.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtValidityType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtValidityType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtValidityType.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtValidityType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtValidityType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtValidityType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtValidityType.EditorForeColor = System.Drawing.Color.Black
        Me.txtValidityType.EditorLocked = False
        Me.txtValidityType.EditorMultiLine = False
        Me.txtValidityType.EditorText = ""
        Me.txtValidityType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtValidityType.EditorValue = ""
        Me.txtValidityType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtValidityType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValidityType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtValidityType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtValidityType.LabelForeColor = System.Drawing.Color.Black
        Me.txtValidityType.LabelText = "txtValidityType"
        Me.txtValidityType.LabelVisible = False
        Me.txtValidityType.LabelWidth = 100
        Me.txtValidityType.Location = New System.Drawing.Point(269, 3)
        Me.txtValidityType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtValidityType.MarkForeColor = System.Drawing.Color.Red
        Me.txtValidityType.MarkText = ""
        Me.txtValidityType.MarkWidth = 9
        Me.txtValidityType.MaxLength = 0
        Me.txtValidityType.MaxValue = 0.0!
        Me.txtValidityType.MinValue = 0.0!
        Me.txtValidityType.Name = "txtValidityType"
        Me.txtValidityType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtValidityType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtValidityType.NoteForeColor = System.Drawing.Color.Black
        Me.txtValidityType.NoteLeftIndent = CType(2, Byte)
        Me.txtValidityType.NoteText = "Note"
        Me.txtValidityType.NoteVisible = False
        Me.txtValidityType.NoteWidth = 50
        Me.txtValidityType.Size = New System.Drawing.Size(123, 24)
        Me.txtValidityType.TabIndex = 1
        Me.txtValidityType.TextFormat = ""
        Me.txtValidityType.TextMultiLine = False
        Me.txtValidityType.TextWidth = 200
        '
        'txtPeriodOfValidity
        '
        Me.txtPeriodOfValidity.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPeriodOfValidity.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPeriodOfValidity.ColumnSepWidth = CType(1, Byte)
        Me.txtPeriodOfValidity.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPeriodOfValidity.EditorAutoSize = True
        Me.txtPeriodOfValidity.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPeriodOfValidity.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPeriodOfValidity.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPeriodOfValidity.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPeriodOfValidity.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPeriodOfValidity.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPeriodOfValidity.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity.EditorForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity.EditorLocked = False
        Me.txtPeriodOfValidity.EditorMultiLine = False
        Me.txtPeriodOfValidity.EditorText = ""
        Me.txtPeriodOfValidity.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtPeriodOfValidity.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPeriodOfValidity.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPeriodOfValidity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPeriodOfValidity.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPeriodOfValidity.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodOfValidity.LabelForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity.LabelText = "txtPeriodOfValidity"
        Me.txtPeriodOfValidity.LabelVisible = True
        Me.txtPeriodOfValidity.LabelWidth = 100
        Me.txtPeriodOfValidity.Location = New System.Drawing.Point(4, 3)
        Me.txtPeriodOfValidity.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPeriodOfValidity.MarkForeColor = System.Drawing.Color.Red
        Me.txtPeriodOfValidity.MarkText = ""
        Me.txtPeriodOfValidity.MarkWidth = 9
        Me.txtPeriodOfValidity.MaxLength = 0
        Me.txtPeriodOfValidity.MaxValue = 0.0!
        Me.txtPeriodOfValidity.MinValue = 0.0!
        Me.txtPeriodOfValidity.Name = "txtPeriodOfValidity"
        Me.txtPeriodOfValidity.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPeriodOfValidity.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodOfValidity.NoteForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity.NoteLeftIndent = CType(2, Byte)
        Me.txtPeriodOfValidity.NoteText = "Note"
        Me.txtPeriodOfValidity.NoteVisible = False
        Me.txtPeriodOfValidity.NoteWidth = 50
        Me.txtPeriodOfValidity.Size = New System.Drawing.Size(257, 24)
        Me.txtPeriodOfValidity.TabIndex = 2
        Me.txtPeriodOfValidity.TextFormat = ""
        Me.txtPeriodOfValidity.TextMultiLine = False
        Me.txtPeriodOfValidity.TextWidth = 200
        '
        'txtGradeName
        '
        Me.txtGradeName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGradeName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGradeName.ColumnSepWidth = CType(1, Byte)
        Me.txtGradeName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtGradeName.EditorAutoSize = True
        Me.txtGradeName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGradeName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGradeName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGradeName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGradeName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGradeName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGradeName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGradeName.EditorForeColor = System.Drawing.Color.Black
        Me.txtGradeName.EditorLocked = False
        Me.txtGradeName.EditorMultiLine = False
        Me.txtGradeName.EditorText = ""
        Me.txtGradeName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtGradeName.EditorValue = ""
        Me.txtGradeName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtGradeName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGradeName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGradeName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGradeName.LabelForeColor = System.Drawing.Color.Black
        Me.txtGradeName.LabelText = "txtGradeName"
        Me.txtGradeName.LabelVisible = True
        Me.txtGradeName.LabelWidth = 100
        Me.txtGradeName.Location = New System.Drawing.Point(4, 3)
        Me.txtGradeName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGradeName.MarkForeColor = System.Drawing.Color.Red
        Me.txtGradeName.MarkText = ""
        Me.txtGradeName.MarkWidth = 9
        Me.txtGradeName.MaxLength = 0
        Me.txtGradeName.MaxValue = 0.0!
        Me.txtGradeName.MinValue = 0.0!
        Me.txtGradeName.Name = "txtGradeName"
        Me.txtGradeName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGradeName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGradeName.NoteForeColor = System.Drawing.Color.Black
        Me.txtGradeName.NoteLeftIndent = CType(2, Byte)
        Me.txtGradeName.NoteText = "Note"
        Me.txtGradeName.NoteVisible = False
        Me.txtGradeName.NoteWidth = 50
        Me.txtGradeName.Size = New System.Drawing.Size(390, 24)
        Me.txtGradeName.TabIndex = 0
        Me.txtGradeName.TextFormat = ""
        Me.txtGradeName.TextMultiLine = False
        Me.txtGradeName.TextWidth = 200
        '
        'txtDiccountFactor
        '
        Me.txtDiccountFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDiccountFactor.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDiccountFactor.ColumnSepWidth = CType(1, Byte)
        Me.txtDiccountFactor.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDiccountFactor.EditorAutoSize = True
        Me.txtDiccountFactor.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDiccountFactor.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtDiccountFactor.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDiccountFactor.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDiccountFactor.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtDiccountFactor.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDiccountFactor.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtDiccountFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtDiccountFactor.EditorLocked = False
        Me.txtDiccountFactor.EditorMultiLine = False
        Me.txtDiccountFactor.EditorText = ""
        Me.txtDiccountFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtDiccountFactor.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDiccountFactor.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtDiccountFactor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiccountFactor.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtDiccountFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDiccountFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtDiccountFactor.LabelText = "txtDiccountFactor"
        Me.txtDiccountFactor.LabelVisible = True
        Me.txtDiccountFactor.LabelWidth = 100
        Me.txtDiccountFactor.Location = New System.Drawing.Point(4, 40)
        Me.txtDiccountFactor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDiccountFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtDiccountFactor.MarkText = ""
        Me.txtDiccountFactor.MarkWidth = 9
        Me.txtDiccountFactor.MaxLength = 0
        Me.txtDiccountFactor.MaxValue = 0.0!
        Me.txtDiccountFactor.MinValue = 0.0!
        Me.txtDiccountFactor.Name = "txtDiccountFactor"
        Me.txtDiccountFactor.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtDiccountFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDiccountFactor.NoteForeColor = System.Drawing.Color.Black
        Me.txtDiccountFactor.NoteLeftIndent = CType(2, Byte)
        Me.txtDiccountFactor.NoteText = "Note"
        Me.txtDiccountFactor.NoteVisible = False
        Me.txtDiccountFactor.NoteWidth = 50
        Me.txtDiccountFactor.Size = New System.Drawing.Size(390, 24)
        Me.txtDiccountFactor.TabIndex = 3
        Me.txtDiccountFactor.TextFormat = ""
        Me.txtDiccountFactor.TextMultiLine = False
        Me.txtDiccountFactor.TextWidth = 200
        '
        'txtInitStoredValueAmount
        '
        Me.txtInitStoredValueAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInitStoredValueAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInitStoredValueAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtInitStoredValueAmount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtInitStoredValueAmount.EditorAutoSize = True
        Me.txtInitStoredValueAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInitStoredValueAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtInitStoredValueAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtInitStoredValueAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInitStoredValueAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtInitStoredValueAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtInitStoredValueAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtInitStoredValueAmount.EditorForeColor = System.Drawing.Color.Black
        Me.txtInitStoredValueAmount.EditorLocked = False
        Me.txtInitStoredValueAmount.EditorMultiLine = False
        Me.txtInitStoredValueAmount.EditorText = ""
        Me.txtInitStoredValueAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtInitStoredValueAmount.EditorValue = ""
        Me.txtInitStoredValueAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtInitStoredValueAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInitStoredValueAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtInitStoredValueAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInitStoredValueAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtInitStoredValueAmount.LabelText = "txtInitStoredValueAmount"
        Me.txtInitStoredValueAmount.LabelVisible = True
        Me.txtInitStoredValueAmount.LabelWidth = 100
        Me.txtInitStoredValueAmount.Location = New System.Drawing.Point(4, 77)
        Me.txtInitStoredValueAmount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtInitStoredValueAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtInitStoredValueAmount.MarkText = ""
        Me.txtInitStoredValueAmount.MarkWidth = 9
        Me.txtInitStoredValueAmount.MaxLength = 0
        Me.txtInitStoredValueAmount.MaxValue = 0.0!
        Me.txtInitStoredValueAmount.MinValue = 0.0!
        Me.txtInitStoredValueAmount.Name = "txtInitStoredValueAmount"
        Me.txtInitStoredValueAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtInitStoredValueAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInitStoredValueAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtInitStoredValueAmount.NoteLeftIndent = CType(2, Byte)
        Me.txtInitStoredValueAmount.NoteText = "Note"
        Me.txtInitStoredValueAmount.NoteVisible = False
        Me.txtInitStoredValueAmount.NoteWidth = 50
        Me.txtInitStoredValueAmount.Size = New System.Drawing.Size(390, 24)
        Me.txtInitStoredValueAmount.TabIndex = 6
        Me.txtInitStoredValueAmount.TextFormat = ""
        Me.txtInitStoredValueAmount.TextMultiLine = False
        Me.txtInitStoredValueAmount.TextWidth = 200
        '
        'txtCardSalePrice
        '
        Me.txtCardSalePrice.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardSalePrice.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardSalePrice.ColumnSepWidth = CType(1, Byte)
        Me.txtCardSalePrice.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardSalePrice.EditorAutoSize = True
        Me.txtCardSalePrice.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardSalePrice.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardSalePrice.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardSalePrice.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardSalePrice.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCardSalePrice.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardSalePrice.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCardSalePrice.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardSalePrice.EditorLocked = False
        Me.txtCardSalePrice.EditorMultiLine = False
        Me.txtCardSalePrice.EditorText = ""
        Me.txtCardSalePrice.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardSalePrice.EditorValue = ""
        Me.txtCardSalePrice.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtCardSalePrice.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardSalePrice.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardSalePrice.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardSalePrice.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardSalePrice.LabelText = "txtCardSalePrice"
        Me.txtCardSalePrice.LabelVisible = True
        Me.txtCardSalePrice.LabelWidth = 100
        Me.txtCardSalePrice.Location = New System.Drawing.Point(4, 114)
        Me.txtCardSalePrice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCardSalePrice.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardSalePrice.MarkText = ""
        Me.txtCardSalePrice.MarkWidth = 9
        Me.txtCardSalePrice.MaxLength = 0
        Me.txtCardSalePrice.MaxValue = 0.0!
        Me.txtCardSalePrice.MinValue = 0.0!
        Me.txtCardSalePrice.Name = "txtCardSalePrice"
        Me.txtCardSalePrice.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardSalePrice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardSalePrice.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardSalePrice.NoteLeftIndent = CType(2, Byte)
        Me.txtCardSalePrice.NoteText = "Note"
        Me.txtCardSalePrice.NoteVisible = False
        Me.txtCardSalePrice.NoteWidth = 50
        Me.txtCardSalePrice.Size = New System.Drawing.Size(390, 24)
        Me.txtCardSalePrice.TabIndex = 9
        Me.txtCardSalePrice.TextFormat = ""
        Me.txtCardSalePrice.TextMultiLine = False
        Me.txtCardSalePrice.TextWidth = 200
        '
        'txtInitStoredScoreQty
        '
        Me.txtInitStoredScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInitStoredScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInitStoredScoreQty.ColumnSepWidth = CType(1, Byte)
        Me.txtInitStoredScoreQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtInitStoredScoreQty.EditorAutoSize = True
        Me.txtInitStoredScoreQty.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInitStoredScoreQty.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtInitStoredScoreQty.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtInitStoredScoreQty.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInitStoredScoreQty.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtInitStoredScoreQty.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtInitStoredScoreQty.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtInitStoredScoreQty.EditorForeColor = System.Drawing.Color.Black
        Me.txtInitStoredScoreQty.EditorLocked = False
        Me.txtInitStoredScoreQty.EditorMultiLine = False
        Me.txtInitStoredScoreQty.EditorText = ""
        Me.txtInitStoredScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtInitStoredScoreQty.EditorValue = ""
        Me.txtInitStoredScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtInitStoredScoreQty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInitStoredScoreQty.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtInitStoredScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInitStoredScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtInitStoredScoreQty.LabelText = "txtInitStoredScoreQty"
        Me.txtInitStoredScoreQty.LabelVisible = True
        Me.txtInitStoredScoreQty.LabelWidth = 100
        Me.txtInitStoredScoreQty.Location = New System.Drawing.Point(422, 77)
        Me.txtInitStoredScoreQty.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtInitStoredScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtInitStoredScoreQty.MarkText = ""
        Me.txtInitStoredScoreQty.MarkWidth = 9
        Me.txtInitStoredScoreQty.MaxLength = 0
        Me.txtInitStoredScoreQty.MaxValue = 0.0!
        Me.txtInitStoredScoreQty.MinValue = 0.0!
        Me.txtInitStoredScoreQty.Name = "txtInitStoredScoreQty"
        Me.txtInitStoredScoreQty.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtInitStoredScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInitStoredScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtInitStoredScoreQty.NoteLeftIndent = CType(2, Byte)
        Me.txtInitStoredScoreQty.NoteText = "Note"
        Me.txtInitStoredScoreQty.NoteVisible = False
        Me.txtInitStoredScoreQty.NoteWidth = 50
        Me.txtInitStoredScoreQty.Size = New System.Drawing.Size(390, 24)
        Me.txtInitStoredScoreQty.TabIndex = 7
        Me.txtInitStoredScoreQty.TextFormat = ""
        Me.txtInitStoredScoreQty.TextMultiLine = False
        Me.txtInitStoredScoreQty.TextWidth = 200
        '
        'txtScoreFactor
        '
        Me.txtScoreFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtScoreFactor.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtScoreFactor.ColumnSepWidth = CType(1, Byte)
        Me.txtScoreFactor.EditorAutoSize = True
        Me.txtScoreFactor.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtScoreFactor.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtScoreFactor.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtScoreFactor.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtScoreFactor.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtScoreFactor.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtScoreFactor.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.EditorLocked = False
        Me.txtScoreFactor.EditorMultiLine = False
        Me.txtScoreFactor.EditorText = ""
        Me.txtScoreFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtScoreFactor.EditorValue = ""
        Me.txtScoreFactor.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtScoreFactor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScoreFactor.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtScoreFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.LabelText = "txtScoreFactor"
        Me.txtScoreFactor.LabelVisible = True
        Me.txtScoreFactor.LabelWidth = 100
        Me.txtScoreFactor.Location = New System.Drawing.Point(585, 241)
        Me.txtScoreFactor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtScoreFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtScoreFactor.MarkText = ""
        Me.txtScoreFactor.MarkWidth = 9
        Me.txtScoreFactor.MaxLength = 0
        Me.txtScoreFactor.MaxValue = 0.0!
        Me.txtScoreFactor.MinValue = 0.0!
        Me.txtScoreFactor.Name = "txtScoreFactor"
        Me.txtScoreFactor.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtScoreFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactor.NoteForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.NoteLeftIndent = CType(2, Byte)
        Me.txtScoreFactor.NoteText = "Note"
        Me.txtScoreFactor.NoteVisible = False
        Me.txtScoreFactor.NoteWidth = 50
        Me.txtScoreFactor.Size = New System.Drawing.Size(210, 24)
        Me.txtScoreFactor.TabIndex = 4
        Me.txtScoreFactor.TextFormat = ""
        Me.txtScoreFactor.TextMultiLine = False
        Me.txtScoreFactor.TextWidth = 200
        Me.txtScoreFactor.Visible = False
        '
        'txtScoreFactorExtend
        '
        Me.txtScoreFactorExtend.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtScoreFactorExtend.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtScoreFactorExtend.ColumnSepWidth = CType(1, Byte)
        Me.txtScoreFactorExtend.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtScoreFactorExtend.EditorAutoSize = True
        Me.txtScoreFactorExtend.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtScoreFactorExtend.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtScoreFactorExtend.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtScoreFactorExtend.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtScoreFactorExtend.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtScoreFactorExtend.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtScoreFactorExtend.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtScoreFactorExtend.EditorForeColor = System.Drawing.Color.Black
        Me.txtScoreFactorExtend.EditorLocked = False
        Me.txtScoreFactorExtend.EditorMultiLine = False
        Me.txtScoreFactorExtend.EditorText = ""
        Me.txtScoreFactorExtend.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtScoreFactorExtend.EditorValue = ""
        Me.txtScoreFactorExtend.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtScoreFactorExtend.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScoreFactorExtend.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtScoreFactorExtend.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactorExtend.LabelForeColor = System.Drawing.Color.Black
        Me.txtScoreFactorExtend.LabelText = "积分系数："
        Me.txtScoreFactorExtend.LabelVisible = True
        Me.txtScoreFactorExtend.LabelWidth = 100
        Me.txtScoreFactorExtend.Location = New System.Drawing.Point(422, 40)
        Me.txtScoreFactorExtend.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtScoreFactorExtend.MarkForeColor = System.Drawing.Color.Red
        Me.txtScoreFactorExtend.MarkText = ""
        Me.txtScoreFactorExtend.MarkWidth = 9
        Me.txtScoreFactorExtend.MaxLength = 0
        Me.txtScoreFactorExtend.MaxValue = 0.0!
        Me.txtScoreFactorExtend.MinValue = 0.0!
        Me.txtScoreFactorExtend.Name = "txtScoreFactorExtend"
        Me.txtScoreFactorExtend.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtScoreFactorExtend.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactorExtend.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtScoreFactorExtend.NoteLeftIndent = CType(2, Byte)
        Me.txtScoreFactorExtend.NoteText = "10=10元换1积分,5=5元换1积分,1=1元换1积分"
        Me.txtScoreFactorExtend.NoteVisible = True
        Me.txtScoreFactorExtend.NoteWidth = 50
        Me.txtScoreFactorExtend.Size = New System.Drawing.Size(390, 24)
        Me.txtScoreFactorExtend.TabIndex = 13
        Me.txtScoreFactorExtend.TextFormat = ""
        Me.txtScoreFactorExtend.TextMultiLine = False
        Me.txtScoreFactorExtend.TextWidth = 100
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.grd2)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(822, 410)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "初始计次"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grd2
        '
        Me.grd2.AllowDrop = True
        Me.grd2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd2.CurrentColumnIndex = -1
        Me.grd2.CurrentRowIndex = -1
        Me.grd2.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd2.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd2.EnableTreeView = False
        Me.grd2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd2.GridID = "NetGrid2"
        Me.grd2.ImageList = Nothing
        Me.grd2.Location = New System.Drawing.Point(3, 38)
        Me.grd2.Margin = New System.Windows.Forms.Padding(1)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd2.ShowTreeLines = False
        Me.grd2.ShowTreeNodeImage = False
        Me.grd2.Size = New System.Drawing.Size(816, 369)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 5
        Me.grd2.Zoom = 1.0!
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnAdd_B, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtProductCode, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInitProductValue, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPeriodOfValidity_B, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtValidityTypeB, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(816, 35)
        Me.TableLayoutPanel2.TabIndex = 10
        '
        'btnAdd_B
        '
        Me.btnAdd_B.Location = New System.Drawing.Point(763, 3)
        Me.btnAdd_B.Name = "btnAdd_B"
        Me.btnAdd_B.Size = New System.Drawing.Size(50, 26)
        Me.btnAdd_B.TabIndex = 4
        Me.btnAdd_B.Text = "增加"
        Me.btnAdd_B.UseVisualStyleBackColor = True
        '
        'txtProductCode
        '
        Me.txtProductCode.BackColor = System.Drawing.Color.White
        Me.txtProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProductCode.DisabledForeColor = System.Drawing.Color.Black
        Me.txtProductCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtProductCode.Key = Nothing
        Me.txtProductCode.Location = New System.Drawing.Point(79, 3)
        Me.txtProductCode.MaxLength = 32767
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(360, 24)
        Me.txtProductCode.TabIndex = 0
        Me.txtProductCode.VisibleOfHistoryButton = False
        Me.txtProductCode.VisibleOfSearchButton = True
        '
        'txtInitProductValue
        '
        Me.txtInitProductValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInitProductValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInitProductValue.ColumnSepWidth = CType(1, Byte)
        Me.txtInitProductValue.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtInitProductValue.EditorAutoSize = True
        Me.txtInitProductValue.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInitProductValue.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtInitProductValue.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtInitProductValue.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInitProductValue.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtInitProductValue.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtInitProductValue.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtInitProductValue.EditorForeColor = System.Drawing.Color.Black
        Me.txtInitProductValue.EditorLocked = False
        Me.txtInitProductValue.EditorMultiLine = False
        Me.txtInitProductValue.EditorText = ""
        Me.txtInitProductValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtInitProductValue.EditorValue = ""
        Me.txtInitProductValue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtInitProductValue.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInitProductValue.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtInitProductValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInitProductValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtInitProductValue.LabelText = "数量"
        Me.txtInitProductValue.LabelVisible = True
        Me.txtInitProductValue.LabelWidth = 40
        Me.txtInitProductValue.Location = New System.Drawing.Point(446, 3)
        Me.txtInitProductValue.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtInitProductValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtInitProductValue.MarkText = ""
        Me.txtInitProductValue.MarkWidth = 9
        Me.txtInitProductValue.MaxLength = 0
        Me.txtInitProductValue.MaxValue = 0.0!
        Me.txtInitProductValue.MinValue = 0.0!
        Me.txtInitProductValue.Name = "txtInitProductValue"
        Me.txtInitProductValue.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtInitProductValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInitProductValue.NoteForeColor = System.Drawing.Color.Black
        Me.txtInitProductValue.NoteLeftIndent = CType(2, Byte)
        Me.txtInitProductValue.NoteText = "Note"
        Me.txtInitProductValue.NoteVisible = False
        Me.txtInitProductValue.NoteWidth = 50
        Me.txtInitProductValue.Size = New System.Drawing.Size(87, 24)
        Me.txtInitProductValue.TabIndex = 1
        Me.txtInitProductValue.TextFormat = ""
        Me.txtInitProductValue.TextMultiLine = False
        Me.txtInitProductValue.TextWidth = 200
        '
        'txtPeriodOfValidity_B
        '
        Me.txtPeriodOfValidity_B.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPeriodOfValidity_B.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPeriodOfValidity_B.ColumnSepWidth = CType(1, Byte)
        Me.txtPeriodOfValidity_B.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPeriodOfValidity_B.EditorAutoSize = True
        Me.txtPeriodOfValidity_B.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPeriodOfValidity_B.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPeriodOfValidity_B.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPeriodOfValidity_B.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPeriodOfValidity_B.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPeriodOfValidity_B.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPeriodOfValidity_B.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity_B.EditorForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity_B.EditorLocked = False
        Me.txtPeriodOfValidity_B.EditorMultiLine = False
        Me.txtPeriodOfValidity_B.EditorText = ""
        Me.txtPeriodOfValidity_B.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtPeriodOfValidity_B.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPeriodOfValidity_B.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtPeriodOfValidity_B.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPeriodOfValidity_B.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPeriodOfValidity_B.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodOfValidity_B.LabelForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity_B.LabelText = "有效期:"
        Me.txtPeriodOfValidity_B.LabelVisible = True
        Me.txtPeriodOfValidity_B.LabelWidth = 60
        Me.txtPeriodOfValidity_B.Location = New System.Drawing.Point(541, 3)
        Me.txtPeriodOfValidity_B.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPeriodOfValidity_B.MarkForeColor = System.Drawing.Color.Red
        Me.txtPeriodOfValidity_B.MarkText = ""
        Me.txtPeriodOfValidity_B.MarkWidth = 9
        Me.txtPeriodOfValidity_B.MaxLength = 0
        Me.txtPeriodOfValidity_B.MaxValue = 0.0!
        Me.txtPeriodOfValidity_B.MinValue = 0.0!
        Me.txtPeriodOfValidity_B.Name = "txtPeriodOfValidity_B"
        Me.txtPeriodOfValidity_B.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPeriodOfValidity_B.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodOfValidity_B.NoteForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity_B.NoteLeftIndent = CType(2, Byte)
        Me.txtPeriodOfValidity_B.NoteText = "Note"
        Me.txtPeriodOfValidity_B.NoteVisible = False
        Me.txtPeriodOfValidity_B.NoteWidth = 50
        Me.txtPeriodOfValidity_B.Size = New System.Drawing.Size(127, 24)
        Me.txtPeriodOfValidity_B.TabIndex = 2
        Me.txtPeriodOfValidity_B.TextFormat = ""
        Me.txtPeriodOfValidity_B.TextMultiLine = False
        Me.txtPeriodOfValidity_B.TextWidth = 200
        '
        'txtValidityTypeB
        '
        Me.txtValidityTypeB.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtValidityTypeB.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtValidityTypeB.ColumnSepWidth = CType(1, Byte)
        Me.txtValidityTypeB.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtValidityTypeB.EditorAutoSize = True
        Me.txtValidityTypeB.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtValidityTypeB.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtValidityTypeB.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtValidityTypeB.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtValidityTypeB.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtValidityTypeB.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtValidityTypeB.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtValidityTypeB.EditorForeColor = System.Drawing.Color.Black
        Me.txtValidityTypeB.EditorLocked = False
        Me.txtValidityTypeB.EditorMultiLine = False
        Me.txtValidityTypeB.EditorText = ""
        Me.txtValidityTypeB.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtValidityTypeB.EditorValue = ""
        Me.txtValidityTypeB.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtValidityTypeB.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValidityTypeB.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtValidityTypeB.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtValidityTypeB.LabelForeColor = System.Drawing.Color.Black
        Me.txtValidityTypeB.LabelText = "txtValidityType"
        Me.txtValidityTypeB.LabelVisible = False
        Me.txtValidityTypeB.LabelWidth = 100
        Me.txtValidityTypeB.Location = New System.Drawing.Point(676, 3)
        Me.txtValidityTypeB.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtValidityTypeB.MarkForeColor = System.Drawing.Color.Red
        Me.txtValidityTypeB.MarkText = ""
        Me.txtValidityTypeB.MarkWidth = 9
        Me.txtValidityTypeB.MaxLength = 0
        Me.txtValidityTypeB.MaxValue = 0.0!
        Me.txtValidityTypeB.MinValue = 0.0!
        Me.txtValidityTypeB.Name = "txtValidityTypeB"
        Me.txtValidityTypeB.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtValidityTypeB.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtValidityTypeB.NoteForeColor = System.Drawing.Color.Black
        Me.txtValidityTypeB.NoteLeftIndent = CType(2, Byte)
        Me.txtValidityTypeB.NoteText = "Note"
        Me.txtValidityTypeB.NoteVisible = False
        Me.txtValidityTypeB.NoteWidth = 50
        Me.txtValidityTypeB.Size = New System.Drawing.Size(80, 24)
        Me.txtValidityTypeB.TabIndex = 3
        Me.txtValidityTypeB.TextFormat = ""
        Me.txtValidityTypeB.TextMultiLine = False
        Me.txtValidityTypeB.TextWidth = 200
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 28)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "消费项目:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.grd3)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(822, 410)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "充值规则"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'grd3
        '
        Me.grd3.AllowDrop = True
        Me.grd3.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd3.CurrentColumnIndex = -1
        Me.grd3.CurrentRowIndex = -1
        Me.grd3.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd3.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd3.EnableTreeView = False
        Me.grd3.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd3.GridID = "NetGrid2"
        Me.grd3.ImageList = Nothing
        Me.grd3.Location = New System.Drawing.Point(3, 75)
        Me.grd3.Margin = New System.Windows.Forms.Padding(1)
        Me.grd3.Name = "grd3"
        Me.grd3.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd3.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd3.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd3.ShowTreeLines = False
        Me.grd3.ShowTreeNodeImage = False
        Me.grd3.Size = New System.Drawing.Size(816, 332)
        Me.grd3.StopValidateGrid = False
        Me.grd3.TabIndex = 11
        Me.grd3.Zoom = 1.0!
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 5
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 114.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.txtGiveTotalCount, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtGiveAmountEveryTime, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtStoredValueAmount, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtSeperateDays, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtFirstGiveScoreQty, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtFirstGiveAmount, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnAdd_C, 3, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(816, 72)
        Me.TableLayoutPanel5.TabIndex = 12
        '
        'txtGiveTotalCount
        '
        Me.txtGiveTotalCount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGiveTotalCount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGiveTotalCount.ColumnSepWidth = CType(1, Byte)
        Me.txtGiveTotalCount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtGiveTotalCount.EditorAutoSize = True
        Me.txtGiveTotalCount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGiveTotalCount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGiveTotalCount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGiveTotalCount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGiveTotalCount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGiveTotalCount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGiveTotalCount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGiveTotalCount.EditorForeColor = System.Drawing.Color.Black
        Me.txtGiveTotalCount.EditorLocked = False
        Me.txtGiveTotalCount.EditorMultiLine = False
        Me.txtGiveTotalCount.EditorText = ""
        Me.txtGiveTotalCount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtGiveTotalCount.EditorValue = ""
        Me.txtGiveTotalCount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtGiveTotalCount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGiveTotalCount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGiveTotalCount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiveTotalCount.LabelForeColor = System.Drawing.Color.Black
        Me.txtGiveTotalCount.LabelText = "共返赠"
        Me.txtGiveTotalCount.LabelVisible = True
        Me.txtGiveTotalCount.LabelWidth = 55
        Me.txtGiveTotalCount.Location = New System.Drawing.Point(419, 36)
        Me.txtGiveTotalCount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGiveTotalCount.MarkForeColor = System.Drawing.Color.Red
        Me.txtGiveTotalCount.MarkText = ""
        Me.txtGiveTotalCount.MarkWidth = 9
        Me.txtGiveTotalCount.MaxLength = 0
        Me.txtGiveTotalCount.MaxValue = 0.0!
        Me.txtGiveTotalCount.MinValue = 0.0!
        Me.txtGiveTotalCount.Name = "txtGiveTotalCount"
        Me.txtGiveTotalCount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGiveTotalCount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiveTotalCount.NoteForeColor = System.Drawing.Color.Black
        Me.txtGiveTotalCount.NoteLeftIndent = CType(2, Byte)
        Me.txtGiveTotalCount.NoteText = "次"
        Me.txtGiveTotalCount.NoteVisible = True
        Me.txtGiveTotalCount.NoteWidth = 40
        Me.txtGiveTotalCount.Size = New System.Drawing.Size(200, 24)
        Me.txtGiveTotalCount.TabIndex = 17
        Me.txtGiveTotalCount.TextFormat = ""
        Me.txtGiveTotalCount.TextMultiLine = False
        Me.txtGiveTotalCount.TextWidth = 200
        '
        'txtGiveAmountEveryTime
        '
        Me.txtGiveAmountEveryTime.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGiveAmountEveryTime.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGiveAmountEveryTime.ColumnSepWidth = CType(1, Byte)
        Me.txtGiveAmountEveryTime.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtGiveAmountEveryTime.EditorAutoSize = True
        Me.txtGiveAmountEveryTime.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGiveAmountEveryTime.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGiveAmountEveryTime.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGiveAmountEveryTime.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGiveAmountEveryTime.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGiveAmountEveryTime.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGiveAmountEveryTime.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGiveAmountEveryTime.EditorForeColor = System.Drawing.Color.Black
        Me.txtGiveAmountEveryTime.EditorLocked = False
        Me.txtGiveAmountEveryTime.EditorMultiLine = False
        Me.txtGiveAmountEveryTime.EditorText = ""
        Me.txtGiveAmountEveryTime.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtGiveAmountEveryTime.EditorValue = ""
        Me.txtGiveAmountEveryTime.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtGiveAmountEveryTime.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGiveAmountEveryTime.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGiveAmountEveryTime.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiveAmountEveryTime.LabelForeColor = System.Drawing.Color.Black
        Me.txtGiveAmountEveryTime.LabelText = "每次增送"
        Me.txtGiveAmountEveryTime.LabelVisible = True
        Me.txtGiveAmountEveryTime.LabelWidth = 90
        Me.txtGiveAmountEveryTime.Location = New System.Drawing.Point(211, 36)
        Me.txtGiveAmountEveryTime.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGiveAmountEveryTime.MarkForeColor = System.Drawing.Color.Red
        Me.txtGiveAmountEveryTime.MarkText = ""
        Me.txtGiveAmountEveryTime.MarkWidth = 9
        Me.txtGiveAmountEveryTime.MaxLength = 0
        Me.txtGiveAmountEveryTime.MaxValue = 0.0!
        Me.txtGiveAmountEveryTime.MinValue = 0.0!
        Me.txtGiveAmountEveryTime.Name = "txtGiveAmountEveryTime"
        Me.txtGiveAmountEveryTime.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGiveAmountEveryTime.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiveAmountEveryTime.NoteForeColor = System.Drawing.Color.Black
        Me.txtGiveAmountEveryTime.NoteLeftIndent = CType(2, Byte)
        Me.txtGiveAmountEveryTime.NoteText = "元，"
        Me.txtGiveAmountEveryTime.NoteVisible = True
        Me.txtGiveAmountEveryTime.NoteWidth = 35
        Me.txtGiveAmountEveryTime.Size = New System.Drawing.Size(200, 24)
        Me.txtGiveAmountEveryTime.TabIndex = 16
        Me.txtGiveAmountEveryTime.TextFormat = ""
        Me.txtGiveAmountEveryTime.TextMultiLine = False
        Me.txtGiveAmountEveryTime.TextWidth = 200
        '
        'txtStoredValueAmount
        '
        Me.txtStoredValueAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredValueAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValueAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValueAmount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredValueAmount.EditorAutoSize = True
        Me.txtStoredValueAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.EditorLocked = False
        Me.txtStoredValueAmount.EditorMultiLine = False
        Me.txtStoredValueAmount.EditorText = ""
        Me.txtStoredValueAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredValueAmount.EditorValue = ""
        Me.txtStoredValueAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtStoredValueAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredValueAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.LabelText = "充值"
        Me.txtStoredValueAmount.LabelVisible = True
        Me.txtStoredValueAmount.LabelWidth = 70
        Me.txtStoredValueAmount.Location = New System.Drawing.Point(4, 3)
        Me.txtStoredValueAmount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredValueAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.MarkText = ""
        Me.txtStoredValueAmount.MarkWidth = 9
        Me.txtStoredValueAmount.MaxLength = 0
        Me.txtStoredValueAmount.MaxValue = 0.0!
        Me.txtStoredValueAmount.MinValue = 0.0!
        Me.txtStoredValueAmount.Name = "txtStoredValueAmount"
        Me.txtStoredValueAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.NoteLeftIndent = CType(2, Byte)
        Me.txtStoredValueAmount.NoteText = "元，"
        Me.txtStoredValueAmount.NoteVisible = True
        Me.txtStoredValueAmount.NoteWidth = 35
        Me.txtStoredValueAmount.Size = New System.Drawing.Size(199, 24)
        Me.txtStoredValueAmount.TabIndex = 1
        Me.txtStoredValueAmount.TextFormat = ""
        Me.txtStoredValueAmount.TextMultiLine = False
        Me.txtStoredValueAmount.TextWidth = 200
        '
        'txtSeperateDays
        '
        Me.txtSeperateDays.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSeperateDays.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSeperateDays.ColumnSepWidth = CType(1, Byte)
        Me.txtSeperateDays.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSeperateDays.EditorAutoSize = True
        Me.txtSeperateDays.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSeperateDays.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSeperateDays.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSeperateDays.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSeperateDays.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSeperateDays.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSeperateDays.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSeperateDays.EditorForeColor = System.Drawing.Color.Black
        Me.txtSeperateDays.EditorLocked = False
        Me.txtSeperateDays.EditorMultiLine = False
        Me.txtSeperateDays.EditorText = ""
        Me.txtSeperateDays.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSeperateDays.EditorValue = ""
        Me.txtSeperateDays.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtSeperateDays.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeperateDays.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSeperateDays.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSeperateDays.LabelForeColor = System.Drawing.Color.Black
        Me.txtSeperateDays.LabelText = "后续每隔"
        Me.txtSeperateDays.LabelVisible = True
        Me.txtSeperateDays.LabelWidth = 70
        Me.txtSeperateDays.Location = New System.Drawing.Point(4, 36)
        Me.txtSeperateDays.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSeperateDays.MarkForeColor = System.Drawing.Color.Red
        Me.txtSeperateDays.MarkText = ""
        Me.txtSeperateDays.MarkWidth = 9
        Me.txtSeperateDays.MaxLength = 0
        Me.txtSeperateDays.MaxValue = 0.0!
        Me.txtSeperateDays.MinValue = 0.0!
        Me.txtSeperateDays.Name = "txtSeperateDays"
        Me.txtSeperateDays.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSeperateDays.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSeperateDays.NoteForeColor = System.Drawing.Color.Black
        Me.txtSeperateDays.NoteLeftIndent = CType(2, Byte)
        Me.txtSeperateDays.NoteText = "天，"
        Me.txtSeperateDays.NoteVisible = True
        Me.txtSeperateDays.NoteWidth = 35
        Me.txtSeperateDays.Size = New System.Drawing.Size(199, 24)
        Me.txtSeperateDays.TabIndex = 13
        Me.txtSeperateDays.TextFormat = ""
        Me.txtSeperateDays.TextMultiLine = False
        Me.txtSeperateDays.TextWidth = 200
        '
        'txtFirstGiveScoreQty
        '
        Me.txtFirstGiveScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFirstGiveScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtFirstGiveScoreQty.ColumnSepWidth = CType(1, Byte)
        Me.txtFirstGiveScoreQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFirstGiveScoreQty.EditorAutoSize = True
        Me.txtFirstGiveScoreQty.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirstGiveScoreQty.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtFirstGiveScoreQty.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirstGiveScoreQty.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirstGiveScoreQty.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtFirstGiveScoreQty.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirstGiveScoreQty.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtFirstGiveScoreQty.EditorForeColor = System.Drawing.Color.Black
        Me.txtFirstGiveScoreQty.EditorLocked = False
        Me.txtFirstGiveScoreQty.EditorMultiLine = False
        Me.txtFirstGiveScoreQty.EditorText = ""
        Me.txtFirstGiveScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFirstGiveScoreQty.EditorValue = ""
        Me.txtFirstGiveScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtFirstGiveScoreQty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstGiveScoreQty.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtFirstGiveScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirstGiveScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtFirstGiveScoreQty.LabelText = "赠送"
        Me.txtFirstGiveScoreQty.LabelVisible = True
        Me.txtFirstGiveScoreQty.LabelWidth = 40
        Me.txtFirstGiveScoreQty.Location = New System.Drawing.Point(419, 3)
        Me.txtFirstGiveScoreQty.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFirstGiveScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtFirstGiveScoreQty.MarkText = ""
        Me.txtFirstGiveScoreQty.MarkWidth = 9
        Me.txtFirstGiveScoreQty.MaxLength = 0
        Me.txtFirstGiveScoreQty.MaxValue = 0.0!
        Me.txtFirstGiveScoreQty.MinValue = 0.0!
        Me.txtFirstGiveScoreQty.Name = "txtFirstGiveScoreQty"
        Me.txtFirstGiveScoreQty.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtFirstGiveScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirstGiveScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtFirstGiveScoreQty.NoteLeftIndent = CType(2, Byte)
        Me.txtFirstGiveScoreQty.NoteText = "积分"
        Me.txtFirstGiveScoreQty.NoteVisible = True
        Me.txtFirstGiveScoreQty.NoteWidth = 40
        Me.txtFirstGiveScoreQty.Size = New System.Drawing.Size(200, 24)
        Me.txtFirstGiveScoreQty.TabIndex = 15
        Me.txtFirstGiveScoreQty.TextFormat = ""
        Me.txtFirstGiveScoreQty.TextMultiLine = False
        Me.txtFirstGiveScoreQty.TextWidth = 200
        '
        'txtFirstGiveAmount
        '
        Me.txtFirstGiveAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFirstGiveAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtFirstGiveAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtFirstGiveAmount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFirstGiveAmount.EditorAutoSize = True
        Me.txtFirstGiveAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirstGiveAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtFirstGiveAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirstGiveAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirstGiveAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtFirstGiveAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirstGiveAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtFirstGiveAmount.EditorForeColor = System.Drawing.Color.Black
        Me.txtFirstGiveAmount.EditorLocked = False
        Me.txtFirstGiveAmount.EditorMultiLine = False
        Me.txtFirstGiveAmount.EditorText = ""
        Me.txtFirstGiveAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFirstGiveAmount.EditorValue = ""
        Me.txtFirstGiveAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtFirstGiveAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstGiveAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtFirstGiveAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirstGiveAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtFirstGiveAmount.LabelText = "首次赠送"
        Me.txtFirstGiveAmount.LabelVisible = True
        Me.txtFirstGiveAmount.LabelWidth = 90
        Me.txtFirstGiveAmount.Location = New System.Drawing.Point(211, 3)
        Me.txtFirstGiveAmount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFirstGiveAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtFirstGiveAmount.MarkText = ""
        Me.txtFirstGiveAmount.MarkWidth = 9
        Me.txtFirstGiveAmount.MaxLength = 0
        Me.txtFirstGiveAmount.MaxValue = 0.0!
        Me.txtFirstGiveAmount.MinValue = 0.0!
        Me.txtFirstGiveAmount.Name = "txtFirstGiveAmount"
        Me.txtFirstGiveAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtFirstGiveAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirstGiveAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtFirstGiveAmount.NoteLeftIndent = CType(2, Byte)
        Me.txtFirstGiveAmount.NoteText = "元，"
        Me.txtFirstGiveAmount.NoteVisible = True
        Me.txtFirstGiveAmount.NoteWidth = 35
        Me.txtFirstGiveAmount.Size = New System.Drawing.Size(200, 24)
        Me.txtFirstGiveAmount.TabIndex = 14
        Me.txtFirstGiveAmount.TextFormat = ""
        Me.txtFirstGiveAmount.TextMultiLine = False
        Me.txtFirstGiveAmount.TextWidth = 200
        '
        'btnAdd_C
        '
        Me.btnAdd_C.Location = New System.Drawing.Point(626, 3)
        Me.btnAdd_C.Name = "btnAdd_C"
        Me.btnAdd_C.Size = New System.Drawing.Size(72, 27)
        Me.btnAdd_C.TabIndex = 4
        Me.btnAdd_C.Text = "增加"
        Me.btnAdd_C.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage3.Controls.Add(Me.grd4)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(822, 410)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "快速充值"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'grd4
        '
        Me.grd4.AllowDrop = True
        Me.grd4.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd4.CurrentColumnIndex = -1
        Me.grd4.CurrentRowIndex = -1
        Me.grd4.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd4.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd4.EnableTreeView = False
        Me.grd4.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd4.GridID = "NetGrid2"
        Me.grd4.ImageList = Nothing
        Me.grd4.Location = New System.Drawing.Point(3, 42)
        Me.grd4.Margin = New System.Windows.Forms.Padding(1)
        Me.grd4.Name = "grd4"
        Me.grd4.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd4.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd4.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd4.ShowTreeLines = False
        Me.grd4.ShowTreeNodeImage = False
        Me.grd4.Size = New System.Drawing.Size(816, 365)
        Me.grd4.StopValidateGrid = False
        Me.grd4.TabIndex = 11
        Me.grd4.Zoom = 1.0!
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 5
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.txtStoredValueAmountFrom, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtGivePercent, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtStoredValueAmountTo, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnAdd_D, 3, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(816, 39)
        Me.TableLayoutPanel6.TabIndex = 13
        '
        'txtStoredValueAmountFrom
        '
        Me.txtStoredValueAmountFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredValueAmountFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValueAmountFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValueAmountFrom.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredValueAmountFrom.EditorAutoSize = True
        Me.txtStoredValueAmountFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmountFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmountFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmountFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmountFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.EditorLocked = False
        Me.txtStoredValueAmountFrom.EditorMultiLine = False
        Me.txtStoredValueAmountFrom.EditorText = ""
        Me.txtStoredValueAmountFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredValueAmountFrom.EditorValue = ""
        Me.txtStoredValueAmountFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtStoredValueAmountFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredValueAmountFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.LabelText = "充值金额："
        Me.txtStoredValueAmountFrom.LabelVisible = True
        Me.txtStoredValueAmountFrom.LabelWidth = 70
        Me.txtStoredValueAmountFrom.Location = New System.Drawing.Point(4, 3)
        Me.txtStoredValueAmountFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredValueAmountFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmountFrom.MarkText = ""
        Me.txtStoredValueAmountFrom.MarkWidth = 9
        Me.txtStoredValueAmountFrom.MaxLength = 0
        Me.txtStoredValueAmountFrom.MaxValue = 0.0!
        Me.txtStoredValueAmountFrom.MinValue = 0.0!
        Me.txtStoredValueAmountFrom.Name = "txtStoredValueAmountFrom"
        Me.txtStoredValueAmountFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.NoteLeftIndent = CType(2, Byte)
        Me.txtStoredValueAmountFrom.NoteText = "元，"
        Me.txtStoredValueAmountFrom.NoteVisible = False
        Me.txtStoredValueAmountFrom.NoteWidth = 35
        Me.txtStoredValueAmountFrom.Size = New System.Drawing.Size(247, 24)
        Me.txtStoredValueAmountFrom.TabIndex = 1
        Me.txtStoredValueAmountFrom.TextFormat = ""
        Me.txtStoredValueAmountFrom.TextMultiLine = False
        Me.txtStoredValueAmountFrom.TextWidth = 200
        '
        'txtGivePercent
        '
        Me.txtGivePercent.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGivePercent.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGivePercent.ColumnSepWidth = CType(1, Byte)
        Me.txtGivePercent.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtGivePercent.EditorAutoSize = True
        Me.txtGivePercent.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGivePercent.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGivePercent.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGivePercent.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGivePercent.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGivePercent.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGivePercent.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGivePercent.EditorForeColor = System.Drawing.Color.Black
        Me.txtGivePercent.EditorLocked = False
        Me.txtGivePercent.EditorMultiLine = False
        Me.txtGivePercent.EditorText = ""
        Me.txtGivePercent.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtGivePercent.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGivePercent.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtGivePercent.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGivePercent.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGivePercent.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGivePercent.LabelForeColor = System.Drawing.Color.Black
        Me.txtGivePercent.LabelText = "赠送比例："
        Me.txtGivePercent.LabelVisible = True
        Me.txtGivePercent.LabelWidth = 70
        Me.txtGivePercent.Location = New System.Drawing.Point(420, 3)
        Me.txtGivePercent.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGivePercent.MarkForeColor = System.Drawing.Color.Red
        Me.txtGivePercent.MarkText = ""
        Me.txtGivePercent.MarkWidth = 9
        Me.txtGivePercent.MaxLength = 0
        Me.txtGivePercent.MaxValue = 0.0!
        Me.txtGivePercent.MinValue = 0.0!
        Me.txtGivePercent.Name = "txtGivePercent"
        Me.txtGivePercent.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGivePercent.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGivePercent.NoteForeColor = System.Drawing.Color.Black
        Me.txtGivePercent.NoteLeftIndent = CType(2, Byte)
        Me.txtGivePercent.NoteText = "积分"
        Me.txtGivePercent.NoteVisible = False
        Me.txtGivePercent.NoteWidth = 40
        Me.txtGivePercent.Size = New System.Drawing.Size(247, 24)
        Me.txtGivePercent.TabIndex = 15
        Me.txtGivePercent.TextFormat = ""
        Me.txtGivePercent.TextMultiLine = False
        Me.txtGivePercent.TextWidth = 200
        '
        'txtStoredValueAmountTo
        '
        Me.txtStoredValueAmountTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredValueAmountTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValueAmountTo.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValueAmountTo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredValueAmountTo.EditorAutoSize = True
        Me.txtStoredValueAmountTo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmountTo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountTo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmountTo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmountTo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountTo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmountTo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountTo.EditorLocked = False
        Me.txtStoredValueAmountTo.EditorMultiLine = False
        Me.txtStoredValueAmountTo.EditorText = ""
        Me.txtStoredValueAmountTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredValueAmountTo.EditorValue = ""
        Me.txtStoredValueAmountTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtStoredValueAmountTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredValueAmountTo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountTo.LabelText = "--"
        Me.txtStoredValueAmountTo.LabelVisible = True
        Me.txtStoredValueAmountTo.LabelWidth = 30
        Me.txtStoredValueAmountTo.Location = New System.Drawing.Point(259, 3)
        Me.txtStoredValueAmountTo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredValueAmountTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmountTo.MarkText = ""
        Me.txtStoredValueAmountTo.MarkWidth = 9
        Me.txtStoredValueAmountTo.MaxLength = 0
        Me.txtStoredValueAmountTo.MaxValue = 0.0!
        Me.txtStoredValueAmountTo.MinValue = 0.0!
        Me.txtStoredValueAmountTo.Name = "txtStoredValueAmountTo"
        Me.txtStoredValueAmountTo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountTo.NoteLeftIndent = CType(2, Byte)
        Me.txtStoredValueAmountTo.NoteText = "元，"
        Me.txtStoredValueAmountTo.NoteVisible = False
        Me.txtStoredValueAmountTo.NoteWidth = 35
        Me.txtStoredValueAmountTo.Size = New System.Drawing.Size(153, 24)
        Me.txtStoredValueAmountTo.TabIndex = 14
        Me.txtStoredValueAmountTo.TextFormat = ""
        Me.txtStoredValueAmountTo.TextMultiLine = False
        Me.txtStoredValueAmountTo.TextWidth = 200
        '
        'btnAdd_D
        '
        Me.btnAdd_D.Location = New System.Drawing.Point(674, 3)
        Me.btnAdd_D.Name = "btnAdd_D"
        Me.btnAdd_D.Size = New System.Drawing.Size(72, 28)
        Me.btnAdd_D.TabIndex = 4
        Me.btnAdd_D.Text = "增加"
        Me.btnAdd_D.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage4.Controls.Add(Me.grd5)
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(822, 410)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "管理费规则"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'grd5
        '
        Me.grd5.AllowDrop = True
        Me.grd5.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd5.CurrentColumnIndex = -1
        Me.grd5.CurrentRowIndex = -1
        Me.grd5.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd5.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd5.EnableTreeView = False
        Me.grd5.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd5.GridID = "NetGrid2"
        Me.grd5.ImageList = Nothing
        Me.grd5.Location = New System.Drawing.Point(3, 75)
        Me.grd5.Margin = New System.Windows.Forms.Padding(1)
        Me.grd5.Name = "grd5"
        Me.grd5.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd5.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd5.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd5.ShowTreeLines = False
        Me.grd5.ShowTreeNodeImage = False
        Me.grd5.Size = New System.Drawing.Size(816, 332)
        Me.grd5.StopValidateGrid = False
        Me.grd5.TabIndex = 11
        Me.grd5.Zoom = 1.0!
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 5
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 63.67265!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.994012!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.txtDeductValue, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.txtDeductType, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtDeductActionType, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.btnAdd_E, 3, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(816, 72)
        Me.TableLayoutPanel7.TabIndex = 13
        '
        'txtDeductValue
        '
        Me.txtDeductValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDeductValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDeductValue.ColumnSepWidth = CType(1, Byte)
        Me.txtDeductValue.EditorAutoSize = True
        Me.txtDeductValue.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDeductValue.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtDeductValue.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDeductValue.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDeductValue.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtDeductValue.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDeductValue.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtDeductValue.EditorForeColor = System.Drawing.Color.Black
        Me.txtDeductValue.EditorLocked = False
        Me.txtDeductValue.EditorMultiLine = False
        Me.txtDeductValue.EditorText = ""
        Me.txtDeductValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtDeductValue.EditorValue = ""
        Me.txtDeductValue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtDeductValue.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeductValue.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtDeductValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtDeductValue.LabelText = ""
        Me.txtDeductValue.LabelVisible = False
        Me.txtDeductValue.LabelWidth = 80
        Me.txtDeductValue.Location = New System.Drawing.Point(225, 36)
        Me.txtDeductValue.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDeductValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtDeductValue.MarkText = ""
        Me.txtDeductValue.MarkWidth = 9
        Me.txtDeductValue.MaxLength = 0
        Me.txtDeductValue.MaxValue = 0.0!
        Me.txtDeductValue.MinValue = 0.0!
        Me.txtDeductValue.Name = "txtDeductValue"
        Me.txtDeductValue.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtDeductValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductValue.NoteForeColor = System.Drawing.Color.Black
        Me.txtDeductValue.NoteLeftIndent = CType(2, Byte)
        Me.txtDeductValue.NoteText = "元"
        Me.txtDeductValue.NoteVisible = True
        Me.txtDeductValue.NoteWidth = 35
        Me.txtDeductValue.Size = New System.Drawing.Size(171, 24)
        Me.txtDeductValue.TabIndex = 16
        Me.txtDeductValue.TextFormat = ""
        Me.txtDeductValue.TextMultiLine = False
        Me.txtDeductValue.TextWidth = 200
        '
        'txtDeductType
        '
        Me.txtDeductType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDeductType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDeductType.ColumnSepWidth = CType(1, Byte)
        Me.txtDeductType.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDeductType.EditorAutoSize = True
        Me.txtDeductType.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDeductType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtDeductType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDeductType.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDeductType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtDeductType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDeductType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtDeductType.EditorForeColor = System.Drawing.Color.Black
        Me.txtDeductType.EditorLocked = False
        Me.txtDeductType.EditorMultiLine = False
        Me.txtDeductType.EditorText = ""
        Me.txtDeductType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtDeductType.EditorValue = ""
        Me.txtDeductType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtDeductType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeductType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtDeductType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductType.LabelForeColor = System.Drawing.Color.Black
        Me.txtDeductType.LabelText = "在"
        Me.txtDeductType.LabelVisible = True
        Me.txtDeductType.LabelWidth = 40
        Me.txtDeductType.Location = New System.Drawing.Point(4, 3)
        Me.txtDeductType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDeductType.MarkForeColor = System.Drawing.Color.Red
        Me.txtDeductType.MarkText = ""
        Me.txtDeductType.MarkWidth = 9
        Me.txtDeductType.MaxLength = 0
        Me.txtDeductType.MaxValue = 0.0!
        Me.txtDeductType.MinValue = 0.0!
        Me.txtDeductType.Name = "txtDeductType"
        Me.txtDeductType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtDeductType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductType.NoteForeColor = System.Drawing.Color.Black
        Me.txtDeductType.NoteLeftIndent = CType(2, Byte)
        Me.txtDeductType.NoteText = ""
        Me.txtDeductType.NoteVisible = False
        Me.txtDeductType.NoteWidth = 35
        Me.txtDeductType.Size = New System.Drawing.Size(213, 24)
        Me.txtDeductType.TabIndex = 1
        Me.txtDeductType.TextFormat = ""
        Me.txtDeductType.TextMultiLine = False
        Me.txtDeductType.TextWidth = 200
        '
        'txtDeductActionType
        '
        Me.txtDeductActionType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDeductActionType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDeductActionType.ColumnSepWidth = CType(1, Byte)
        Me.txtDeductActionType.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDeductActionType.EditorAutoSize = True
        Me.txtDeductActionType.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDeductActionType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtDeductActionType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDeductActionType.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDeductActionType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtDeductActionType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDeductActionType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtDeductActionType.EditorForeColor = System.Drawing.Color.Black
        Me.txtDeductActionType.EditorLocked = False
        Me.txtDeductActionType.EditorMultiLine = False
        Me.txtDeductActionType.EditorText = ""
        Me.txtDeductActionType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtDeductActionType.EditorValue = ""
        Me.txtDeductActionType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtDeductActionType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeductActionType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtDeductActionType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductActionType.LabelForeColor = System.Drawing.Color.Black
        Me.txtDeductActionType.LabelText = "自动"
        Me.txtDeductActionType.LabelVisible = True
        Me.txtDeductActionType.LabelWidth = 40
        Me.txtDeductActionType.Location = New System.Drawing.Point(4, 36)
        Me.txtDeductActionType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDeductActionType.MarkForeColor = System.Drawing.Color.Red
        Me.txtDeductActionType.MarkText = ""
        Me.txtDeductActionType.MarkWidth = 9
        Me.txtDeductActionType.MaxLength = 0
        Me.txtDeductActionType.MaxValue = 0.0!
        Me.txtDeductActionType.MinValue = 0.0!
        Me.txtDeductActionType.Name = "txtDeductActionType"
        Me.txtDeductActionType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtDeductActionType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductActionType.NoteForeColor = System.Drawing.Color.Black
        Me.txtDeductActionType.NoteLeftIndent = CType(2, Byte)
        Me.txtDeductActionType.NoteText = ""
        Me.txtDeductActionType.NoteVisible = False
        Me.txtDeductActionType.NoteWidth = 35
        Me.txtDeductActionType.Size = New System.Drawing.Size(213, 24)
        Me.txtDeductActionType.TabIndex = 13
        Me.txtDeductActionType.TextFormat = ""
        Me.txtDeductActionType.TextMultiLine = False
        Me.txtDeductActionType.TextWidth = 200
        '
        'btnAdd_E
        '
        Me.btnAdd_E.Location = New System.Drawing.Point(666, 36)
        Me.btnAdd_E.Name = "btnAdd_E"
        Me.btnAdd_E.Size = New System.Drawing.Size(72, 28)
        Me.btnAdd_E.TabIndex = 4
        Me.btnAdd_E.Text = "增加"
        Me.btnAdd_E.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtDayOfWeek)
        Me.Panel1.Controls.Add(Me.txtDeductDateTime)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(222, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(421, 31)
        Me.Panel1.TabIndex = 18
        '
        'txtDayOfWeek
        '
        Me.txtDayOfWeek.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDayOfWeek.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDayOfWeek.ColumnSepWidth = CType(1, Byte)
        Me.txtDayOfWeek.EditorAutoSize = True
        Me.txtDayOfWeek.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDayOfWeek.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtDayOfWeek.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDayOfWeek.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDayOfWeek.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtDayOfWeek.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDayOfWeek.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtDayOfWeek.EditorForeColor = System.Drawing.Color.Black
        Me.txtDayOfWeek.EditorLocked = False
        Me.txtDayOfWeek.EditorMultiLine = False
        Me.txtDayOfWeek.EditorText = ""
        Me.txtDayOfWeek.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtDayOfWeek.EditorValue = ""
        Me.txtDayOfWeek.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtDayOfWeek.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDayOfWeek.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtDayOfWeek.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDayOfWeek.LabelForeColor = System.Drawing.Color.Black
        Me.txtDayOfWeek.LabelText = "在"
        Me.txtDayOfWeek.LabelVisible = False
        Me.txtDayOfWeek.LabelWidth = 40
        Me.txtDayOfWeek.Location = New System.Drawing.Point(3, 4)
        Me.txtDayOfWeek.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDayOfWeek.MarkForeColor = System.Drawing.Color.Red
        Me.txtDayOfWeek.MarkText = ""
        Me.txtDayOfWeek.MarkWidth = 9
        Me.txtDayOfWeek.MaxLength = 0
        Me.txtDayOfWeek.MaxValue = 0.0!
        Me.txtDayOfWeek.MinValue = 0.0!
        Me.txtDayOfWeek.Name = "txtDayOfWeek"
        Me.txtDayOfWeek.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtDayOfWeek.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDayOfWeek.NoteForeColor = System.Drawing.Color.Black
        Me.txtDayOfWeek.NoteLeftIndent = CType(2, Byte)
        Me.txtDayOfWeek.NoteText = ""
        Me.txtDayOfWeek.NoteVisible = False
        Me.txtDayOfWeek.NoteWidth = 35
        Me.txtDayOfWeek.Size = New System.Drawing.Size(96, 24)
        Me.txtDayOfWeek.TabIndex = 19
        Me.txtDayOfWeek.TextFormat = ""
        Me.txtDayOfWeek.TextMultiLine = False
        Me.txtDayOfWeek.TextWidth = 200
        '
        'txtDeductDateTime
        '
        Me.txtDeductDateTime.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.txtDeductDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.txtDeductDateTime.Location = New System.Drawing.Point(105, 5)
        Me.txtDeductDateTime.Name = "txtDeductDateTime"
        Me.txtDeductDateTime.Size = New System.Drawing.Size(137, 20)
        Me.txtDeductDateTime.TabIndex = 17
        '
        'chkAutoConsumeAfterReadCard
        '
        Me.chkAutoConsumeAfterReadCard.AutoSize = True
        Me.chkAutoConsumeAfterReadCard.Location = New System.Drawing.Point(112, 4)
        Me.chkAutoConsumeAfterReadCard.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.chkAutoConsumeAfterReadCard.Name = "chkAutoConsumeAfterReadCard"
        Me.chkAutoConsumeAfterReadCard.Size = New System.Drawing.Size(206, 17)
        Me.chkAutoConsumeAfterReadCard.TabIndex = 13
        Me.chkAutoConsumeAfterReadCard.Text = "读卡后，自动记录为最后消费时间"
        Me.chkAutoConsumeAfterReadCard.UseVisualStyleBackColor = True
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CtlToolBar1.ButtonImageSizeType = VIPCardLibrary.Enums.lbeButtonImageSizeType.Size16X16
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(1007, 26)
        Me.CtlToolBar1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkAutoConsumeAfterReadCard)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(421, 114)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(392, 32)
        Me.Panel2.TabIndex = 14
        '
        'frmMemberGrade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1013, 479)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.HelpButton = True
        Me.Name = "frmMemberGrade"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TabText = "会员等级"
        Me.Text = "会员等级"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage0.PerformLayout()
        Me.tableLb_A.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
