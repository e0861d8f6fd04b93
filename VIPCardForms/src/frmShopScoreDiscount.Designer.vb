Partial Class frmShopScoreDiscount
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tvShop = New System.Windows.Forms.TreeView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.grdOrder = New beldeLio.NetGrid()
        Me.txtAllowWholeOrderRule = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnWholeOrderAdd = New System.Windows.Forms.Button()
        Me.txtOrderAmountFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderAmountTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtScoreSpecialFavour = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtDiscountSpecialFavour = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtAllowMemberGradeScore = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShopScoreFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAllowProductScore = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtBirthdayScoreFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtAllowTimeSectionRule = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TabControlTimeSection = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtStart1 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtEnd1 = New System.Windows.Forms.DateTimePicker()
        Me.txtTimeFrameID1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.grdTF1 = New beldeLio.NetGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.dtStart2 = New System.Windows.Forms.DateTimePicker()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.dtEnd2 = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTimeFrameID2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grdTF2 = New beldeLio.NetGrid()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.dtStart3 = New System.Windows.Forms.DateTimePicker()
        Me.dtEnd3 = New System.Windows.Forms.DateTimePicker()
        Me.txtTimeFrameID3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grdTF3 = New beldeLio.NetGrid()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtWeekDay7 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtWeekDay6 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtWeekDay5 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtWeekDay4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtWeekDay3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtWeekDay2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtWeekDay1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtAllowMemberGradeDiscount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShopDiscountFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAllowProductDiscount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtBirthdayDiscountFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtInheritsFromHomeShop = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtlTextEditor1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TabControlTimeSection.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1025.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CtlToolBar1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1025, 30)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'tvShop
        '
        Me.tvShop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvShop.Location = New System.Drawing.Point(3, 51)
        Me.tvShop.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.tvShop.Name = "tvShop"
        Me.tvShop.Size = New System.Drawing.Size(201, 654)
        Me.tvShop.TabIndex = 14
        Me.tvShop.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(815, 708)
        Me.TabControl1.TabIndex = 12
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(807, 682)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox4, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox1, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox3, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.txtNote, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox2, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.txtInheritsFromHomeShop, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 6
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(801, 676)
        Me.TableLayoutPanel6.TabIndex = 16
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel9)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(1, 416)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(1)
        Me.GroupBox4.Size = New System.Drawing.Size(799, 204)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.grdOrder, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.txtAllowWholeOrderRule, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel10, 0, 1)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(1, 14)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 3
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(797, 189)
        Me.TableLayoutPanel9.TabIndex = 16
        '
        'grdOrder
        '
        Me.grdOrder.AllowDrop = True
        Me.grdOrder.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdOrder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdOrder.CurrentColumnIndex = -1
        Me.grdOrder.CurrentRowIndex = -1
        Me.grdOrder.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOrder.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdOrder.EnableTreeView = False
        Me.grdOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grdOrder.GridID = "NetGrid2"
        Me.grdOrder.ImageList = Nothing
        Me.grdOrder.Location = New System.Drawing.Point(1, 67)
        Me.grdOrder.Margin = New System.Windows.Forms.Padding(1)
        Me.grdOrder.Name = "grdOrder"
        Me.grdOrder.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdOrder.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdOrder.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdOrder.ShowTreeLines = False
        Me.grdOrder.ShowTreeNodeImage = False
        Me.grdOrder.Size = New System.Drawing.Size(795, 121)
        Me.grdOrder.StopValidateGrid = False
        Me.grdOrder.TabIndex = 10
        Me.grdOrder.Zoom = 1.0!
        '
        'txtAllowWholeOrderRule
        '
        Me.txtAllowWholeOrderRule.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtAllowWholeOrderRule.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowWholeOrderRule.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowWholeOrderRule.EditorAutoSize = True
        Me.txtAllowWholeOrderRule.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowWholeOrderRule.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowWholeOrderRule.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowWholeOrderRule.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowWholeOrderRule.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowWholeOrderRule.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowWholeOrderRule.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowWholeOrderRule.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowWholeOrderRule.EditorLocked = False
        Me.txtAllowWholeOrderRule.EditorMultiLine = False
        Me.txtAllowWholeOrderRule.EditorText = "txtAllowWholeOrderRule"
        Me.txtAllowWholeOrderRule.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAllowWholeOrderRule.EditorValue = 0
        Me.txtAllowWholeOrderRule.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtAllowWholeOrderRule.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowWholeOrderRule.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowWholeOrderRule.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowWholeOrderRule.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowWholeOrderRule.LabelText = ""
        Me.txtAllowWholeOrderRule.LabelVisible = True
        Me.txtAllowWholeOrderRule.LabelWidth = 100
        Me.txtAllowWholeOrderRule.Location = New System.Drawing.Point(4, 3)
        Me.txtAllowWholeOrderRule.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowWholeOrderRule.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowWholeOrderRule.MarkText = ""
        Me.txtAllowWholeOrderRule.MarkWidth = 9
        Me.txtAllowWholeOrderRule.MaxLength = 0
        Me.txtAllowWholeOrderRule.MaxValue = 0.0!
        Me.txtAllowWholeOrderRule.MinValue = 0.0!
        Me.txtAllowWholeOrderRule.Name = "txtAllowWholeOrderRule"
        Me.txtAllowWholeOrderRule.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowWholeOrderRule.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowWholeOrderRule.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowWholeOrderRule.NoteLeftIndent = 2
        Me.txtAllowWholeOrderRule.NoteText = "Note"
        Me.txtAllowWholeOrderRule.NoteVisible = True
        Me.txtAllowWholeOrderRule.NoteWidth = 50
        Me.txtAllowWholeOrderRule.Size = New System.Drawing.Size(171, 26)
        Me.txtAllowWholeOrderRule.TabIndex = 2
        Me.txtAllowWholeOrderRule.TextFormat = ""
        Me.txtAllowWholeOrderRule.TextMultiLine = False
        Me.txtAllowWholeOrderRule.TextWidth = 200
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 5
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.btnWholeOrderAdd, 4, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.txtOrderAmountFrom, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.txtOrderAmountTo, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.txtScoreSpecialFavour, 3, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.txtDiscountSpecialFavour, 2, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(1, 34)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(795, 31)
        Me.TableLayoutPanel10.TabIndex = 3
        '
        'btnWholeOrderAdd
        '
        Me.btnWholeOrderAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnWholeOrderAdd.Location = New System.Drawing.Point(747, 3)
        Me.btnWholeOrderAdd.Name = "btnWholeOrderAdd"
        Me.btnWholeOrderAdd.Size = New System.Drawing.Size(45, 24)
        Me.btnWholeOrderAdd.TabIndex = 11
        Me.btnWholeOrderAdd.Text = "增加"
        Me.btnWholeOrderAdd.UseVisualStyleBackColor = True
        '
        'txtOrderAmountFrom
        '
        Me.txtOrderAmountFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtOrderAmountFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderAmountFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderAmountFrom.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderAmountFrom.EditorAutoSize = True
        Me.txtOrderAmountFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderAmountFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderAmountFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderAmountFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderAmountFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderAmountFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderAmountFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderAmountFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderAmountFrom.EditorLocked = False
        Me.txtOrderAmountFrom.EditorMultiLine = False
        Me.txtOrderAmountFrom.EditorText = ""
        Me.txtOrderAmountFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderAmountFrom.EditorValue = ""
        Me.txtOrderAmountFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderAmountFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderAmountFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderAmountFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderAmountFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderAmountFrom.LabelText = "整单消费"
        Me.txtOrderAmountFrom.LabelVisible = True
        Me.txtOrderAmountFrom.LabelWidth = 60
        Me.txtOrderAmountFrom.Location = New System.Drawing.Point(4, 3)
        Me.txtOrderAmountFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderAmountFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderAmountFrom.MarkText = ""
        Me.txtOrderAmountFrom.MarkWidth = 9
        Me.txtOrderAmountFrom.MaxLength = 0
        Me.txtOrderAmountFrom.MaxValue = 0.0!
        Me.txtOrderAmountFrom.MinValue = 0.0!
        Me.txtOrderAmountFrom.Name = "txtOrderAmountFrom"
        Me.txtOrderAmountFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderAmountFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderAmountFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderAmountFrom.NoteLeftIndent = 2
        Me.txtOrderAmountFrom.NoteText = "Note"
        Me.txtOrderAmountFrom.NoteVisible = False
        Me.txtOrderAmountFrom.NoteWidth = 50
        Me.txtOrderAmountFrom.Size = New System.Drawing.Size(178, 24)
        Me.txtOrderAmountFrom.TabIndex = 5
        Me.txtOrderAmountFrom.TextFormat = ""
        Me.txtOrderAmountFrom.TextMultiLine = False
        Me.txtOrderAmountFrom.TextWidth = 50
        '
        'txtOrderAmountTo
        '
        Me.txtOrderAmountTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtOrderAmountTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderAmountTo.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderAmountTo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderAmountTo.EditorAutoSize = True
        Me.txtOrderAmountTo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderAmountTo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderAmountTo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderAmountTo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderAmountTo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderAmountTo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderAmountTo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderAmountTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderAmountTo.EditorLocked = False
        Me.txtOrderAmountTo.EditorMultiLine = False
        Me.txtOrderAmountTo.EditorText = ""
        Me.txtOrderAmountTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderAmountTo.EditorValue = ""
        Me.txtOrderAmountTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderAmountTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderAmountTo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderAmountTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderAmountTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderAmountTo.LabelText = "元到"
        Me.txtOrderAmountTo.LabelVisible = True
        Me.txtOrderAmountTo.LabelWidth = 40
        Me.txtOrderAmountTo.Location = New System.Drawing.Point(190, 3)
        Me.txtOrderAmountTo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderAmountTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderAmountTo.MarkText = ""
        Me.txtOrderAmountTo.MarkWidth = 9
        Me.txtOrderAmountTo.MaxLength = 0
        Me.txtOrderAmountTo.MaxValue = 0.0!
        Me.txtOrderAmountTo.MinValue = 0.0!
        Me.txtOrderAmountTo.Name = "txtOrderAmountTo"
        Me.txtOrderAmountTo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderAmountTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderAmountTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderAmountTo.NoteLeftIndent = 2
        Me.txtOrderAmountTo.NoteText = "之间"
        Me.txtOrderAmountTo.NoteVisible = True
        Me.txtOrderAmountTo.NoteWidth = 50
        Me.txtOrderAmountTo.Size = New System.Drawing.Size(178, 24)
        Me.txtOrderAmountTo.TabIndex = 6
        Me.txtOrderAmountTo.TextFormat = ""
        Me.txtOrderAmountTo.TextMultiLine = False
        Me.txtOrderAmountTo.TextWidth = 50
        '
        'txtScoreSpecialFavour
        '
        Me.txtScoreSpecialFavour.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtScoreSpecialFavour.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtScoreSpecialFavour.ColumnSepWidth = CType(1, Byte)
        Me.txtScoreSpecialFavour.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtScoreSpecialFavour.EditorAutoSize = True
        Me.txtScoreSpecialFavour.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtScoreSpecialFavour.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtScoreSpecialFavour.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtScoreSpecialFavour.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtScoreSpecialFavour.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtScoreSpecialFavour.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtScoreSpecialFavour.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtScoreSpecialFavour.EditorForeColor = System.Drawing.Color.Black
        Me.txtScoreSpecialFavour.EditorLocked = False
        Me.txtScoreSpecialFavour.EditorMultiLine = False
        Me.txtScoreSpecialFavour.EditorText = ""
        Me.txtScoreSpecialFavour.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtScoreSpecialFavour.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtScoreSpecialFavour.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtScoreSpecialFavour.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScoreSpecialFavour.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtScoreSpecialFavour.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreSpecialFavour.LabelForeColor = System.Drawing.Color.Black
        Me.txtScoreSpecialFavour.LabelText = "积分额外奖励%"
        Me.txtScoreSpecialFavour.LabelVisible = True
        Me.txtScoreSpecialFavour.LabelWidth = 100
        Me.txtScoreSpecialFavour.Location = New System.Drawing.Point(562, 3)
        Me.txtScoreSpecialFavour.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtScoreSpecialFavour.MarkForeColor = System.Drawing.Color.Red
        Me.txtScoreSpecialFavour.MarkText = ""
        Me.txtScoreSpecialFavour.MarkWidth = 9
        Me.txtScoreSpecialFavour.MaxLength = 0
        Me.txtScoreSpecialFavour.MaxValue = 0.0!
        Me.txtScoreSpecialFavour.MinValue = 0.0!
        Me.txtScoreSpecialFavour.Name = "txtScoreSpecialFavour"
        Me.txtScoreSpecialFavour.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtScoreSpecialFavour.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreSpecialFavour.NoteForeColor = System.Drawing.Color.Black
        Me.txtScoreSpecialFavour.NoteLeftIndent = 2
        Me.txtScoreSpecialFavour.NoteText = "Note"
        Me.txtScoreSpecialFavour.NoteVisible = False
        Me.txtScoreSpecialFavour.NoteWidth = 50
        Me.txtScoreSpecialFavour.Size = New System.Drawing.Size(178, 24)
        Me.txtScoreSpecialFavour.TabIndex = 4
        Me.txtScoreSpecialFavour.TextFormat = ""
        Me.txtScoreSpecialFavour.TextMultiLine = False
        Me.txtScoreSpecialFavour.TextWidth = 70
        '
        'txtDiscountSpecialFavour
        '
        Me.txtDiscountSpecialFavour.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDiscountSpecialFavour.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDiscountSpecialFavour.ColumnSepWidth = CType(1, Byte)
        Me.txtDiscountSpecialFavour.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDiscountSpecialFavour.EditorAutoSize = True
        Me.txtDiscountSpecialFavour.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDiscountSpecialFavour.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtDiscountSpecialFavour.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDiscountSpecialFavour.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtDiscountSpecialFavour.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtDiscountSpecialFavour.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtDiscountSpecialFavour.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtDiscountSpecialFavour.EditorForeColor = System.Drawing.Color.Black
        Me.txtDiscountSpecialFavour.EditorLocked = False
        Me.txtDiscountSpecialFavour.EditorMultiLine = False
        Me.txtDiscountSpecialFavour.EditorText = ""
        Me.txtDiscountSpecialFavour.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtDiscountSpecialFavour.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDiscountSpecialFavour.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtDiscountSpecialFavour.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscountSpecialFavour.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtDiscountSpecialFavour.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDiscountSpecialFavour.LabelForeColor = System.Drawing.Color.Black
        Me.txtDiscountSpecialFavour.LabelText = "折扣额外优惠%"
        Me.txtDiscountSpecialFavour.LabelVisible = True
        Me.txtDiscountSpecialFavour.LabelWidth = 100
        Me.txtDiscountSpecialFavour.Location = New System.Drawing.Point(376, 3)
        Me.txtDiscountSpecialFavour.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDiscountSpecialFavour.MarkForeColor = System.Drawing.Color.Red
        Me.txtDiscountSpecialFavour.MarkText = ""
        Me.txtDiscountSpecialFavour.MarkWidth = 9
        Me.txtDiscountSpecialFavour.MaxLength = 0
        Me.txtDiscountSpecialFavour.MaxValue = 0.0!
        Me.txtDiscountSpecialFavour.MinValue = 0.0!
        Me.txtDiscountSpecialFavour.Name = "txtDiscountSpecialFavour"
        Me.txtDiscountSpecialFavour.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtDiscountSpecialFavour.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDiscountSpecialFavour.NoteForeColor = System.Drawing.Color.Black
        Me.txtDiscountSpecialFavour.NoteLeftIndent = 2
        Me.txtDiscountSpecialFavour.NoteText = "Note"
        Me.txtDiscountSpecialFavour.NoteVisible = False
        Me.txtDiscountSpecialFavour.NoteWidth = 50
        Me.txtDiscountSpecialFavour.Size = New System.Drawing.Size(178, 24)
        Me.txtDiscountSpecialFavour.TabIndex = 3
        Me.txtDiscountSpecialFavour.TextFormat = ""
        Me.txtDiscountSpecialFavour.TextMultiLine = False
        Me.txtDiscountSpecialFavour.TextWidth = 70
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel7)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(795, 59)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "常规积分规则"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 4
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.txtAllowMemberGradeScore, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtShopScoreFactor, 3, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtAllowProductScore, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtBirthdayScoreFactor, 2, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(789, 40)
        Me.TableLayoutPanel7.TabIndex = 4
        '
        'txtAllowMemberGradeScore
        '
        Me.txtAllowMemberGradeScore.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtAllowMemberGradeScore.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowMemberGradeScore.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowMemberGradeScore.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAllowMemberGradeScore.EditorAutoSize = True
        Me.txtAllowMemberGradeScore.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowMemberGradeScore.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowMemberGradeScore.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowMemberGradeScore.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowMemberGradeScore.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowMemberGradeScore.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowMemberGradeScore.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowMemberGradeScore.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowMemberGradeScore.EditorLocked = False
        Me.txtAllowMemberGradeScore.EditorMultiLine = False
        Me.txtAllowMemberGradeScore.EditorText = "AllowMem"
        Me.txtAllowMemberGradeScore.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAllowMemberGradeScore.EditorValue = 0
        Me.txtAllowMemberGradeScore.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtAllowMemberGradeScore.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowMemberGradeScore.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowMemberGradeScore.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowMemberGradeScore.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowMemberGradeScore.LabelText = ""
        Me.txtAllowMemberGradeScore.LabelVisible = True
        Me.txtAllowMemberGradeScore.LabelWidth = 100
        Me.txtAllowMemberGradeScore.Location = New System.Drawing.Point(4, 3)
        Me.txtAllowMemberGradeScore.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowMemberGradeScore.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowMemberGradeScore.MarkText = ""
        Me.txtAllowMemberGradeScore.MarkWidth = 11
        Me.txtAllowMemberGradeScore.MaxLength = 0
        Me.txtAllowMemberGradeScore.MaxValue = 0.0!
        Me.txtAllowMemberGradeScore.MinValue = 0.0!
        Me.txtAllowMemberGradeScore.Name = "txtAllowMemberGradeScore"
        Me.txtAllowMemberGradeScore.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowMemberGradeScore.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowMemberGradeScore.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowMemberGradeScore.NoteLeftIndent = 2
        Me.txtAllowMemberGradeScore.NoteText = "Note"
        Me.txtAllowMemberGradeScore.NoteVisible = False
        Me.txtAllowMemberGradeScore.NoteWidth = 50
        Me.txtAllowMemberGradeScore.Size = New System.Drawing.Size(189, 26)
        Me.txtAllowMemberGradeScore.TabIndex = 1
        Me.txtAllowMemberGradeScore.TextFormat = ""
        Me.txtAllowMemberGradeScore.TextMultiLine = False
        Me.txtAllowMemberGradeScore.TextWidth = 200
        '
        'txtShopScoreFactor
        '
        Me.txtShopScoreFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopScoreFactor.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopScoreFactor.ColumnSepWidth = CType(1, Byte)
        Me.txtShopScoreFactor.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopScoreFactor.EditorAutoSize = True
        Me.txtShopScoreFactor.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopScoreFactor.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopScoreFactor.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopScoreFactor.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopScoreFactor.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopScoreFactor.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopScoreFactor.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopScoreFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopScoreFactor.EditorLocked = False
        Me.txtShopScoreFactor.EditorMultiLine = False
        Me.txtShopScoreFactor.EditorText = "ShopScoreFactor"
        Me.txtShopScoreFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtShopScoreFactor.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtShopScoreFactor.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtShopScoreFactor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopScoreFactor.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopScoreFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopScoreFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopScoreFactor.LabelText = "txtShopScoreFactor"
        Me.txtShopScoreFactor.LabelVisible = True
        Me.txtShopScoreFactor.LabelWidth = 110
        Me.txtShopScoreFactor.Location = New System.Drawing.Point(595, 3)
        Me.txtShopScoreFactor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopScoreFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopScoreFactor.MarkText = ""
        Me.txtShopScoreFactor.MarkWidth = 9
        Me.txtShopScoreFactor.MaxLength = 0
        Me.txtShopScoreFactor.MaxValue = 1000.0!
        Me.txtShopScoreFactor.MinValue = 0.0!
        Me.txtShopScoreFactor.Name = "txtShopScoreFactor"
        Me.txtShopScoreFactor.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopScoreFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopScoreFactor.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopScoreFactor.NoteLeftIndent = 2
        Me.txtShopScoreFactor.NoteText = "Note"
        Me.txtShopScoreFactor.NoteVisible = False
        Me.txtShopScoreFactor.NoteWidth = 50
        Me.txtShopScoreFactor.Size = New System.Drawing.Size(190, 24)
        Me.txtShopScoreFactor.TabIndex = 0
        Me.txtShopScoreFactor.TextFormat = ""
        Me.txtShopScoreFactor.TextMultiLine = False
        Me.txtShopScoreFactor.TextWidth = 70
        '
        'txtAllowProductScore
        '
        Me.txtAllowProductScore.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtAllowProductScore.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowProductScore.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowProductScore.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAllowProductScore.EditorAutoSize = True
        Me.txtAllowProductScore.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowProductScore.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowProductScore.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowProductScore.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowProductScore.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowProductScore.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowProductScore.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowProductScore.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowProductScore.EditorLocked = False
        Me.txtAllowProductScore.EditorMultiLine = False
        Me.txtAllowProductScore.EditorText = "AllowCon"
        Me.txtAllowProductScore.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAllowProductScore.EditorValue = 0
        Me.txtAllowProductScore.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtAllowProductScore.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowProductScore.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowProductScore.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowProductScore.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowProductScore.LabelText = ""
        Me.txtAllowProductScore.LabelVisible = True
        Me.txtAllowProductScore.LabelWidth = 100
        Me.txtAllowProductScore.Location = New System.Drawing.Point(201, 3)
        Me.txtAllowProductScore.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowProductScore.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowProductScore.MarkText = ""
        Me.txtAllowProductScore.MarkWidth = 11
        Me.txtAllowProductScore.MaxLength = 0
        Me.txtAllowProductScore.MaxValue = 0.0!
        Me.txtAllowProductScore.MinValue = 0.0!
        Me.txtAllowProductScore.Name = "txtAllowProductScore"
        Me.txtAllowProductScore.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowProductScore.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowProductScore.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowProductScore.NoteLeftIndent = 2
        Me.txtAllowProductScore.NoteText = "Note"
        Me.txtAllowProductScore.NoteVisible = False
        Me.txtAllowProductScore.NoteWidth = 50
        Me.txtAllowProductScore.Size = New System.Drawing.Size(189, 26)
        Me.txtAllowProductScore.TabIndex = 2
        Me.txtAllowProductScore.TextFormat = ""
        Me.txtAllowProductScore.TextMultiLine = False
        Me.txtAllowProductScore.TextWidth = 200
        '
        'txtBirthdayScoreFactor
        '
        Me.txtBirthdayScoreFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtBirthdayScoreFactor.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtBirthdayScoreFactor.ColumnSepWidth = CType(1, Byte)
        Me.txtBirthdayScoreFactor.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtBirthdayScoreFactor.EditorAutoSize = True
        Me.txtBirthdayScoreFactor.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtBirthdayScoreFactor.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayScoreFactor.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtBirthdayScoreFactor.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtBirthdayScoreFactor.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayScoreFactor.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtBirthdayScoreFactor.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtBirthdayScoreFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtBirthdayScoreFactor.EditorLocked = False
        Me.txtBirthdayScoreFactor.EditorMultiLine = False
        Me.txtBirthdayScoreFactor.EditorText = ""
        Me.txtBirthdayScoreFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtBirthdayScoreFactor.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthdayScoreFactor.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtBirthdayScoreFactor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthdayScoreFactor.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayScoreFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthdayScoreFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtBirthdayScoreFactor.LabelText = "txtBirthdayScoreFactor"
        Me.txtBirthdayScoreFactor.LabelVisible = True
        Me.txtBirthdayScoreFactor.LabelWidth = 110
        Me.txtBirthdayScoreFactor.Location = New System.Drawing.Point(398, 3)
        Me.txtBirthdayScoreFactor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtBirthdayScoreFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtBirthdayScoreFactor.MarkText = ""
        Me.txtBirthdayScoreFactor.MarkWidth = 9
        Me.txtBirthdayScoreFactor.MaxLength = 0
        Me.txtBirthdayScoreFactor.MaxValue = 1000.0!
        Me.txtBirthdayScoreFactor.MinValue = 0.0!
        Me.txtBirthdayScoreFactor.Name = "txtBirthdayScoreFactor"
        Me.txtBirthdayScoreFactor.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayScoreFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthdayScoreFactor.NoteForeColor = System.Drawing.Color.Black
        Me.txtBirthdayScoreFactor.NoteLeftIndent = 2
        Me.txtBirthdayScoreFactor.NoteText = "Note"
        Me.txtBirthdayScoreFactor.NoteVisible = False
        Me.txtBirthdayScoreFactor.NoteWidth = 50
        Me.txtBirthdayScoreFactor.Size = New System.Drawing.Size(189, 24)
        Me.txtBirthdayScoreFactor.TabIndex = 3
        Me.txtBirthdayScoreFactor.TextFormat = ""
        Me.txtBirthdayScoreFactor.TextMultiLine = False
        Me.txtBirthdayScoreFactor.TextWidth = 70
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel8)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(1, 164)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(1)
        Me.GroupBox3.Size = New System.Drawing.Size(799, 250)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.txtAllowTimeSectionRule, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.TabControlTimeSection, 0, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(1, 14)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(797, 235)
        Me.TableLayoutPanel8.TabIndex = 3
        '
        'txtAllowTimeSectionRule
        '
        Me.txtAllowTimeSectionRule.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtAllowTimeSectionRule.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowTimeSectionRule.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowTimeSectionRule.EditorAutoSize = True
        Me.txtAllowTimeSectionRule.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowTimeSectionRule.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowTimeSectionRule.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowTimeSectionRule.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowTimeSectionRule.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowTimeSectionRule.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowTimeSectionRule.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowTimeSectionRule.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowTimeSectionRule.EditorLocked = False
        Me.txtAllowTimeSectionRule.EditorMultiLine = False
        Me.txtAllowTimeSectionRule.EditorText = "txtAllowTimeSectionRule"
        Me.txtAllowTimeSectionRule.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAllowTimeSectionRule.EditorValue = 0
        Me.txtAllowTimeSectionRule.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtAllowTimeSectionRule.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowTimeSectionRule.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowTimeSectionRule.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowTimeSectionRule.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowTimeSectionRule.LabelText = ""
        Me.txtAllowTimeSectionRule.LabelVisible = True
        Me.txtAllowTimeSectionRule.LabelWidth = 100
        Me.txtAllowTimeSectionRule.Location = New System.Drawing.Point(4, 3)
        Me.txtAllowTimeSectionRule.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowTimeSectionRule.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowTimeSectionRule.MarkText = ""
        Me.txtAllowTimeSectionRule.MarkWidth = 9
        Me.txtAllowTimeSectionRule.MaxLength = 0
        Me.txtAllowTimeSectionRule.MaxValue = 0.0!
        Me.txtAllowTimeSectionRule.MinValue = 0.0!
        Me.txtAllowTimeSectionRule.Name = "txtAllowTimeSectionRule"
        Me.txtAllowTimeSectionRule.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowTimeSectionRule.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowTimeSectionRule.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowTimeSectionRule.NoteLeftIndent = 2
        Me.txtAllowTimeSectionRule.NoteText = "Note"
        Me.txtAllowTimeSectionRule.NoteVisible = True
        Me.txtAllowTimeSectionRule.NoteWidth = 50
        Me.txtAllowTimeSectionRule.Size = New System.Drawing.Size(253, 26)
        Me.txtAllowTimeSectionRule.TabIndex = 1
        Me.txtAllowTimeSectionRule.TextFormat = ""
        Me.txtAllowTimeSectionRule.TextMultiLine = False
        Me.txtAllowTimeSectionRule.TextWidth = 200
        '
        'TabControlTimeSection
        '
        Me.TabControlTimeSection.Controls.Add(Me.TabPage2)
        Me.TabControlTimeSection.Controls.Add(Me.TabPage3)
        Me.TabControlTimeSection.Controls.Add(Me.TabPage4)
        Me.TabControlTimeSection.Controls.Add(Me.TabPage5)
        Me.TabControlTimeSection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlTimeSection.Location = New System.Drawing.Point(3, 34)
        Me.TabControlTimeSection.Name = "TabControlTimeSection"
        Me.TabControlTimeSection.SelectedIndex = 0
        Me.TabControlTimeSection.Size = New System.Drawing.Size(791, 198)
        Me.TabControlTimeSection.TabIndex = 2
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel11)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(783, 172)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "特定日期"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 1
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel12, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.grdTF1, 0, 1)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 2
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(777, 166)
        Me.TableLayoutPanel11.TabIndex = 18
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 6
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.dtStart1, 1, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.dtEnd1, 3, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.txtTimeFrameID1, 4, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Button1, 5, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel12.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(775, 34)
        Me.TableLayoutPanel12.TabIndex = 12
        '
        'dtStart1
        '
        Me.dtStart1.CustomFormat = "yyyy-MM-dd"
        Me.dtStart1.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtStart1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStart1.Location = New System.Drawing.Point(103, 3)
        Me.dtStart1.Name = "dtStart1"
        Me.dtStart1.Size = New System.Drawing.Size(119, 20)
        Me.dtStart1.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(228, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 28)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "结束日期:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 28)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "开始日期:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtEnd1
        '
        Me.dtEnd1.CustomFormat = "yyyy-MM-dd"
        Me.dtEnd1.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtEnd1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEnd1.Location = New System.Drawing.Point(328, 3)
        Me.dtEnd1.Name = "dtEnd1"
        Me.dtEnd1.Size = New System.Drawing.Size(119, 20)
        Me.dtEnd1.TabIndex = 16
        '
        'txtTimeFrameID1
        '
        Me.txtTimeFrameID1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTimeFrameID1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTimeFrameID1.ColumnSepWidth = CType(1, Byte)
        Me.txtTimeFrameID1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTimeFrameID1.EditorAutoSize = True
        Me.txtTimeFrameID1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTimeFrameID1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTimeFrameID1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTimeFrameID1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTimeFrameID1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID1.EditorForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID1.EditorLocked = False
        Me.txtTimeFrameID1.EditorMultiLine = False
        Me.txtTimeFrameID1.EditorText = ""
        Me.txtTimeFrameID1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtTimeFrameID1.EditorValue = ""
        Me.txtTimeFrameID1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtTimeFrameID1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeFrameID1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTimeFrameID1.LabelForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID1.LabelText = "时段类型:"
        Me.txtTimeFrameID1.LabelVisible = True
        Me.txtTimeFrameID1.LabelWidth = 80
        Me.txtTimeFrameID1.Location = New System.Drawing.Point(454, 3)
        Me.txtTimeFrameID1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtTimeFrameID1.MarkForeColor = System.Drawing.Color.Red
        Me.txtTimeFrameID1.MarkText = ""
        Me.txtTimeFrameID1.MarkWidth = 9
        Me.txtTimeFrameID1.MaxLength = 0
        Me.txtTimeFrameID1.MaxValue = 0.0!
        Me.txtTimeFrameID1.MinValue = 0.0!
        Me.txtTimeFrameID1.Name = "txtTimeFrameID1"
        Me.txtTimeFrameID1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTimeFrameID1.NoteForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID1.NoteLeftIndent = 2
        Me.txtTimeFrameID1.NoteText = "Note"
        Me.txtTimeFrameID1.NoteVisible = False
        Me.txtTimeFrameID1.NoteWidth = 50
        Me.txtTimeFrameID1.Size = New System.Drawing.Size(267, 24)
        Me.txtTimeFrameID1.TabIndex = 12
        Me.txtTimeFrameID1.TextFormat = ""
        Me.txtTimeFrameID1.TextMultiLine = False
        Me.txtTimeFrameID1.TextWidth = 120
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.Location = New System.Drawing.Point(728, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(44, 25)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "增加"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'grdTF1
        '
        Me.grdTF1.AllowDrop = True
        Me.grdTF1.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdTF1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdTF1.CurrentColumnIndex = -1
        Me.grdTF1.CurrentRowIndex = -1
        Me.grdTF1.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdTF1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTF1.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdTF1.EnableTreeView = False
        Me.grdTF1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grdTF1.GridID = "NetGrid2"
        Me.grdTF1.ImageList = Nothing
        Me.grdTF1.Location = New System.Drawing.Point(1, 37)
        Me.grdTF1.Margin = New System.Windows.Forms.Padding(1)
        Me.grdTF1.Name = "grdTF1"
        Me.grdTF1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdTF1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdTF1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdTF1.ShowTreeLines = False
        Me.grdTF1.ShowTreeNodeImage = False
        Me.grdTF1.Size = New System.Drawing.Size(775, 128)
        Me.grdTF1.StopValidateGrid = False
        Me.grdTF1.TabIndex = 11
        Me.grdTF1.Zoom = 1.0!
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel13)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(839, 168)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "每年"
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 1
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.TableLayoutPanel14, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.grdTF2, 0, 1)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 2
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(833, 162)
        Me.TableLayoutPanel13.TabIndex = 23
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 6
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.dtStart2, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Button2, 5, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.dtEnd2, 3, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtTimeFrameID2, 4, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Label4, 2, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(831, 34)
        Me.TableLayoutPanel14.TabIndex = 12
        '
        'dtStart2
        '
        Me.dtStart2.CustomFormat = "MM-dd"
        Me.dtStart2.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtStart2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStart2.Location = New System.Drawing.Point(103, 3)
        Me.dtStart2.Name = "dtStart2"
        Me.dtStart2.Size = New System.Drawing.Size(119, 20)
        Me.dtStart2.TabIndex = 20
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button2.Location = New System.Drawing.Point(784, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(44, 25)
        Me.Button2.TabIndex = 22
        Me.Button2.Text = "增加"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'dtEnd2
        '
        Me.dtEnd2.CustomFormat = "MM-dd"
        Me.dtEnd2.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtEnd2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEnd2.Location = New System.Drawing.Point(328, 3)
        Me.dtEnd2.Name = "dtEnd2"
        Me.dtEnd2.Size = New System.Drawing.Size(119, 20)
        Me.dtEnd2.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 26)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "开始日期:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTimeFrameID2
        '
        Me.txtTimeFrameID2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTimeFrameID2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTimeFrameID2.ColumnSepWidth = CType(1, Byte)
        Me.txtTimeFrameID2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTimeFrameID2.EditorAutoSize = True
        Me.txtTimeFrameID2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTimeFrameID2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTimeFrameID2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTimeFrameID2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTimeFrameID2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID2.EditorForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID2.EditorLocked = False
        Me.txtTimeFrameID2.EditorMultiLine = False
        Me.txtTimeFrameID2.EditorText = ""
        Me.txtTimeFrameID2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtTimeFrameID2.EditorValue = ""
        Me.txtTimeFrameID2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtTimeFrameID2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeFrameID2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTimeFrameID2.LabelForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID2.LabelText = "时段类型:"
        Me.txtTimeFrameID2.LabelVisible = True
        Me.txtTimeFrameID2.LabelWidth = 80
        Me.txtTimeFrameID2.Location = New System.Drawing.Point(454, 3)
        Me.txtTimeFrameID2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtTimeFrameID2.MarkForeColor = System.Drawing.Color.Red
        Me.txtTimeFrameID2.MarkText = ""
        Me.txtTimeFrameID2.MarkWidth = 11
        Me.txtTimeFrameID2.MaxLength = 0
        Me.txtTimeFrameID2.MaxValue = 0.0!
        Me.txtTimeFrameID2.MinValue = 0.0!
        Me.txtTimeFrameID2.Name = "txtTimeFrameID2"
        Me.txtTimeFrameID2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTimeFrameID2.NoteForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID2.NoteLeftIndent = 2
        Me.txtTimeFrameID2.NoteText = "Note"
        Me.txtTimeFrameID2.NoteVisible = False
        Me.txtTimeFrameID2.NoteWidth = 50
        Me.txtTimeFrameID2.Size = New System.Drawing.Size(323, 24)
        Me.txtTimeFrameID2.TabIndex = 17
        Me.txtTimeFrameID2.TextFormat = ""
        Me.txtTimeFrameID2.TextMultiLine = False
        Me.txtTimeFrameID2.TextWidth = 120
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(228, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 26)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "结束日期:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdTF2
        '
        Me.grdTF2.AllowDrop = True
        Me.grdTF2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdTF2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdTF2.CurrentColumnIndex = -1
        Me.grdTF2.CurrentRowIndex = -1
        Me.grdTF2.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdTF2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTF2.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdTF2.EnableTreeView = False
        Me.grdTF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grdTF2.GridID = "NetGrid2"
        Me.grdTF2.ImageList = Nothing
        Me.grdTF2.Location = New System.Drawing.Point(1, 37)
        Me.grdTF2.Margin = New System.Windows.Forms.Padding(1)
        Me.grdTF2.Name = "grdTF2"
        Me.grdTF2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdTF2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdTF2.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdTF2.ShowTreeLines = False
        Me.grdTF2.ShowTreeNodeImage = False
        Me.grdTF2.Size = New System.Drawing.Size(831, 124)
        Me.grdTF2.StopValidateGrid = False
        Me.grdTF2.TabIndex = 11
        Me.grdTF2.Zoom = 1.0!
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel15)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(839, 168)
        Me.TabPage4.TabIndex = 2
        Me.TabPage4.Text = "每月"
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.TableLayoutPanel16, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.grdTF3, 0, 1)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 2
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(833, 162)
        Me.TableLayoutPanel15.TabIndex = 23
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 6
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Button3, 5, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.dtStart3, 1, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.dtEnd3, 3, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.txtTimeFrameID3, 4, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel16.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(831, 33)
        Me.TableLayoutPanel16.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 26)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "开始日期:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button3.Location = New System.Drawing.Point(784, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(44, 25)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "增加"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'dtStart3
        '
        Me.dtStart3.CustomFormat = "dd"
        Me.dtStart3.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtStart3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStart3.Location = New System.Drawing.Point(103, 3)
        Me.dtStart3.Name = "dtStart3"
        Me.dtStart3.Size = New System.Drawing.Size(119, 20)
        Me.dtStart3.TabIndex = 20
        '
        'dtEnd3
        '
        Me.dtEnd3.CustomFormat = "dd"
        Me.dtEnd3.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtEnd3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEnd3.Location = New System.Drawing.Point(328, 3)
        Me.dtEnd3.Name = "dtEnd3"
        Me.dtEnd3.Size = New System.Drawing.Size(119, 20)
        Me.dtEnd3.TabIndex = 21
        '
        'txtTimeFrameID3
        '
        Me.txtTimeFrameID3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTimeFrameID3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTimeFrameID3.ColumnSepWidth = CType(1, Byte)
        Me.txtTimeFrameID3.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTimeFrameID3.EditorAutoSize = True
        Me.txtTimeFrameID3.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTimeFrameID3.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID3.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTimeFrameID3.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTimeFrameID3.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID3.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTimeFrameID3.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID3.EditorForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID3.EditorLocked = False
        Me.txtTimeFrameID3.EditorMultiLine = False
        Me.txtTimeFrameID3.EditorText = ""
        Me.txtTimeFrameID3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtTimeFrameID3.EditorValue = ""
        Me.txtTimeFrameID3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtTimeFrameID3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeFrameID3.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTimeFrameID3.LabelForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID3.LabelText = "时段类型:"
        Me.txtTimeFrameID3.LabelVisible = True
        Me.txtTimeFrameID3.LabelWidth = 80
        Me.txtTimeFrameID3.Location = New System.Drawing.Point(454, 3)
        Me.txtTimeFrameID3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtTimeFrameID3.MarkForeColor = System.Drawing.Color.Red
        Me.txtTimeFrameID3.MarkText = ""
        Me.txtTimeFrameID3.MarkWidth = 9
        Me.txtTimeFrameID3.MaxLength = 0
        Me.txtTimeFrameID3.MaxValue = 0.0!
        Me.txtTimeFrameID3.MinValue = 0.0!
        Me.txtTimeFrameID3.Name = "txtTimeFrameID3"
        Me.txtTimeFrameID3.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTimeFrameID3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTimeFrameID3.NoteForeColor = System.Drawing.Color.Black
        Me.txtTimeFrameID3.NoteLeftIndent = 2
        Me.txtTimeFrameID3.NoteText = "Note"
        Me.txtTimeFrameID3.NoteVisible = False
        Me.txtTimeFrameID3.NoteWidth = 50
        Me.txtTimeFrameID3.Size = New System.Drawing.Size(323, 24)
        Me.txtTimeFrameID3.TabIndex = 17
        Me.txtTimeFrameID3.TextFormat = ""
        Me.txtTimeFrameID3.TextMultiLine = False
        Me.txtTimeFrameID3.TextWidth = 120
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(228, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 26)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "结束日期:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdTF3
        '
        Me.grdTF3.AllowDrop = True
        Me.grdTF3.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdTF3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdTF3.CurrentColumnIndex = -1
        Me.grdTF3.CurrentRowIndex = -1
        Me.grdTF3.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdTF3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTF3.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdTF3.EnableTreeView = False
        Me.grdTF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grdTF3.GridID = "NetGrid2"
        Me.grdTF3.ImageList = Nothing
        Me.grdTF3.Location = New System.Drawing.Point(1, 36)
        Me.grdTF3.Margin = New System.Windows.Forms.Padding(1)
        Me.grdTF3.Name = "grdTF3"
        Me.grdTF3.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdTF3.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdTF3.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdTF3.ShowTreeLines = False
        Me.grdTF3.ShowTreeNodeImage = False
        Me.grdTF3.Size = New System.Drawing.Size(831, 125)
        Me.grdTF3.StopValidateGrid = False
        Me.grdTF3.TabIndex = 11
        Me.grdTF3.Zoom = 1.0!
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.Controls.Add(Me.txtWeekDay7)
        Me.TabPage5.Controls.Add(Me.txtWeekDay6)
        Me.TabPage5.Controls.Add(Me.txtWeekDay5)
        Me.TabPage5.Controls.Add(Me.txtWeekDay4)
        Me.TabPage5.Controls.Add(Me.txtWeekDay3)
        Me.TabPage5.Controls.Add(Me.txtWeekDay2)
        Me.TabPage5.Controls.Add(Me.txtWeekDay1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(839, 168)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "每周"
        '
        'txtWeekDay7
        '
        Me.txtWeekDay7.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtWeekDay7.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWeekDay7.ColumnSepWidth = CType(1, Byte)
        Me.txtWeekDay7.EditorAutoSize = True
        Me.txtWeekDay7.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay7.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay7.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay7.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay7.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay7.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay7.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWeekDay7.EditorForeColor = System.Drawing.Color.Black
        Me.txtWeekDay7.EditorLocked = False
        Me.txtWeekDay7.EditorMultiLine = False
        Me.txtWeekDay7.EditorText = ""
        Me.txtWeekDay7.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWeekDay7.EditorValue = ""
        Me.txtWeekDay7.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtWeekDay7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeekDay7.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay7.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay7.LabelForeColor = System.Drawing.Color.Black
        Me.txtWeekDay7.LabelText = "时段类型:"
        Me.txtWeekDay7.LabelVisible = True
        Me.txtWeekDay7.LabelWidth = 55
        Me.txtWeekDay7.Location = New System.Drawing.Point(10, 72)
        Me.txtWeekDay7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtWeekDay7.MarkForeColor = System.Drawing.Color.Red
        Me.txtWeekDay7.MarkText = ""
        Me.txtWeekDay7.MarkWidth = 9
        Me.txtWeekDay7.MaxLength = 0
        Me.txtWeekDay7.MaxValue = 0.0!
        Me.txtWeekDay7.MinValue = 0.0!
        Me.txtWeekDay7.Name = "txtWeekDay7"
        Me.txtWeekDay7.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay7.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay7.NoteForeColor = System.Drawing.Color.Black
        Me.txtWeekDay7.NoteLeftIndent = 2
        Me.txtWeekDay7.NoteText = "Note"
        Me.txtWeekDay7.NoteVisible = False
        Me.txtWeekDay7.NoteWidth = 50
        Me.txtWeekDay7.Size = New System.Drawing.Size(190, 24)
        Me.txtWeekDay7.TabIndex = 24
        Me.txtWeekDay7.TextFormat = ""
        Me.txtWeekDay7.TextMultiLine = False
        Me.txtWeekDay7.TextWidth = 120
        '
        'txtWeekDay6
        '
        Me.txtWeekDay6.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtWeekDay6.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWeekDay6.ColumnSepWidth = CType(1, Byte)
        Me.txtWeekDay6.EditorAutoSize = True
        Me.txtWeekDay6.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay6.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay6.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay6.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay6.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay6.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay6.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWeekDay6.EditorForeColor = System.Drawing.Color.Black
        Me.txtWeekDay6.EditorLocked = False
        Me.txtWeekDay6.EditorMultiLine = False
        Me.txtWeekDay6.EditorText = ""
        Me.txtWeekDay6.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWeekDay6.EditorValue = ""
        Me.txtWeekDay6.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtWeekDay6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeekDay6.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay6.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay6.LabelForeColor = System.Drawing.Color.Black
        Me.txtWeekDay6.LabelText = "时段类型:"
        Me.txtWeekDay6.LabelVisible = True
        Me.txtWeekDay6.LabelWidth = 55
        Me.txtWeekDay6.Location = New System.Drawing.Point(403, 43)
        Me.txtWeekDay6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtWeekDay6.MarkForeColor = System.Drawing.Color.Red
        Me.txtWeekDay6.MarkText = ""
        Me.txtWeekDay6.MarkWidth = 9
        Me.txtWeekDay6.MaxLength = 0
        Me.txtWeekDay6.MaxValue = 0.0!
        Me.txtWeekDay6.MinValue = 0.0!
        Me.txtWeekDay6.Name = "txtWeekDay6"
        Me.txtWeekDay6.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay6.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay6.NoteForeColor = System.Drawing.Color.Black
        Me.txtWeekDay6.NoteLeftIndent = 2
        Me.txtWeekDay6.NoteText = "Note"
        Me.txtWeekDay6.NoteVisible = False
        Me.txtWeekDay6.NoteWidth = 50
        Me.txtWeekDay6.Size = New System.Drawing.Size(194, 24)
        Me.txtWeekDay6.TabIndex = 23
        Me.txtWeekDay6.TextFormat = ""
        Me.txtWeekDay6.TextMultiLine = False
        Me.txtWeekDay6.TextWidth = 120
        '
        'txtWeekDay5
        '
        Me.txtWeekDay5.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtWeekDay5.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWeekDay5.ColumnSepWidth = CType(1, Byte)
        Me.txtWeekDay5.EditorAutoSize = True
        Me.txtWeekDay5.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay5.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay5.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay5.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay5.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay5.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay5.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWeekDay5.EditorForeColor = System.Drawing.Color.Black
        Me.txtWeekDay5.EditorLocked = False
        Me.txtWeekDay5.EditorMultiLine = False
        Me.txtWeekDay5.EditorText = ""
        Me.txtWeekDay5.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWeekDay5.EditorValue = ""
        Me.txtWeekDay5.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtWeekDay5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeekDay5.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay5.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay5.LabelForeColor = System.Drawing.Color.Black
        Me.txtWeekDay5.LabelText = "时段类型:"
        Me.txtWeekDay5.LabelVisible = True
        Me.txtWeekDay5.LabelWidth = 55
        Me.txtWeekDay5.Location = New System.Drawing.Point(206, 43)
        Me.txtWeekDay5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtWeekDay5.MarkForeColor = System.Drawing.Color.Red
        Me.txtWeekDay5.MarkText = ""
        Me.txtWeekDay5.MarkWidth = 9
        Me.txtWeekDay5.MaxLength = 0
        Me.txtWeekDay5.MaxValue = 0.0!
        Me.txtWeekDay5.MinValue = 0.0!
        Me.txtWeekDay5.Name = "txtWeekDay5"
        Me.txtWeekDay5.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay5.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay5.NoteForeColor = System.Drawing.Color.Black
        Me.txtWeekDay5.NoteLeftIndent = 2
        Me.txtWeekDay5.NoteText = "Note"
        Me.txtWeekDay5.NoteVisible = False
        Me.txtWeekDay5.NoteWidth = 50
        Me.txtWeekDay5.Size = New System.Drawing.Size(189, 24)
        Me.txtWeekDay5.TabIndex = 22
        Me.txtWeekDay5.TextFormat = ""
        Me.txtWeekDay5.TextMultiLine = False
        Me.txtWeekDay5.TextWidth = 120
        '
        'txtWeekDay4
        '
        Me.txtWeekDay4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtWeekDay4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWeekDay4.ColumnSepWidth = CType(1, Byte)
        Me.txtWeekDay4.EditorAutoSize = True
        Me.txtWeekDay4.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay4.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay4.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay4.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay4.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay4.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay4.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWeekDay4.EditorForeColor = System.Drawing.Color.Black
        Me.txtWeekDay4.EditorLocked = False
        Me.txtWeekDay4.EditorMultiLine = False
        Me.txtWeekDay4.EditorText = ""
        Me.txtWeekDay4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWeekDay4.EditorValue = ""
        Me.txtWeekDay4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtWeekDay4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeekDay4.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay4.LabelForeColor = System.Drawing.Color.Black
        Me.txtWeekDay4.LabelText = "时段类型:"
        Me.txtWeekDay4.LabelVisible = True
        Me.txtWeekDay4.LabelWidth = 55
        Me.txtWeekDay4.Location = New System.Drawing.Point(10, 43)
        Me.txtWeekDay4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtWeekDay4.MarkForeColor = System.Drawing.Color.Red
        Me.txtWeekDay4.MarkText = ""
        Me.txtWeekDay4.MarkWidth = 9
        Me.txtWeekDay4.MaxLength = 0
        Me.txtWeekDay4.MaxValue = 0.0!
        Me.txtWeekDay4.MinValue = 0.0!
        Me.txtWeekDay4.Name = "txtWeekDay4"
        Me.txtWeekDay4.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay4.NoteForeColor = System.Drawing.Color.Black
        Me.txtWeekDay4.NoteLeftIndent = 2
        Me.txtWeekDay4.NoteText = "Note"
        Me.txtWeekDay4.NoteVisible = False
        Me.txtWeekDay4.NoteWidth = 50
        Me.txtWeekDay4.Size = New System.Drawing.Size(190, 24)
        Me.txtWeekDay4.TabIndex = 21
        Me.txtWeekDay4.TextFormat = ""
        Me.txtWeekDay4.TextMultiLine = False
        Me.txtWeekDay4.TextWidth = 120
        '
        'txtWeekDay3
        '
        Me.txtWeekDay3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtWeekDay3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWeekDay3.ColumnSepWidth = CType(1, Byte)
        Me.txtWeekDay3.EditorAutoSize = True
        Me.txtWeekDay3.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay3.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay3.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay3.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay3.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay3.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay3.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWeekDay3.EditorForeColor = System.Drawing.Color.Black
        Me.txtWeekDay3.EditorLocked = False
        Me.txtWeekDay3.EditorMultiLine = False
        Me.txtWeekDay3.EditorText = ""
        Me.txtWeekDay3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWeekDay3.EditorValue = ""
        Me.txtWeekDay3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtWeekDay3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeekDay3.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay3.LabelForeColor = System.Drawing.Color.Black
        Me.txtWeekDay3.LabelText = "时段类型:"
        Me.txtWeekDay3.LabelVisible = True
        Me.txtWeekDay3.LabelWidth = 55
        Me.txtWeekDay3.Location = New System.Drawing.Point(403, 15)
        Me.txtWeekDay3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtWeekDay3.MarkForeColor = System.Drawing.Color.Red
        Me.txtWeekDay3.MarkText = ""
        Me.txtWeekDay3.MarkWidth = 9
        Me.txtWeekDay3.MaxLength = 0
        Me.txtWeekDay3.MaxValue = 0.0!
        Me.txtWeekDay3.MinValue = 0.0!
        Me.txtWeekDay3.Name = "txtWeekDay3"
        Me.txtWeekDay3.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay3.NoteForeColor = System.Drawing.Color.Black
        Me.txtWeekDay3.NoteLeftIndent = 2
        Me.txtWeekDay3.NoteText = "Note"
        Me.txtWeekDay3.NoteVisible = False
        Me.txtWeekDay3.NoteWidth = 50
        Me.txtWeekDay3.Size = New System.Drawing.Size(189, 24)
        Me.txtWeekDay3.TabIndex = 20
        Me.txtWeekDay3.TextFormat = ""
        Me.txtWeekDay3.TextMultiLine = False
        Me.txtWeekDay3.TextWidth = 120
        '
        'txtWeekDay2
        '
        Me.txtWeekDay2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtWeekDay2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWeekDay2.ColumnSepWidth = CType(1, Byte)
        Me.txtWeekDay2.EditorAutoSize = True
        Me.txtWeekDay2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWeekDay2.EditorForeColor = System.Drawing.Color.Black
        Me.txtWeekDay2.EditorLocked = False
        Me.txtWeekDay2.EditorMultiLine = False
        Me.txtWeekDay2.EditorText = ""
        Me.txtWeekDay2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWeekDay2.EditorValue = ""
        Me.txtWeekDay2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtWeekDay2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeekDay2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay2.LabelForeColor = System.Drawing.Color.Black
        Me.txtWeekDay2.LabelText = "时段类型:"
        Me.txtWeekDay2.LabelVisible = True
        Me.txtWeekDay2.LabelWidth = 55
        Me.txtWeekDay2.Location = New System.Drawing.Point(206, 15)
        Me.txtWeekDay2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtWeekDay2.MarkForeColor = System.Drawing.Color.Red
        Me.txtWeekDay2.MarkText = ""
        Me.txtWeekDay2.MarkWidth = 9
        Me.txtWeekDay2.MaxLength = 0
        Me.txtWeekDay2.MaxValue = 0.0!
        Me.txtWeekDay2.MinValue = 0.0!
        Me.txtWeekDay2.Name = "txtWeekDay2"
        Me.txtWeekDay2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay2.NoteForeColor = System.Drawing.Color.Black
        Me.txtWeekDay2.NoteLeftIndent = 2
        Me.txtWeekDay2.NoteText = "Note"
        Me.txtWeekDay2.NoteVisible = False
        Me.txtWeekDay2.NoteWidth = 50
        Me.txtWeekDay2.Size = New System.Drawing.Size(199, 24)
        Me.txtWeekDay2.TabIndex = 19
        Me.txtWeekDay2.TextFormat = ""
        Me.txtWeekDay2.TextMultiLine = False
        Me.txtWeekDay2.TextWidth = 120
        '
        'txtWeekDay1
        '
        Me.txtWeekDay1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtWeekDay1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWeekDay1.ColumnSepWidth = CType(1, Byte)
        Me.txtWeekDay1.EditorAutoSize = True
        Me.txtWeekDay1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWeekDay1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWeekDay1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWeekDay1.EditorForeColor = System.Drawing.Color.Black
        Me.txtWeekDay1.EditorLocked = False
        Me.txtWeekDay1.EditorMultiLine = False
        Me.txtWeekDay1.EditorText = ""
        Me.txtWeekDay1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWeekDay1.EditorValue = ""
        Me.txtWeekDay1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtWeekDay1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeekDay1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay1.LabelForeColor = System.Drawing.Color.Black
        Me.txtWeekDay1.LabelText = "周期一"
        Me.txtWeekDay1.LabelVisible = True
        Me.txtWeekDay1.LabelWidth = 55
        Me.txtWeekDay1.Location = New System.Drawing.Point(10, 15)
        Me.txtWeekDay1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtWeekDay1.MarkForeColor = System.Drawing.Color.Red
        Me.txtWeekDay1.MarkText = ""
        Me.txtWeekDay1.MarkWidth = 9
        Me.txtWeekDay1.MaxLength = 0
        Me.txtWeekDay1.MaxValue = 0.0!
        Me.txtWeekDay1.MinValue = 0.0!
        Me.txtWeekDay1.Name = "txtWeekDay1"
        Me.txtWeekDay1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWeekDay1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWeekDay1.NoteForeColor = System.Drawing.Color.Black
        Me.txtWeekDay1.NoteLeftIndent = 2
        Me.txtWeekDay1.NoteText = "Note"
        Me.txtWeekDay1.NoteVisible = False
        Me.txtWeekDay1.NoteWidth = 50
        Me.txtWeekDay1.Size = New System.Drawing.Size(190, 24)
        Me.txtWeekDay1.TabIndex = 18
        Me.txtWeekDay1.TextFormat = ""
        Me.txtWeekDay1.TextMultiLine = False
        Me.txtWeekDay1.TextWidth = 120
        '
        'txtNote
        '
        Me.txtNote.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txtNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNote.Location = New System.Drawing.Point(3, 624)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(795, 49)
        Me.txtNote.TabIndex = 15
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 101)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(795, 59)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "常规折扣规则"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtAllowMemberGradeDiscount, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtShopDiscountFactor, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAllowProductDiscount, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtBirthdayDiscountFactor, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(789, 40)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'txtAllowMemberGradeDiscount
        '
        Me.txtAllowMemberGradeDiscount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtAllowMemberGradeDiscount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowMemberGradeDiscount.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowMemberGradeDiscount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAllowMemberGradeDiscount.EditorAutoSize = True
        Me.txtAllowMemberGradeDiscount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowMemberGradeDiscount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowMemberGradeDiscount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowMemberGradeDiscount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowMemberGradeDiscount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowMemberGradeDiscount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowMemberGradeDiscount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowMemberGradeDiscount.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowMemberGradeDiscount.EditorLocked = False
        Me.txtAllowMemberGradeDiscount.EditorMultiLine = False
        Me.txtAllowMemberGradeDiscount.EditorText = "AllowMembe"
        Me.txtAllowMemberGradeDiscount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAllowMemberGradeDiscount.EditorValue = 0
        Me.txtAllowMemberGradeDiscount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtAllowMemberGradeDiscount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowMemberGradeDiscount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowMemberGradeDiscount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowMemberGradeDiscount.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowMemberGradeDiscount.LabelText = ""
        Me.txtAllowMemberGradeDiscount.LabelVisible = True
        Me.txtAllowMemberGradeDiscount.LabelWidth = 100
        Me.txtAllowMemberGradeDiscount.Location = New System.Drawing.Point(4, 3)
        Me.txtAllowMemberGradeDiscount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowMemberGradeDiscount.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowMemberGradeDiscount.MarkText = ""
        Me.txtAllowMemberGradeDiscount.MarkWidth = 9
        Me.txtAllowMemberGradeDiscount.MaxLength = 0
        Me.txtAllowMemberGradeDiscount.MaxValue = 0.0!
        Me.txtAllowMemberGradeDiscount.MinValue = 0.0!
        Me.txtAllowMemberGradeDiscount.Name = "txtAllowMemberGradeDiscount"
        Me.txtAllowMemberGradeDiscount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowMemberGradeDiscount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowMemberGradeDiscount.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowMemberGradeDiscount.NoteLeftIndent = 2
        Me.txtAllowMemberGradeDiscount.NoteText = "Note"
        Me.txtAllowMemberGradeDiscount.NoteVisible = False
        Me.txtAllowMemberGradeDiscount.NoteWidth = 50
        Me.txtAllowMemberGradeDiscount.Size = New System.Drawing.Size(189, 26)
        Me.txtAllowMemberGradeDiscount.TabIndex = 1
        Me.txtAllowMemberGradeDiscount.TextFormat = ""
        Me.txtAllowMemberGradeDiscount.TextMultiLine = False
        Me.txtAllowMemberGradeDiscount.TextWidth = 100
        '
        'txtShopDiscountFactor
        '
        Me.txtShopDiscountFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopDiscountFactor.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopDiscountFactor.ColumnSepWidth = CType(1, Byte)
        Me.txtShopDiscountFactor.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopDiscountFactor.EditorAutoSize = True
        Me.txtShopDiscountFactor.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopDiscountFactor.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopDiscountFactor.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopDiscountFactor.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopDiscountFactor.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopDiscountFactor.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopDiscountFactor.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopDiscountFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopDiscountFactor.EditorLocked = False
        Me.txtShopDiscountFactor.EditorMultiLine = False
        Me.txtShopDiscountFactor.EditorText = ""
        Me.txtShopDiscountFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtShopDiscountFactor.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtShopDiscountFactor.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtShopDiscountFactor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopDiscountFactor.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopDiscountFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopDiscountFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopDiscountFactor.LabelText = "txtShopDiscountFactor"
        Me.txtShopDiscountFactor.LabelVisible = True
        Me.txtShopDiscountFactor.LabelWidth = 110
        Me.txtShopDiscountFactor.Location = New System.Drawing.Point(595, 3)
        Me.txtShopDiscountFactor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopDiscountFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopDiscountFactor.MarkText = ""
        Me.txtShopDiscountFactor.MarkWidth = 9
        Me.txtShopDiscountFactor.MaxLength = 0
        Me.txtShopDiscountFactor.MaxValue = 0.0!
        Me.txtShopDiscountFactor.MinValue = 0.0!
        Me.txtShopDiscountFactor.Name = "txtShopDiscountFactor"
        Me.txtShopDiscountFactor.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopDiscountFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopDiscountFactor.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopDiscountFactor.NoteLeftIndent = 2
        Me.txtShopDiscountFactor.NoteText = "Note"
        Me.txtShopDiscountFactor.NoteVisible = False
        Me.txtShopDiscountFactor.NoteWidth = 50
        Me.txtShopDiscountFactor.Size = New System.Drawing.Size(190, 24)
        Me.txtShopDiscountFactor.TabIndex = 0
        Me.txtShopDiscountFactor.TextFormat = ""
        Me.txtShopDiscountFactor.TextMultiLine = False
        Me.txtShopDiscountFactor.TextWidth = 70
        '
        'txtAllowProductDiscount
        '
        Me.txtAllowProductDiscount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtAllowProductDiscount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowProductDiscount.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowProductDiscount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAllowProductDiscount.EditorAutoSize = True
        Me.txtAllowProductDiscount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowProductDiscount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowProductDiscount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowProductDiscount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowProductDiscount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowProductDiscount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowProductDiscount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowProductDiscount.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowProductDiscount.EditorLocked = False
        Me.txtAllowProductDiscount.EditorMultiLine = False
        Me.txtAllowProductDiscount.EditorText = "AllowCons"
        Me.txtAllowProductDiscount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAllowProductDiscount.EditorValue = 0
        Me.txtAllowProductDiscount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtAllowProductDiscount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowProductDiscount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowProductDiscount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowProductDiscount.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowProductDiscount.LabelText = ""
        Me.txtAllowProductDiscount.LabelVisible = True
        Me.txtAllowProductDiscount.LabelWidth = 100
        Me.txtAllowProductDiscount.Location = New System.Drawing.Point(201, 3)
        Me.txtAllowProductDiscount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowProductDiscount.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowProductDiscount.MarkText = ""
        Me.txtAllowProductDiscount.MarkWidth = 9
        Me.txtAllowProductDiscount.MaxLength = 0
        Me.txtAllowProductDiscount.MaxValue = 0.0!
        Me.txtAllowProductDiscount.MinValue = 0.0!
        Me.txtAllowProductDiscount.Name = "txtAllowProductDiscount"
        Me.txtAllowProductDiscount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowProductDiscount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowProductDiscount.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowProductDiscount.NoteLeftIndent = 2
        Me.txtAllowProductDiscount.NoteText = "Note"
        Me.txtAllowProductDiscount.NoteVisible = False
        Me.txtAllowProductDiscount.NoteWidth = 50
        Me.txtAllowProductDiscount.Size = New System.Drawing.Size(189, 26)
        Me.txtAllowProductDiscount.TabIndex = 2
        Me.txtAllowProductDiscount.TextFormat = ""
        Me.txtAllowProductDiscount.TextMultiLine = False
        Me.txtAllowProductDiscount.TextWidth = 100
        '
        'txtBirthdayDiscountFactor
        '
        Me.txtBirthdayDiscountFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtBirthdayDiscountFactor.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtBirthdayDiscountFactor.ColumnSepWidth = CType(1, Byte)
        Me.txtBirthdayDiscountFactor.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtBirthdayDiscountFactor.EditorAutoSize = True
        Me.txtBirthdayDiscountFactor.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtBirthdayDiscountFactor.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayDiscountFactor.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtBirthdayDiscountFactor.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtBirthdayDiscountFactor.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayDiscountFactor.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtBirthdayDiscountFactor.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtBirthdayDiscountFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtBirthdayDiscountFactor.EditorLocked = False
        Me.txtBirthdayDiscountFactor.EditorMultiLine = False
        Me.txtBirthdayDiscountFactor.EditorText = ""
        Me.txtBirthdayDiscountFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtBirthdayDiscountFactor.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthdayDiscountFactor.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtBirthdayDiscountFactor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthdayDiscountFactor.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayDiscountFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthdayDiscountFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtBirthdayDiscountFactor.LabelText = "txtBirthdayDiscountFactor"
        Me.txtBirthdayDiscountFactor.LabelVisible = True
        Me.txtBirthdayDiscountFactor.LabelWidth = 110
        Me.txtBirthdayDiscountFactor.Location = New System.Drawing.Point(398, 3)
        Me.txtBirthdayDiscountFactor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtBirthdayDiscountFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtBirthdayDiscountFactor.MarkText = ""
        Me.txtBirthdayDiscountFactor.MarkWidth = 9
        Me.txtBirthdayDiscountFactor.MaxLength = 0
        Me.txtBirthdayDiscountFactor.MaxValue = 0.0!
        Me.txtBirthdayDiscountFactor.MinValue = 0.0!
        Me.txtBirthdayDiscountFactor.Name = "txtBirthdayDiscountFactor"
        Me.txtBirthdayDiscountFactor.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayDiscountFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthdayDiscountFactor.NoteForeColor = System.Drawing.Color.Black
        Me.txtBirthdayDiscountFactor.NoteLeftIndent = 2
        Me.txtBirthdayDiscountFactor.NoteText = "Note"
        Me.txtBirthdayDiscountFactor.NoteVisible = False
        Me.txtBirthdayDiscountFactor.NoteWidth = 50
        Me.txtBirthdayDiscountFactor.Size = New System.Drawing.Size(189, 24)
        Me.txtBirthdayDiscountFactor.TabIndex = 3
        Me.txtBirthdayDiscountFactor.TextFormat = ""
        Me.txtBirthdayDiscountFactor.TextMultiLine = False
        Me.txtBirthdayDiscountFactor.TextWidth = 70
        '
        'txtInheritsFromHomeShop
        '
        Me.txtInheritsFromHomeShop.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtInheritsFromHomeShop.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInheritsFromHomeShop.ColumnSepWidth = CType(1, Byte)
        Me.txtInheritsFromHomeShop.EditorAutoSize = True
        Me.txtInheritsFromHomeShop.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInheritsFromHomeShop.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtInheritsFromHomeShop.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtInheritsFromHomeShop.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtInheritsFromHomeShop.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtInheritsFromHomeShop.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtInheritsFromHomeShop.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtInheritsFromHomeShop.EditorForeColor = System.Drawing.Color.Black
        Me.txtInheritsFromHomeShop.EditorLocked = False
        Me.txtInheritsFromHomeShop.EditorMultiLine = False
        Me.txtInheritsFromHomeShop.EditorText = "txtInheritsFromHomeShop"
        Me.txtInheritsFromHomeShop.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtInheritsFromHomeShop.EditorValue = 0
        Me.txtInheritsFromHomeShop.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtInheritsFromHomeShop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInheritsFromHomeShop.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtInheritsFromHomeShop.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInheritsFromHomeShop.LabelForeColor = System.Drawing.Color.Black
        Me.txtInheritsFromHomeShop.LabelText = ""
        Me.txtInheritsFromHomeShop.LabelVisible = True
        Me.txtInheritsFromHomeShop.LabelWidth = 100
        Me.txtInheritsFromHomeShop.Location = New System.Drawing.Point(4, 3)
        Me.txtInheritsFromHomeShop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtInheritsFromHomeShop.MarkForeColor = System.Drawing.Color.Red
        Me.txtInheritsFromHomeShop.MarkText = ""
        Me.txtInheritsFromHomeShop.MarkWidth = 9
        Me.txtInheritsFromHomeShop.MaxLength = 0
        Me.txtInheritsFromHomeShop.MaxValue = 0.0!
        Me.txtInheritsFromHomeShop.MinValue = 0.0!
        Me.txtInheritsFromHomeShop.Name = "txtInheritsFromHomeShop"
        Me.txtInheritsFromHomeShop.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtInheritsFromHomeShop.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInheritsFromHomeShop.NoteForeColor = System.Drawing.Color.Black
        Me.txtInheritsFromHomeShop.NoteLeftIndent = 2
        Me.txtInheritsFromHomeShop.NoteText = "Note"
        Me.txtInheritsFromHomeShop.NoteVisible = False
        Me.txtInheritsFromHomeShop.NoteWidth = 50
        Me.txtInheritsFromHomeShop.Size = New System.Drawing.Size(162, 26)
        Me.txtInheritsFromHomeShop.TabIndex = 0
        Me.txtInheritsFromHomeShop.TextFormat = ""
        Me.txtInheritsFromHomeShop.TextMultiLine = False
        Me.txtInheritsFromHomeShop.TextWidth = 200
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tvShop, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.CtlTextEditor1, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(205, 708)
        Me.TableLayoutPanel5.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "请选择店面"
        '
        'CtlTextEditor1
        '
        Me.CtlTextEditor1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.CtlTextEditor1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.CtlTextEditor1.ColumnSepWidth = CType(1, Byte)
        Me.CtlTextEditor1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlTextEditor1.EditorAutoSize = True
        Me.CtlTextEditor1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.CtlTextEditor1.EditorBorderColor = System.Drawing.Color.Gray
        Me.CtlTextEditor1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.CtlTextEditor1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.CtlTextEditor1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.CtlTextEditor1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.CtlTextEditor1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.EditorForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.EditorLocked = False
        Me.CtlTextEditor1.EditorMultiLine = False
        Me.CtlTextEditor1.EditorText = ""
        Me.CtlTextEditor1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.CtlTextEditor1.EditorValue = ""
        Me.CtlTextEditor1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.CtlTextEditor1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtlTextEditor1.LabelBorderColor = System.Drawing.Color.Gray
        Me.CtlTextEditor1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.CtlTextEditor1.LabelForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.LabelText = "Label"
        Me.CtlTextEditor1.LabelVisible = True
        Me.CtlTextEditor1.LabelWidth = 50
        Me.CtlTextEditor1.Location = New System.Drawing.Point(1, 22)
        Me.CtlTextEditor1.Margin = New System.Windows.Forms.Padding(1)
        Me.CtlTextEditor1.MarkForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.MarkText = ""
        Me.CtlTextEditor1.MarkWidth = 9
        Me.CtlTextEditor1.MaxLength = 0
        Me.CtlTextEditor1.MaxValue = 0.0!
        Me.CtlTextEditor1.MinValue = 0.0!
        Me.CtlTextEditor1.Name = "CtlTextEditor1"
        Me.CtlTextEditor1.NoteBorderColor = System.Drawing.Color.Gray
        Me.CtlTextEditor1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.CtlTextEditor1.NoteForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.NoteLeftIndent = 2
        Me.CtlTextEditor1.NoteText = "Note"
        Me.CtlTextEditor1.NoteVisible = True
        Me.CtlTextEditor1.NoteWidth = 50
        Me.CtlTextEditor1.Size = New System.Drawing.Size(203, 24)
        Me.CtlTextEditor1.TabIndex = 16
        Me.CtlTextEditor1.TextFormat = ""
        Me.CtlTextEditor1.TextMultiLine = False
        Me.CtlTextEditor1.TextWidth = 100
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.BackColor = System.Drawing.Color.Transparent
        Me.CtlToolBar1.ButtonImageSizeType = VIPCardLibrary.Enums.lbeButtonImageSizeType.bistSmall
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(1019, 24)
        Me.CtlToolBar1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 30)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel5)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1025, 708)
        Me.SplitContainer1.SplitterDistance = 205
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 17
        '
        'frmShopScoreDiscount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1025, 738)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmShopScoreDiscount"
        Me.TabText = "积分折扣"
        Me.Text = "积分折扣"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TabControlTimeSection.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
