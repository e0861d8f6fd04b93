Partial Class frmMemberReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.grd0 = New beldeLio.NetGrid
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.txtGroupBy = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons0 = New VIPCardForms.CtlPrintButtons
        Me.txtCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMemberGrade = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlDateRange0 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate0 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grd1 = New beldeLio.NetGrid
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange1 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.txtGroupBy1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons1 = New VIPCardForms.CtlPrintButtons
        Me.txtCardNo1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMemberGrade1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grd2 = New beldeLio.NetGrid
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.txtCardNo2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons2 = New VIPCardForms.CtlPrintButtons
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate2 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.grd3 = New beldeLio.NetGrid
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel
        Me.txtNoConsumedDays3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons3 = New VIPCardForms.CtlPrintButtons
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate3 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.grd4 = New beldeLio.NetGrid
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtCutOffDateLtd4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons4 = New VIPCardForms.CtlPrintButtons
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate4 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.grd5 = New beldeLio.NetGrid
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange5 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.CtlPrintButtons5 = New VIPCardForms.CtlPrintButtons
        Me.txtStoredDateTo5 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredDateFrom5 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCardNo5 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID5 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate5 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.grd6 = New beldeLio.NetGrid
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange6 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.txtGiftID6 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons6 = New VIPCardForms.CtlPrintButtons
        Me.txtCardNo6 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID6 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo6 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom6 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate6 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.grd7 = New beldeLio.NetGrid
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate7 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlPrintButtons7 = New VIPCardForms.CtlPrintButtons
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.grd8 = New beldeLio.NetGrid
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange8 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtStoredAmount8 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredAmountOp8 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID8 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons8 = New VIPCardForms.CtlPrintButtons
        Me.txtCardNo8 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMemberGrade8 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredDateTo8 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredDateFrom8 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate8 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(84, 25)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(989, 575)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.grd0)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel11)
        Me.TabPage0.Location = New System.Drawing.Point(4, 29)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage0.Size = New System.Drawing.Size(981, 542)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "会员消费统计"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'grd0
        '
        Me.grd0.AllowDrop = True
        Me.grd0.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd0.CurrentColumnIndex = -1
        Me.grd0.CurrentRowIndex = -1
        Me.grd0.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd0.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd0.EnableTreeView = False
        Me.grd0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd0.GridID = "NetGrid2"
        Me.grd0.ImageList = Nothing
        Me.grd0.Location = New System.Drawing.Point(3, 79)
        Me.grd0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd0.Name = "grd0"
        Me.grd0.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd0.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd0.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd0.ShowTreeLines = False
        Me.grd0.ShowTreeNodeImage = False
        Me.grd0.Size = New System.Drawing.Size(975, 422)
        Me.grd0.StopValidateGrid = False
        Me.grd0.TabIndex = 19
        Me.grd0.Zoom = 1.0!
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 293.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 298.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtGroupBy, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CtlPrintButtons0, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtCardNo, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtMemberGrade, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtShopID, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateTo, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateFrom, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CtlDateRange0, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(975, 76)
        Me.TableLayoutPanel4.TabIndex = 20
        '
        'txtGroupBy
        '
        Me.txtGroupBy.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGroupBy.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGroupBy.ColumnSepWidth = CType(1, Byte)
        Me.txtGroupBy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupBy.EditorAutoSize = True
        Me.txtGroupBy.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGroupBy.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGroupBy.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGroupBy.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGroupBy.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGroupBy.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGroupBy.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGroupBy.EditorForeColor = System.Drawing.Color.Black
        Me.txtGroupBy.EditorLocked = False
        Me.txtGroupBy.EditorMultiLine = False
        Me.txtGroupBy.EditorText = ""
        Me.txtGroupBy.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGroupBy.EditorValue = ""
        Me.txtGroupBy.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtGroupBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupBy.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGroupBy.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy.LabelForeColor = System.Drawing.Color.Black
        Me.txtGroupBy.LabelText = "分组类型："
        Me.txtGroupBy.LabelVisible = True
        Me.txtGroupBy.LabelWidth = 70
        Me.txtGroupBy.Location = New System.Drawing.Point(681, 3)
        Me.txtGroupBy.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGroupBy.MarkForeColor = System.Drawing.Color.Red
        Me.txtGroupBy.MarkText = ""
        Me.txtGroupBy.MarkWidth = 9
        Me.txtGroupBy.MaxLength = 0
        Me.txtGroupBy.MaxValue = 0!
        Me.txtGroupBy.MinValue = 0!
        Me.txtGroupBy.Name = "txtGroupBy"
        Me.txtGroupBy.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGroupBy.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy.NoteForeColor = System.Drawing.Color.Black
        Me.txtGroupBy.NoteLeftIndent = 2
        Me.txtGroupBy.NoteText = "Note"
        Me.txtGroupBy.NoteVisible = False
        Me.txtGroupBy.NoteWidth = 50
        Me.txtGroupBy.Size = New System.Drawing.Size(290, 30)
        Me.txtGroupBy.TabIndex = 25
        Me.txtGroupBy.TextFormat = ""
        Me.txtGroupBy.TextMultiLine = False
        Me.txtGroupBy.TextWidth = 200
        '
        'CtlPrintButtons0
        '
        Me.CtlPrintButtons0.Location = New System.Drawing.Point(680, 39)
        Me.CtlPrintButtons0.Name = "CtlPrintButtons0"
        Me.CtlPrintButtons0.Size = New System.Drawing.Size(281, 34)
        Me.CtlPrintButtons0.TabIndex = 17
        '
        'txtCardNo
        '
        Me.txtCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardNo.EditorAutoSize = True
        Me.txtCardNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo.EditorLocked = False
        Me.txtCardNo.EditorMultiLine = False
        Me.txtCardNo.EditorText = ""
        Me.txtCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo.EditorValue = ""
        Me.txtCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo.LabelText = "会员卡号/姓名/手机："
        Me.txtCardNo.LabelVisible = True
        Me.txtCardNo.LabelWidth = 130
        Me.txtCardNo.Location = New System.Drawing.Point(4, 39)
        Me.txtCardNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo.MarkText = ""
        Me.txtCardNo.MarkWidth = 9
        Me.txtCardNo.MaxLength = 0
        Me.txtCardNo.MaxValue = 0!
        Me.txtCardNo.MinValue = 0!
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo.NoteLeftIndent = 2
        Me.txtCardNo.NoteText = "Note"
        Me.txtCardNo.NoteVisible = False
        Me.txtCardNo.NoteWidth = 50
        Me.txtCardNo.Size = New System.Drawing.Size(285, 24)
        Me.txtCardNo.TabIndex = 22
        Me.txtCardNo.TextFormat = ""
        Me.txtCardNo.TextMultiLine = False
        Me.txtCardNo.TextWidth = 200
        '
        'txtMemberGrade
        '
        Me.txtMemberGrade.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGrade.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGrade.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberGrade.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMemberGrade.EditorAutoSize = True
        Me.txtMemberGrade.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberGrade.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberGrade.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberGrade.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberGrade.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade.EditorLocked = False
        Me.txtMemberGrade.EditorMultiLine = False
        Me.txtMemberGrade.EditorText = ""
        Me.txtMemberGrade.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberGrade.EditorValue = ""
        Me.txtMemberGrade.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberGrade.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberGrade.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade.LabelText = "会员等级："
        Me.txtMemberGrade.LabelVisible = True
        Me.txtMemberGrade.LabelWidth = 70
        Me.txtMemberGrade.Location = New System.Drawing.Point(297, 39)
        Me.txtMemberGrade.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMemberGrade.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGrade.MarkText = ""
        Me.txtMemberGrade.MarkWidth = 9
        Me.txtMemberGrade.MaxLength = 0
        Me.txtMemberGrade.MaxValue = 0!
        Me.txtMemberGrade.MinValue = 0!
        Me.txtMemberGrade.Name = "txtMemberGrade"
        Me.txtMemberGrade.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade.NoteLeftIndent = 2
        Me.txtMemberGrade.NoteText = "Note"
        Me.txtMemberGrade.NoteVisible = False
        Me.txtMemberGrade.NoteWidth = 50
        Me.txtMemberGrade.Size = New System.Drawing.Size(184, 24)
        Me.txtMemberGrade.TabIndex = 21
        Me.txtMemberGrade.TextFormat = ""
        Me.txtMemberGrade.TextMultiLine = False
        Me.txtMemberGrade.TextWidth = 200
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID.EditorAutoSize = True
        Me.txtShopID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorLocked = False
        Me.txtShopID.EditorMultiLine = False
        Me.txtShopID.EditorText = ""
        Me.txtShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID.EditorValue = ""
        Me.txtShopID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID.LabelText = "店铺："
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 70
        Me.txtShopID.Location = New System.Drawing.Point(489, 39)
        Me.txtShopID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID.MarkText = ""
        Me.txtShopID.MarkWidth = 9
        Me.txtShopID.MaxLength = 0
        Me.txtShopID.MaxValue = 0!
        Me.txtShopID.MinValue = 0!
        Me.txtShopID.Name = "txtShopID"
        Me.txtShopID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID.NoteLeftIndent = 2
        Me.txtShopID.NoteText = "Note"
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(184, 24)
        Me.txtShopID.TabIndex = 20
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtOrderDateTo
        '
        Me.txtOrderDateTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateTo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateTo.EditorAutoSize = True
        Me.txtOrderDateTo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.EditorLocked = False
        Me.txtOrderDateTo.EditorMultiLine = False
        Me.txtOrderDateTo.EditorText = ""
        Me.txtOrderDateTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateTo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.LabelText = "至："
        Me.txtOrderDateTo.LabelVisible = True
        Me.txtOrderDateTo.LabelWidth = 70
        Me.txtOrderDateTo.Location = New System.Drawing.Point(489, 3)
        Me.txtOrderDateTo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo.MarkText = ""
        Me.txtOrderDateTo.MarkWidth = 9
        Me.txtOrderDateTo.MaxLength = 0
        Me.txtOrderDateTo.MaxValue = 0!
        Me.txtOrderDateTo.MinValue = 0!
        Me.txtOrderDateTo.Name = "txtOrderDateTo"
        Me.txtOrderDateTo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.NoteLeftIndent = 2
        Me.txtOrderDateTo.NoteText = "Note"
        Me.txtOrderDateTo.NoteVisible = False
        Me.txtOrderDateTo.NoteWidth = 50
        Me.txtOrderDateTo.Size = New System.Drawing.Size(184, 24)
        Me.txtOrderDateTo.TabIndex = 20
        Me.txtOrderDateTo.TextFormat = ""
        Me.txtOrderDateTo.TextMultiLine = False
        Me.txtOrderDateTo.TextWidth = 200
        '
        'txtOrderDateFrom
        '
        Me.txtOrderDateFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateFrom.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateFrom.EditorAutoSize = True
        Me.txtOrderDateFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.EditorLocked = False
        Me.txtOrderDateFrom.EditorMultiLine = False
        Me.txtOrderDateFrom.EditorText = ""
        Me.txtOrderDateFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.LabelText = "消费日期："
        Me.txtOrderDateFrom.LabelVisible = True
        Me.txtOrderDateFrom.LabelWidth = 70
        Me.txtOrderDateFrom.Location = New System.Drawing.Point(297, 3)
        Me.txtOrderDateFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom.MarkText = ""
        Me.txtOrderDateFrom.MarkWidth = 9
        Me.txtOrderDateFrom.MaxLength = 0
        Me.txtOrderDateFrom.MaxValue = 0!
        Me.txtOrderDateFrom.MinValue = 0!
        Me.txtOrderDateFrom.Name = "txtOrderDateFrom"
        Me.txtOrderDateFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.NoteLeftIndent = 2
        Me.txtOrderDateFrom.NoteText = "Note"
        Me.txtOrderDateFrom.NoteVisible = False
        Me.txtOrderDateFrom.NoteWidth = 50
        Me.txtOrderDateFrom.Size = New System.Drawing.Size(184, 24)
        Me.txtOrderDateFrom.TabIndex = 19
        Me.txtOrderDateFrom.TextFormat = ""
        Me.txtOrderDateFrom.TextMultiLine = False
        Me.txtOrderDateFrom.TextWidth = 200
        '
        'CtlDateRange0
        '
        Me.CtlDateRange0.BackColor = System.Drawing.Color.White
        Me.CtlDateRange0.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.LastMonth
        Me.CtlDateRange0.CurMonthKey = 0
        Me.CtlDateRange0.Dock = System.Windows.Forms.DockStyle.None
        Me.CtlDateRange0.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange0.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange0.Name = "CtlDateRange0"
        Me.CtlDateRange0.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange0.ShowItemToolTips = False
        Me.CtlDateRange0.Size = New System.Drawing.Size(285, 26)
        Me.CtlDateRange0.TabIndex = 26
        Me.CtlDateRange0.Text = "CtlDateRange1"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 3
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.CtlDataNavigate0, 1, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 501)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(975, 38)
        Me.TableLayoutPanel11.TabIndex = 21
        Me.TableLayoutPanel11.Visible = False
        '
        'CtlDataNavigate0
        '
        Me.CtlDataNavigate0.CurPageIndex = 1
        Me.CtlDataNavigate0.DateRangeButtonIdx = 0
        Me.CtlDataNavigate0.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate0.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate0.HasDateRangeLtd = False
        Me.CtlDataNavigate0.Location = New System.Drawing.Point(230, 9)
        Me.CtlDataNavigate0.Name = "CtlDataNavigate0"
        Me.CtlDataNavigate0.PageRecCountVisible = True
        Me.CtlDataNavigate0.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate0.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grd1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel12)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(981, 542)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "会员消费按月统计"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grd1
        '
        Me.grd1.AllowDrop = True
        Me.grd1.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd1.CurrentColumnIndex = -1
        Me.grd1.CurrentRowIndex = -1
        Me.grd1.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd1.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd1.EnableTreeView = False
        Me.grd1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd1.GridID = "NetGrid2"
        Me.grd1.ImageList = Nothing
        Me.grd1.Location = New System.Drawing.Point(0, 76)
        Me.grd1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd1.ShowTreeLines = False
        Me.grd1.ShowTreeNodeImage = False
        Me.grd1.Size = New System.Drawing.Size(981, 428)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 20
        Me.grd1.Zoom = 1.0!
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 297.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CtlDateRange1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtGroupBy1, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtShopID1, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.CtlPrintButtons1, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCardNo1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtMemberGrade1, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderDateTo1, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderDateFrom1, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(981, 76)
        Me.TableLayoutPanel3.TabIndex = 21
        '
        'CtlDateRange1
        '
        Me.CtlDateRange1.BackColor = System.Drawing.Color.White
        Me.CtlDateRange1.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.LastMonth
        Me.CtlDateRange1.CurMonthKey = 0
        Me.CtlDateRange1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange1.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange1.Name = "CtlDateRange1"
        Me.CtlDateRange1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange1.ShowItemToolTips = False
        Me.CtlDateRange1.Size = New System.Drawing.Size(300, 26)
        Me.CtlDateRange1.TabIndex = 27
        Me.CtlDateRange1.Text = "CtlDateRange1"
        '
        'txtGroupBy1
        '
        Me.txtGroupBy1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGroupBy1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGroupBy1.ColumnSepWidth = CType(1, Byte)
        Me.txtGroupBy1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupBy1.EditorAutoSize = True
        Me.txtGroupBy1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGroupBy1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGroupBy1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGroupBy1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGroupBy1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGroupBy1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGroupBy1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGroupBy1.EditorForeColor = System.Drawing.Color.Black
        Me.txtGroupBy1.EditorLocked = False
        Me.txtGroupBy1.EditorMultiLine = False
        Me.txtGroupBy1.EditorText = ""
        Me.txtGroupBy1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGroupBy1.EditorValue = ""
        Me.txtGroupBy1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtGroupBy1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupBy1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGroupBy1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy1.LabelForeColor = System.Drawing.Color.Black
        Me.txtGroupBy1.LabelText = "分组类型："
        Me.txtGroupBy1.LabelVisible = True
        Me.txtGroupBy1.LabelWidth = 70
        Me.txtGroupBy1.Location = New System.Drawing.Point(688, 3)
        Me.txtGroupBy1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGroupBy1.MarkForeColor = System.Drawing.Color.Red
        Me.txtGroupBy1.MarkText = ""
        Me.txtGroupBy1.MarkWidth = 9
        Me.txtGroupBy1.MaxLength = 0
        Me.txtGroupBy1.MaxValue = 0!
        Me.txtGroupBy1.MinValue = 0!
        Me.txtGroupBy1.Name = "txtGroupBy1"
        Me.txtGroupBy1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGroupBy1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy1.NoteForeColor = System.Drawing.Color.Black
        Me.txtGroupBy1.NoteLeftIndent = 2
        Me.txtGroupBy1.NoteText = "Note"
        Me.txtGroupBy1.NoteVisible = False
        Me.txtGroupBy1.NoteWidth = 50
        Me.txtGroupBy1.Size = New System.Drawing.Size(289, 30)
        Me.txtGroupBy1.TabIndex = 26
        Me.txtGroupBy1.TextFormat = ""
        Me.txtGroupBy1.TextMultiLine = False
        Me.txtGroupBy1.TextWidth = 200
        '
        'txtShopID1
        '
        Me.txtShopID1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID1.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID1.EditorAutoSize = True
        Me.txtShopID1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID1.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID1.EditorLocked = False
        Me.txtShopID1.EditorMultiLine = False
        Me.txtShopID1.EditorText = ""
        Me.txtShopID1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID1.EditorValue = ""
        Me.txtShopID1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID1.LabelText = "店铺："
        Me.txtShopID1.LabelVisible = True
        Me.txtShopID1.LabelWidth = 70
        Me.txtShopID1.Location = New System.Drawing.Point(496, 39)
        Me.txtShopID1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID1.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID1.MarkText = ""
        Me.txtShopID1.MarkWidth = 9
        Me.txtShopID1.MaxLength = 0
        Me.txtShopID1.MaxValue = 0!
        Me.txtShopID1.MinValue = 0!
        Me.txtShopID1.Name = "txtShopID1"
        Me.txtShopID1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID1.NoteLeftIndent = 2
        Me.txtShopID1.NoteText = "Note"
        Me.txtShopID1.NoteVisible = False
        Me.txtShopID1.NoteWidth = 50
        Me.txtShopID1.Size = New System.Drawing.Size(184, 24)
        Me.txtShopID1.TabIndex = 20
        Me.txtShopID1.TextFormat = ""
        Me.txtShopID1.TextMultiLine = False
        Me.txtShopID1.TextWidth = 200
        '
        'CtlPrintButtons1
        '
        Me.CtlPrintButtons1.Location = New System.Drawing.Point(687, 39)
        Me.CtlPrintButtons1.Name = "CtlPrintButtons1"
        Me.CtlPrintButtons1.Size = New System.Drawing.Size(281, 34)
        Me.CtlPrintButtons1.TabIndex = 17
        '
        'txtCardNo1
        '
        Me.txtCardNo1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo1.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardNo1.EditorAutoSize = True
        Me.txtCardNo1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.EditorLocked = False
        Me.txtCardNo1.EditorMultiLine = False
        Me.txtCardNo1.EditorText = ""
        Me.txtCardNo1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo1.EditorValue = ""
        Me.txtCardNo1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardNo1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo1.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.LabelText = "会员卡号/姓名/手机："
        Me.txtCardNo1.LabelVisible = True
        Me.txtCardNo1.LabelWidth = 130
        Me.txtCardNo1.Location = New System.Drawing.Point(4, 39)
        Me.txtCardNo1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCardNo1.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo1.MarkText = ""
        Me.txtCardNo1.MarkWidth = 9
        Me.txtCardNo1.MaxLength = 0
        Me.txtCardNo1.MaxValue = 0!
        Me.txtCardNo1.MinValue = 0!
        Me.txtCardNo1.Name = "txtCardNo1"
        Me.txtCardNo1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo1.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.NoteLeftIndent = 2
        Me.txtCardNo1.NoteText = "Note"
        Me.txtCardNo1.NoteVisible = False
        Me.txtCardNo1.NoteWidth = 50
        Me.txtCardNo1.Size = New System.Drawing.Size(292, 24)
        Me.txtCardNo1.TabIndex = 22
        Me.txtCardNo1.TextFormat = ""
        Me.txtCardNo1.TextMultiLine = False
        Me.txtCardNo1.TextWidth = 200
        '
        'txtMemberGrade1
        '
        Me.txtMemberGrade1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGrade1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGrade1.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberGrade1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMemberGrade1.EditorAutoSize = True
        Me.txtMemberGrade1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberGrade1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberGrade1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberGrade1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberGrade1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade1.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade1.EditorLocked = False
        Me.txtMemberGrade1.EditorMultiLine = False
        Me.txtMemberGrade1.EditorText = ""
        Me.txtMemberGrade1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberGrade1.EditorValue = ""
        Me.txtMemberGrade1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberGrade1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberGrade1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade1.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade1.LabelText = "会员等级："
        Me.txtMemberGrade1.LabelVisible = True
        Me.txtMemberGrade1.LabelWidth = 70
        Me.txtMemberGrade1.Location = New System.Drawing.Point(304, 39)
        Me.txtMemberGrade1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMemberGrade1.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGrade1.MarkText = ""
        Me.txtMemberGrade1.MarkWidth = 9
        Me.txtMemberGrade1.MaxLength = 0
        Me.txtMemberGrade1.MaxValue = 0!
        Me.txtMemberGrade1.MinValue = 0!
        Me.txtMemberGrade1.Name = "txtMemberGrade1"
        Me.txtMemberGrade1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade1.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade1.NoteLeftIndent = 2
        Me.txtMemberGrade1.NoteText = "Note"
        Me.txtMemberGrade1.NoteVisible = False
        Me.txtMemberGrade1.NoteWidth = 50
        Me.txtMemberGrade1.Size = New System.Drawing.Size(184, 24)
        Me.txtMemberGrade1.TabIndex = 21
        Me.txtMemberGrade1.TextFormat = ""
        Me.txtMemberGrade1.TextMultiLine = False
        Me.txtMemberGrade1.TextWidth = 200
        '
        'txtOrderDateTo1
        '
        Me.txtOrderDateTo1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo1.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateTo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateTo1.EditorAutoSize = True
        Me.txtOrderDateTo1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.EditorLocked = False
        Me.txtOrderDateTo1.EditorMultiLine = False
        Me.txtOrderDateTo1.EditorText = ""
        Me.txtOrderDateTo1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo1.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateTo1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.LabelText = "至："
        Me.txtOrderDateTo1.LabelVisible = True
        Me.txtOrderDateTo1.LabelWidth = 70
        Me.txtOrderDateTo1.Location = New System.Drawing.Point(496, 3)
        Me.txtOrderDateTo1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateTo1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo1.MarkText = ""
        Me.txtOrderDateTo1.MarkWidth = 9
        Me.txtOrderDateTo1.MaxLength = 0
        Me.txtOrderDateTo1.MaxValue = 0!
        Me.txtOrderDateTo1.MinValue = 0!
        Me.txtOrderDateTo1.Name = "txtOrderDateTo1"
        Me.txtOrderDateTo1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.NoteLeftIndent = 2
        Me.txtOrderDateTo1.NoteText = "Note"
        Me.txtOrderDateTo1.NoteVisible = False
        Me.txtOrderDateTo1.NoteWidth = 50
        Me.txtOrderDateTo1.Size = New System.Drawing.Size(184, 24)
        Me.txtOrderDateTo1.TabIndex = 20
        Me.txtOrderDateTo1.TextFormat = ""
        Me.txtOrderDateTo1.TextMultiLine = False
        Me.txtOrderDateTo1.TextWidth = 200
        '
        'txtOrderDateFrom1
        '
        Me.txtOrderDateFrom1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom1.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateFrom1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateFrom1.EditorAutoSize = True
        Me.txtOrderDateFrom1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.EditorLocked = False
        Me.txtOrderDateFrom1.EditorMultiLine = False
        Me.txtOrderDateFrom1.EditorText = ""
        Me.txtOrderDateFrom1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom1.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateFrom1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.LabelText = "消费日期："
        Me.txtOrderDateFrom1.LabelVisible = True
        Me.txtOrderDateFrom1.LabelWidth = 70
        Me.txtOrderDateFrom1.Location = New System.Drawing.Point(304, 3)
        Me.txtOrderDateFrom1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateFrom1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom1.MarkText = ""
        Me.txtOrderDateFrom1.MarkWidth = 9
        Me.txtOrderDateFrom1.MaxLength = 0
        Me.txtOrderDateFrom1.MaxValue = 0!
        Me.txtOrderDateFrom1.MinValue = 0!
        Me.txtOrderDateFrom1.Name = "txtOrderDateFrom1"
        Me.txtOrderDateFrom1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.NoteLeftIndent = 2
        Me.txtOrderDateFrom1.NoteText = "Note"
        Me.txtOrderDateFrom1.NoteVisible = False
        Me.txtOrderDateFrom1.NoteWidth = 50
        Me.txtOrderDateFrom1.Size = New System.Drawing.Size(184, 24)
        Me.txtOrderDateFrom1.TabIndex = 19
        Me.txtOrderDateFrom1.TextFormat = ""
        Me.txtOrderDateFrom1.TextMultiLine = False
        Me.txtOrderDateFrom1.TextWidth = 200
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 3
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(0, 504)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(981, 38)
        Me.TableLayoutPanel12.TabIndex = 22
        Me.TableLayoutPanel12.Visible = False
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DateRangeButtonIdx = 0
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(233, 9)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.PageRecCountVisible = True
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grd2)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(981, 542)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "会员信息统计"
        Me.TabPage2.UseVisualStyleBackColor = True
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
        Me.grd2.Location = New System.Drawing.Point(0, 38)
        Me.grd2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd2.ShowTreeLines = False
        Me.grd2.ShowTreeNodeImage = False
        Me.grd2.Size = New System.Drawing.Size(981, 466)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 21
        Me.grd2.Zoom = 1.0!
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.37288!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.5963!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.03082!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 372.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.txtCardNo2, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtShopID2, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.CtlPrintButtons2, 3, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(981, 38)
        Me.TableLayoutPanel5.TabIndex = 22
        '
        'txtCardNo2
        '
        Me.txtCardNo2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo2.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardNo2.EditorAutoSize = True
        Me.txtCardNo2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCardNo2.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo2.EditorLocked = False
        Me.txtCardNo2.EditorMultiLine = False
        Me.txtCardNo2.EditorText = ""
        Me.txtCardNo2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo2.EditorValue = ""
        Me.txtCardNo2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardNo2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo2.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo2.LabelText = "会员卡号/姓名/手机："
        Me.txtCardNo2.LabelVisible = True
        Me.txtCardNo2.LabelWidth = 140
        Me.txtCardNo2.Location = New System.Drawing.Point(4, 3)
        Me.txtCardNo2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCardNo2.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo2.MarkText = ""
        Me.txtCardNo2.MarkWidth = 9
        Me.txtCardNo2.MaxLength = 0
        Me.txtCardNo2.MaxValue = 0!
        Me.txtCardNo2.MinValue = 0!
        Me.txtCardNo2.Name = "txtCardNo2"
        Me.txtCardNo2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo2.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo2.NoteLeftIndent = 2
        Me.txtCardNo2.NoteText = "Note"
        Me.txtCardNo2.NoteVisible = False
        Me.txtCardNo2.NoteWidth = 50
        Me.txtCardNo2.Size = New System.Drawing.Size(250, 24)
        Me.txtCardNo2.TabIndex = 21
        Me.txtCardNo2.TextFormat = ""
        Me.txtCardNo2.TextMultiLine = False
        Me.txtCardNo2.TextWidth = 200
        '
        'txtShopID2
        '
        Me.txtShopID2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID2.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID2.EditorAutoSize = True
        Me.txtShopID2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID2.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID2.EditorLocked = False
        Me.txtShopID2.EditorMultiLine = False
        Me.txtShopID2.EditorText = ""
        Me.txtShopID2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID2.EditorValue = ""
        Me.txtShopID2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID2.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID2.LabelText = "店铺："
        Me.txtShopID2.LabelVisible = True
        Me.txtShopID2.LabelWidth = 70
        Me.txtShopID2.Location = New System.Drawing.Point(262, 3)
        Me.txtShopID2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID2.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID2.MarkText = ""
        Me.txtShopID2.MarkWidth = 9
        Me.txtShopID2.MaxLength = 0
        Me.txtShopID2.MaxValue = 0!
        Me.txtShopID2.MinValue = 0!
        Me.txtShopID2.Name = "txtShopID2"
        Me.txtShopID2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID2.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID2.NoteLeftIndent = 2
        Me.txtShopID2.NoteText = "Note"
        Me.txtShopID2.NoteVisible = False
        Me.txtShopID2.NoteWidth = 50
        Me.txtShopID2.Size = New System.Drawing.Size(220, 24)
        Me.txtShopID2.TabIndex = 20
        Me.txtShopID2.TextFormat = ""
        Me.txtShopID2.TextMultiLine = False
        Me.txtShopID2.TextWidth = 200
        '
        'CtlPrintButtons2
        '
        Me.CtlPrintButtons2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlPrintButtons2.Location = New System.Drawing.Point(610, 3)
        Me.CtlPrintButtons2.Name = "CtlPrintButtons2"
        Me.CtlPrintButtons2.Size = New System.Drawing.Size(368, 32)
        Me.CtlPrintButtons2.TabIndex = 17
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate2, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 504)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(981, 38)
        Me.TableLayoutPanel2.TabIndex = 20
        '
        'CtlDataNavigate2
        '
        Me.CtlDataNavigate2.CurPageIndex = 1
        Me.CtlDataNavigate2.DateRangeButtonIdx = 0
        Me.CtlDataNavigate2.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate2.HasDateRangeLtd = False
        Me.CtlDataNavigate2.Location = New System.Drawing.Point(233, 9)
        Me.CtlDataNavigate2.Name = "CtlDataNavigate2"
        Me.CtlDataNavigate2.PageRecCountVisible = True
        Me.CtlDataNavigate2.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate2.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.grd3)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel14)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel13)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(981, 542)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "会员流失统计"
        Me.TabPage3.UseVisualStyleBackColor = True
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
        Me.grd3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd3.GridID = "NetGrid2"
        Me.grd3.ImageList = Nothing
        Me.grd3.Location = New System.Drawing.Point(0, 40)
        Me.grd3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd3.Name = "grd3"
        Me.grd3.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd3.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd3.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd3.ShowTreeLines = False
        Me.grd3.ShowTreeNodeImage = False
        Me.grd3.Size = New System.Drawing.Size(981, 464)
        Me.grd3.StopValidateGrid = False
        Me.grd3.TabIndex = 24
        Me.grd3.Zoom = 1.0!
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 4
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.1093!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.58401!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.34515!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 367.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.txtNoConsumedDays3, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtShopID3, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.CtlPrintButtons3, 3, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(981, 40)
        Me.TableLayoutPanel14.TabIndex = 25
        '
        'txtNoConsumedDays3
        '
        Me.txtNoConsumedDays3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtNoConsumedDays3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtNoConsumedDays3.ColumnSepWidth = CType(1, Byte)
        Me.txtNoConsumedDays3.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtNoConsumedDays3.EditorAutoSize = True
        Me.txtNoConsumedDays3.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtNoConsumedDays3.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtNoConsumedDays3.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtNoConsumedDays3.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtNoConsumedDays3.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtNoConsumedDays3.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtNoConsumedDays3.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtNoConsumedDays3.EditorForeColor = System.Drawing.Color.Black
        Me.txtNoConsumedDays3.EditorLocked = False
        Me.txtNoConsumedDays3.EditorMultiLine = False
        Me.txtNoConsumedDays3.EditorText = ""
        Me.txtNoConsumedDays3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtNoConsumedDays3.EditorValue = ""
        Me.txtNoConsumedDays3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtNoConsumedDays3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoConsumedDays3.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtNoConsumedDays3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNoConsumedDays3.LabelForeColor = System.Drawing.Color.Black
        Me.txtNoConsumedDays3.LabelText = "近："
        Me.txtNoConsumedDays3.LabelVisible = True
        Me.txtNoConsumedDays3.LabelWidth = 30
        Me.txtNoConsumedDays3.Location = New System.Drawing.Point(4, 3)
        Me.txtNoConsumedDays3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtNoConsumedDays3.MarkForeColor = System.Drawing.Color.Red
        Me.txtNoConsumedDays3.MarkText = ""
        Me.txtNoConsumedDays3.MarkWidth = 0
        Me.txtNoConsumedDays3.MaxLength = 0
        Me.txtNoConsumedDays3.MaxValue = 0!
        Me.txtNoConsumedDays3.MinValue = 0!
        Me.txtNoConsumedDays3.Name = "txtNoConsumedDays3"
        Me.txtNoConsumedDays3.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtNoConsumedDays3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNoConsumedDays3.NoteForeColor = System.Drawing.Color.Black
        Me.txtNoConsumedDays3.NoteLeftIndent = 2
        Me.txtNoConsumedDays3.NoteText = "天,没有来消费的客户"
        Me.txtNoConsumedDays3.NoteVisible = True
        Me.txtNoConsumedDays3.NoteWidth = 140
        Me.txtNoConsumedDays3.Size = New System.Drawing.Size(244, 24)
        Me.txtNoConsumedDays3.TabIndex = 21
        Me.txtNoConsumedDays3.TextFormat = ""
        Me.txtNoConsumedDays3.TextMultiLine = False
        Me.txtNoConsumedDays3.TextWidth = 200
        '
        'txtShopID3
        '
        Me.txtShopID3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID3.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID3.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID3.EditorAutoSize = True
        Me.txtShopID3.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID3.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID3.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID3.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID3.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID3.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID3.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID3.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID3.EditorLocked = False
        Me.txtShopID3.EditorMultiLine = False
        Me.txtShopID3.EditorText = ""
        Me.txtShopID3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID3.EditorValue = ""
        Me.txtShopID3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID3.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID3.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID3.LabelText = "店铺："
        Me.txtShopID3.LabelVisible = True
        Me.txtShopID3.LabelWidth = 70
        Me.txtShopID3.Location = New System.Drawing.Point(256, 3)
        Me.txtShopID3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID3.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID3.MarkText = ""
        Me.txtShopID3.MarkWidth = 9
        Me.txtShopID3.MaxLength = 0
        Me.txtShopID3.MaxValue = 0!
        Me.txtShopID3.MinValue = 0!
        Me.txtShopID3.Name = "txtShopID3"
        Me.txtShopID3.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID3.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID3.NoteLeftIndent = 2
        Me.txtShopID3.NoteText = "Note"
        Me.txtShopID3.NoteVisible = False
        Me.txtShopID3.NoteWidth = 50
        Me.txtShopID3.Size = New System.Drawing.Size(204, 24)
        Me.txtShopID3.TabIndex = 20
        Me.txtShopID3.TextFormat = ""
        Me.txtShopID3.TextMultiLine = False
        Me.txtShopID3.TextWidth = 200
        '
        'CtlPrintButtons3
        '
        Me.CtlPrintButtons3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlPrintButtons3.Location = New System.Drawing.Point(616, 3)
        Me.CtlPrintButtons3.Name = "CtlPrintButtons3"
        Me.CtlPrintButtons3.Size = New System.Drawing.Size(362, 34)
        Me.CtlPrintButtons3.TabIndex = 17
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 3
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.CtlDataNavigate3, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 504)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(981, 38)
        Me.TableLayoutPanel13.TabIndex = 23
        '
        'CtlDataNavigate3
        '
        Me.CtlDataNavigate3.CurPageIndex = 1
        Me.CtlDataNavigate3.DateRangeButtonIdx = 0
        Me.CtlDataNavigate3.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate3.HasDateRangeLtd = False
        Me.CtlDataNavigate3.Location = New System.Drawing.Point(233, 9)
        Me.CtlDataNavigate3.Name = "CtlDataNavigate3"
        Me.CtlDataNavigate3.PageRecCountVisible = True
        Me.CtlDataNavigate3.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate3.TabIndex = 4
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.grd4)
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel15)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(981, 542)
        Me.TabPage4.TabIndex = 5
        Me.TabPage4.Text = "过期会员统计"
        Me.TabPage4.UseVisualStyleBackColor = True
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
        Me.grd4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd4.GridID = "NetGrid2"
        Me.grd4.ImageList = Nothing
        Me.grd4.Location = New System.Drawing.Point(0, 41)
        Me.grd4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd4.Name = "grd4"
        Me.grd4.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd4.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd4.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd4.ShowTreeLines = False
        Me.grd4.ShowTreeNodeImage = False
        Me.grd4.Size = New System.Drawing.Size(981, 463)
        Me.grd4.StopValidateGrid = False
        Me.grd4.TabIndex = 19
        Me.grd4.Zoom = 1.0!
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 358.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtCutOffDateLtd4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtShopID4, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CtlPrintButtons4, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(981, 41)
        Me.TableLayoutPanel1.TabIndex = 20
        '
        'txtCutOffDateLtd4
        '
        Me.txtCutOffDateLtd4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCutOffDateLtd4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCutOffDateLtd4.ColumnSepWidth = CType(1, Byte)
        Me.txtCutOffDateLtd4.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCutOffDateLtd4.EditorAutoSize = True
        Me.txtCutOffDateLtd4.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCutOffDateLtd4.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCutOffDateLtd4.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCutOffDateLtd4.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCutOffDateLtd4.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCutOffDateLtd4.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCutOffDateLtd4.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCutOffDateLtd4.EditorForeColor = System.Drawing.Color.Black
        Me.txtCutOffDateLtd4.EditorLocked = False
        Me.txtCutOffDateLtd4.EditorMultiLine = False
        Me.txtCutOffDateLtd4.EditorText = ""
        Me.txtCutOffDateLtd4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCutOffDateLtd4.EditorValue = ""
        Me.txtCutOffDateLtd4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCutOffDateLtd4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCutOffDateLtd4.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCutOffDateLtd4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCutOffDateLtd4.LabelForeColor = System.Drawing.Color.Black
        Me.txtCutOffDateLtd4.LabelText = "近："
        Me.txtCutOffDateLtd4.LabelVisible = True
        Me.txtCutOffDateLtd4.LabelWidth = 40
        Me.txtCutOffDateLtd4.Location = New System.Drawing.Point(4, 3)
        Me.txtCutOffDateLtd4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCutOffDateLtd4.MarkForeColor = System.Drawing.Color.Red
        Me.txtCutOffDateLtd4.MarkText = ""
        Me.txtCutOffDateLtd4.MarkWidth = 9
        Me.txtCutOffDateLtd4.MaxLength = 0
        Me.txtCutOffDateLtd4.MaxValue = 0!
        Me.txtCutOffDateLtd4.MinValue = 0!
        Me.txtCutOffDateLtd4.Name = "txtCutOffDateLtd4"
        Me.txtCutOffDateLtd4.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCutOffDateLtd4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCutOffDateLtd4.NoteForeColor = System.Drawing.Color.Black
        Me.txtCutOffDateLtd4.NoteLeftIndent = 2
        Me.txtCutOffDateLtd4.NoteText = "天过期的会员"
        Me.txtCutOffDateLtd4.NoteVisible = True
        Me.txtCutOffDateLtd4.NoteWidth = 100
        Me.txtCutOffDateLtd4.Size = New System.Drawing.Size(199, 24)
        Me.txtCutOffDateLtd4.TabIndex = 23
        Me.txtCutOffDateLtd4.TextFormat = ""
        Me.txtCutOffDateLtd4.TextMultiLine = False
        Me.txtCutOffDateLtd4.TextWidth = 200
        '
        'txtShopID4
        '
        Me.txtShopID4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID4.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID4.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID4.EditorAutoSize = True
        Me.txtShopID4.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID4.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID4.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID4.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID4.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID4.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID4.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID4.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID4.EditorLocked = False
        Me.txtShopID4.EditorMultiLine = False
        Me.txtShopID4.EditorText = ""
        Me.txtShopID4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID4.EditorValue = ""
        Me.txtShopID4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID4.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID4.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID4.LabelText = "店铺："
        Me.txtShopID4.LabelVisible = True
        Me.txtShopID4.LabelWidth = 70
        Me.txtShopID4.Location = New System.Drawing.Point(211, 3)
        Me.txtShopID4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID4.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID4.MarkText = ""
        Me.txtShopID4.MarkWidth = 9
        Me.txtShopID4.MaxLength = 0
        Me.txtShopID4.MaxValue = 0!
        Me.txtShopID4.MinValue = 0!
        Me.txtShopID4.Name = "txtShopID4"
        Me.txtShopID4.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID4.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID4.NoteLeftIndent = 2
        Me.txtShopID4.NoteText = "Note"
        Me.txtShopID4.NoteVisible = False
        Me.txtShopID4.NoteWidth = 50
        Me.txtShopID4.Size = New System.Drawing.Size(199, 24)
        Me.txtShopID4.TabIndex = 20
        Me.txtShopID4.TextFormat = ""
        Me.txtShopID4.TextMultiLine = False
        Me.txtShopID4.TextWidth = 200
        '
        'CtlPrintButtons4
        '
        Me.CtlPrintButtons4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlPrintButtons4.Location = New System.Drawing.Point(624, 3)
        Me.CtlPrintButtons4.Name = "CtlPrintButtons4"
        Me.CtlPrintButtons4.Size = New System.Drawing.Size(354, 35)
        Me.CtlPrintButtons4.TabIndex = 17
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 3
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.CtlDataNavigate4, 1, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(0, 504)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(981, 38)
        Me.TableLayoutPanel15.TabIndex = 22
        '
        'CtlDataNavigate4
        '
        Me.CtlDataNavigate4.CurPageIndex = 1
        Me.CtlDataNavigate4.DateRangeButtonIdx = 0
        Me.CtlDataNavigate4.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate4.HasDateRangeLtd = False
        Me.CtlDataNavigate4.Location = New System.Drawing.Point(233, 9)
        Me.CtlDataNavigate4.Name = "CtlDataNavigate4"
        Me.CtlDataNavigate4.PageRecCountVisible = True
        Me.CtlDataNavigate4.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate4.TabIndex = 4
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.grd5)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel16)
        Me.TabPage5.Location = New System.Drawing.Point(4, 29)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(981, 542)
        Me.TabPage5.TabIndex = 6
        Me.TabPage5.Text = "积分变动统计"
        Me.TabPage5.UseVisualStyleBackColor = True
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
        Me.grd5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd5.GridID = "NetGrid2"
        Me.grd5.ImageList = Nothing
        Me.grd5.Location = New System.Drawing.Point(0, 76)
        Me.grd5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd5.Name = "grd5"
        Me.grd5.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd5.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd5.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd5.ShowTreeLines = False
        Me.grd5.ShowTreeNodeImage = False
        Me.grd5.Size = New System.Drawing.Size(981, 428)
        Me.grd5.StopValidateGrid = False
        Me.grd5.TabIndex = 20
        Me.grd5.Zoom = 1.0!
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 297.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 288.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.CtlDateRange5, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.CtlPrintButtons5, 3, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.txtStoredDateTo5, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtStoredDateFrom5, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtCardNo5, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.txtShopID5, 1, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(981, 76)
        Me.TableLayoutPanel6.TabIndex = 21
        '
        'CtlDateRange5
        '
        Me.CtlDateRange5.BackColor = System.Drawing.Color.White
        Me.CtlDateRange5.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.LastMonth
        Me.CtlDateRange5.CurMonthKey = 0
        Me.CtlDateRange5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange5.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange5.Name = "CtlDateRange5"
        Me.CtlDateRange5.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange5.ShowItemToolTips = False
        Me.CtlDateRange5.Size = New System.Drawing.Size(297, 26)
        Me.CtlDateRange5.TabIndex = 27
        Me.CtlDateRange5.Text = "CtlDateRange1"
        '
        'CtlPrintButtons5
        '
        Me.CtlPrintButtons5.Location = New System.Drawing.Point(696, 39)
        Me.CtlPrintButtons5.Name = "CtlPrintButtons5"
        Me.CtlPrintButtons5.Size = New System.Drawing.Size(281, 34)
        Me.CtlPrintButtons5.TabIndex = 17
        '
        'txtStoredDateTo5
        '
        Me.txtStoredDateTo5.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredDateTo5.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredDateTo5.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredDateTo5.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredDateTo5.EditorAutoSize = True
        Me.txtStoredDateTo5.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDateTo5.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateTo5.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredDateTo5.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDateTo5.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateTo5.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredDateTo5.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredDateTo5.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredDateTo5.EditorLocked = False
        Me.txtStoredDateTo5.EditorMultiLine = False
        Me.txtStoredDateTo5.EditorText = ""
        Me.txtStoredDateTo5.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtStoredDateTo5.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtStoredDateTo5.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredDateTo5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredDateTo5.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateTo5.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDateTo5.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredDateTo5.LabelText = "至："
        Me.txtStoredDateTo5.LabelVisible = True
        Me.txtStoredDateTo5.LabelWidth = 70
        Me.txtStoredDateTo5.Location = New System.Drawing.Point(499, 3)
        Me.txtStoredDateTo5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredDateTo5.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredDateTo5.MarkText = ""
        Me.txtStoredDateTo5.MarkWidth = 9
        Me.txtStoredDateTo5.MaxLength = 0
        Me.txtStoredDateTo5.MaxValue = 0!
        Me.txtStoredDateTo5.MinValue = 0!
        Me.txtStoredDateTo5.Name = "txtStoredDateTo5"
        Me.txtStoredDateTo5.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateTo5.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDateTo5.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredDateTo5.NoteLeftIndent = 2
        Me.txtStoredDateTo5.NoteText = "Note"
        Me.txtStoredDateTo5.NoteVisible = False
        Me.txtStoredDateTo5.NoteWidth = 50
        Me.txtStoredDateTo5.Size = New System.Drawing.Size(190, 24)
        Me.txtStoredDateTo5.TabIndex = 20
        Me.txtStoredDateTo5.TextFormat = ""
        Me.txtStoredDateTo5.TextMultiLine = False
        Me.txtStoredDateTo5.TextWidth = 200
        '
        'txtStoredDateFrom5
        '
        Me.txtStoredDateFrom5.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredDateFrom5.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredDateFrom5.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredDateFrom5.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredDateFrom5.EditorAutoSize = True
        Me.txtStoredDateFrom5.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDateFrom5.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateFrom5.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredDateFrom5.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDateFrom5.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateFrom5.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredDateFrom5.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredDateFrom5.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredDateFrom5.EditorLocked = False
        Me.txtStoredDateFrom5.EditorMultiLine = False
        Me.txtStoredDateFrom5.EditorText = ""
        Me.txtStoredDateFrom5.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtStoredDateFrom5.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtStoredDateFrom5.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredDateFrom5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredDateFrom5.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateFrom5.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDateFrom5.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredDateFrom5.LabelText = "变动日期："
        Me.txtStoredDateFrom5.LabelVisible = True
        Me.txtStoredDateFrom5.LabelWidth = 70
        Me.txtStoredDateFrom5.Location = New System.Drawing.Point(301, 3)
        Me.txtStoredDateFrom5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredDateFrom5.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredDateFrom5.MarkText = ""
        Me.txtStoredDateFrom5.MarkWidth = 9
        Me.txtStoredDateFrom5.MaxLength = 0
        Me.txtStoredDateFrom5.MaxValue = 0!
        Me.txtStoredDateFrom5.MinValue = 0!
        Me.txtStoredDateFrom5.Name = "txtStoredDateFrom5"
        Me.txtStoredDateFrom5.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateFrom5.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDateFrom5.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredDateFrom5.NoteLeftIndent = 2
        Me.txtStoredDateFrom5.NoteText = "Note"
        Me.txtStoredDateFrom5.NoteVisible = False
        Me.txtStoredDateFrom5.NoteWidth = 50
        Me.txtStoredDateFrom5.Size = New System.Drawing.Size(190, 24)
        Me.txtStoredDateFrom5.TabIndex = 19
        Me.txtStoredDateFrom5.TextFormat = ""
        Me.txtStoredDateFrom5.TextMultiLine = False
        Me.txtStoredDateFrom5.TextWidth = 200
        '
        'txtCardNo5
        '
        Me.txtCardNo5.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo5.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo5.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo5.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardNo5.EditorAutoSize = True
        Me.txtCardNo5.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo5.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo5.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo5.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo5.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo5.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo5.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCardNo5.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo5.EditorLocked = False
        Me.txtCardNo5.EditorMultiLine = False
        Me.txtCardNo5.EditorText = ""
        Me.txtCardNo5.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo5.EditorValue = ""
        Me.txtCardNo5.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardNo5.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo5.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo5.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo5.LabelText = "会员卡号/姓名："
        Me.txtCardNo5.LabelVisible = True
        Me.txtCardNo5.LabelWidth = 130
        Me.txtCardNo5.Location = New System.Drawing.Point(4, 39)
        Me.txtCardNo5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCardNo5.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo5.MarkText = ""
        Me.txtCardNo5.MarkWidth = 9
        Me.txtCardNo5.MaxLength = 0
        Me.txtCardNo5.MaxValue = 0!
        Me.txtCardNo5.MinValue = 0!
        Me.txtCardNo5.Name = "txtCardNo5"
        Me.txtCardNo5.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo5.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo5.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo5.NoteLeftIndent = 2
        Me.txtCardNo5.NoteText = "Note"
        Me.txtCardNo5.NoteVisible = False
        Me.txtCardNo5.NoteWidth = 50
        Me.txtCardNo5.Size = New System.Drawing.Size(289, 24)
        Me.txtCardNo5.TabIndex = 23
        Me.txtCardNo5.TextFormat = ""
        Me.txtCardNo5.TextMultiLine = False
        Me.txtCardNo5.TextWidth = 200
        '
        'txtShopID5
        '
        Me.txtShopID5.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID5.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID5.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID5.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID5.EditorAutoSize = True
        Me.txtShopID5.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID5.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID5.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID5.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID5.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID5.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID5.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID5.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID5.EditorLocked = False
        Me.txtShopID5.EditorMultiLine = False
        Me.txtShopID5.EditorText = ""
        Me.txtShopID5.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID5.EditorValue = ""
        Me.txtShopID5.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID5.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID5.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID5.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID5.LabelText = "店铺："
        Me.txtShopID5.LabelVisible = True
        Me.txtShopID5.LabelWidth = 70
        Me.txtShopID5.Location = New System.Drawing.Point(301, 39)
        Me.txtShopID5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID5.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID5.MarkText = ""
        Me.txtShopID5.MarkWidth = 9
        Me.txtShopID5.MaxLength = 0
        Me.txtShopID5.MaxValue = 0!
        Me.txtShopID5.MinValue = 0!
        Me.txtShopID5.Name = "txtShopID5"
        Me.txtShopID5.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID5.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID5.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID5.NoteLeftIndent = 2
        Me.txtShopID5.NoteText = "Note"
        Me.txtShopID5.NoteVisible = False
        Me.txtShopID5.NoteWidth = 50
        Me.txtShopID5.Size = New System.Drawing.Size(190, 24)
        Me.txtShopID5.TabIndex = 20
        Me.txtShopID5.TextFormat = ""
        Me.txtShopID5.TextMultiLine = False
        Me.txtShopID5.TextWidth = 200
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 3
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.CtlDataNavigate5, 1, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 504)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(981, 38)
        Me.TableLayoutPanel16.TabIndex = 22
        '
        'CtlDataNavigate5
        '
        Me.CtlDataNavigate5.CurPageIndex = 1
        Me.CtlDataNavigate5.DateRangeButtonIdx = 0
        Me.CtlDataNavigate5.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate5.HasDateRangeLtd = False
        Me.CtlDataNavigate5.Location = New System.Drawing.Point(233, 9)
        Me.CtlDataNavigate5.Name = "CtlDataNavigate5"
        Me.CtlDataNavigate5.PageRecCountVisible = True
        Me.CtlDataNavigate5.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate5.TabIndex = 4
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.grd6)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel17)
        Me.TabPage6.Location = New System.Drawing.Point(4, 29)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(981, 542)
        Me.TabPage6.TabIndex = 7
        Me.TabPage6.Text = "积分兑换统计"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'grd6
        '
        Me.grd6.AllowDrop = True
        Me.grd6.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd6.CurrentColumnIndex = -1
        Me.grd6.CurrentRowIndex = -1
        Me.grd6.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd6.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd6.EnableTreeView = False
        Me.grd6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd6.GridID = "NetGrid2"
        Me.grd6.ImageList = Nothing
        Me.grd6.Location = New System.Drawing.Point(0, 76)
        Me.grd6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd6.Name = "grd6"
        Me.grd6.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd6.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd6.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd6.ShowTreeLines = False
        Me.grd6.ShowTreeNodeImage = False
        Me.grd6.Size = New System.Drawing.Size(981, 428)
        Me.grd6.StopValidateGrid = False
        Me.grd6.TabIndex = 20
        Me.grd6.Zoom = 1.0!
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 4
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 293.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 294.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.CtlDateRange6, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtGiftID6, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.CtlPrintButtons6, 3, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.txtCardNo6, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.txtShopID6, 2, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.txtOrderDateTo6, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtOrderDateFrom6, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(981, 76)
        Me.TableLayoutPanel7.TabIndex = 21
        '
        'CtlDateRange6
        '
        Me.CtlDateRange6.BackColor = System.Drawing.Color.White
        Me.CtlDateRange6.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.LastMonth
        Me.CtlDateRange6.CurMonthKey = 0
        Me.CtlDateRange6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange6.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange6.Name = "CtlDateRange6"
        Me.CtlDateRange6.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange6.ShowItemToolTips = False
        Me.CtlDateRange6.Size = New System.Drawing.Size(293, 26)
        Me.CtlDateRange6.TabIndex = 27
        Me.CtlDateRange6.Text = "CtlDateRange1"
        '
        'txtGiftID6
        '
        Me.txtGiftID6.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGiftID6.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGiftID6.ColumnSepWidth = CType(1, Byte)
        Me.txtGiftID6.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtGiftID6.EditorAutoSize = True
        Me.txtGiftID6.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGiftID6.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGiftID6.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGiftID6.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGiftID6.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGiftID6.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGiftID6.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGiftID6.EditorForeColor = System.Drawing.Color.Black
        Me.txtGiftID6.EditorLocked = False
        Me.txtGiftID6.EditorMultiLine = False
        Me.txtGiftID6.EditorText = ""
        Me.txtGiftID6.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtGiftID6.EditorValue = ""
        Me.txtGiftID6.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtGiftID6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGiftID6.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGiftID6.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiftID6.LabelForeColor = System.Drawing.Color.Black
        Me.txtGiftID6.LabelText = "礼品名称/简码："
        Me.txtGiftID6.LabelVisible = True
        Me.txtGiftID6.LabelWidth = 95
        Me.txtGiftID6.Location = New System.Drawing.Point(297, 39)
        Me.txtGiftID6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGiftID6.MarkForeColor = System.Drawing.Color.Red
        Me.txtGiftID6.MarkText = ""
        Me.txtGiftID6.MarkWidth = 9
        Me.txtGiftID6.MaxLength = 0
        Me.txtGiftID6.MaxValue = 0!
        Me.txtGiftID6.MinValue = 0!
        Me.txtGiftID6.Name = "txtGiftID6"
        Me.txtGiftID6.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGiftID6.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiftID6.NoteForeColor = System.Drawing.Color.Black
        Me.txtGiftID6.NoteLeftIndent = 2
        Me.txtGiftID6.NoteText = "Note"
        Me.txtGiftID6.NoteVisible = False
        Me.txtGiftID6.NoteWidth = 50
        Me.txtGiftID6.Size = New System.Drawing.Size(189, 24)
        Me.txtGiftID6.TabIndex = 23
        Me.txtGiftID6.TextFormat = ""
        Me.txtGiftID6.TextMultiLine = False
        Me.txtGiftID6.TextWidth = 200
        '
        'CtlPrintButtons6
        '
        Me.CtlPrintButtons6.Location = New System.Drawing.Point(690, 39)
        Me.CtlPrintButtons6.Name = "CtlPrintButtons6"
        Me.CtlPrintButtons6.Size = New System.Drawing.Size(281, 34)
        Me.CtlPrintButtons6.TabIndex = 17
        '
        'txtCardNo6
        '
        Me.txtCardNo6.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo6.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo6.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo6.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardNo6.EditorAutoSize = True
        Me.txtCardNo6.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo6.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo6.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo6.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo6.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo6.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo6.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCardNo6.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo6.EditorLocked = False
        Me.txtCardNo6.EditorMultiLine = False
        Me.txtCardNo6.EditorText = ""
        Me.txtCardNo6.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo6.EditorValue = ""
        Me.txtCardNo6.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardNo6.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo6.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo6.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo6.LabelText = "会员卡号/姓名："
        Me.txtCardNo6.LabelVisible = True
        Me.txtCardNo6.LabelWidth = 110
        Me.txtCardNo6.Location = New System.Drawing.Point(4, 39)
        Me.txtCardNo6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCardNo6.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo6.MarkText = ""
        Me.txtCardNo6.MarkWidth = 9
        Me.txtCardNo6.MaxLength = 0
        Me.txtCardNo6.MaxValue = 0!
        Me.txtCardNo6.MinValue = 0!
        Me.txtCardNo6.Name = "txtCardNo6"
        Me.txtCardNo6.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo6.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo6.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo6.NoteLeftIndent = 2
        Me.txtCardNo6.NoteText = "Note"
        Me.txtCardNo6.NoteVisible = False
        Me.txtCardNo6.NoteWidth = 50
        Me.txtCardNo6.Size = New System.Drawing.Size(285, 24)
        Me.txtCardNo6.TabIndex = 22
        Me.txtCardNo6.TextFormat = ""
        Me.txtCardNo6.TextMultiLine = False
        Me.txtCardNo6.TextWidth = 200
        '
        'txtShopID6
        '
        Me.txtShopID6.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID6.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID6.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID6.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID6.EditorAutoSize = True
        Me.txtShopID6.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID6.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID6.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID6.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID6.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID6.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID6.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID6.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID6.EditorLocked = False
        Me.txtShopID6.EditorMultiLine = False
        Me.txtShopID6.EditorText = ""
        Me.txtShopID6.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID6.EditorValue = ""
        Me.txtShopID6.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID6.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID6.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID6.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID6.LabelText = "店铺："
        Me.txtShopID6.LabelVisible = True
        Me.txtShopID6.LabelWidth = 70
        Me.txtShopID6.Location = New System.Drawing.Point(494, 39)
        Me.txtShopID6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID6.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID6.MarkText = ""
        Me.txtShopID6.MarkWidth = 9
        Me.txtShopID6.MaxLength = 0
        Me.txtShopID6.MaxValue = 0!
        Me.txtShopID6.MinValue = 0!
        Me.txtShopID6.Name = "txtShopID6"
        Me.txtShopID6.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID6.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID6.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID6.NoteLeftIndent = 2
        Me.txtShopID6.NoteText = "Note"
        Me.txtShopID6.NoteVisible = False
        Me.txtShopID6.NoteWidth = 50
        Me.txtShopID6.Size = New System.Drawing.Size(189, 24)
        Me.txtShopID6.TabIndex = 21
        Me.txtShopID6.TextFormat = ""
        Me.txtShopID6.TextMultiLine = False
        Me.txtShopID6.TextWidth = 200
        '
        'txtOrderDateTo6
        '
        Me.txtOrderDateTo6.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo6.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo6.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateTo6.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateTo6.EditorAutoSize = True
        Me.txtOrderDateTo6.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo6.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo6.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo6.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo6.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo6.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo6.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo6.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo6.EditorLocked = False
        Me.txtOrderDateTo6.EditorMultiLine = False
        Me.txtOrderDateTo6.EditorText = ""
        Me.txtOrderDateTo6.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo6.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo6.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateTo6.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo6.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo6.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo6.LabelText = "至："
        Me.txtOrderDateTo6.LabelVisible = True
        Me.txtOrderDateTo6.LabelWidth = 70
        Me.txtOrderDateTo6.Location = New System.Drawing.Point(494, 3)
        Me.txtOrderDateTo6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateTo6.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo6.MarkText = ""
        Me.txtOrderDateTo6.MarkWidth = 9
        Me.txtOrderDateTo6.MaxLength = 0
        Me.txtOrderDateTo6.MaxValue = 0!
        Me.txtOrderDateTo6.MinValue = 0!
        Me.txtOrderDateTo6.Name = "txtOrderDateTo6"
        Me.txtOrderDateTo6.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo6.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo6.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo6.NoteLeftIndent = 2
        Me.txtOrderDateTo6.NoteText = "Note"
        Me.txtOrderDateTo6.NoteVisible = False
        Me.txtOrderDateTo6.NoteWidth = 50
        Me.txtOrderDateTo6.Size = New System.Drawing.Size(189, 24)
        Me.txtOrderDateTo6.TabIndex = 20
        Me.txtOrderDateTo6.TextFormat = ""
        Me.txtOrderDateTo6.TextMultiLine = False
        Me.txtOrderDateTo6.TextWidth = 200
        '
        'txtOrderDateFrom6
        '
        Me.txtOrderDateFrom6.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom6.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom6.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateFrom6.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateFrom6.EditorAutoSize = True
        Me.txtOrderDateFrom6.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom6.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom6.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom6.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom6.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom6.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom6.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom6.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom6.EditorLocked = False
        Me.txtOrderDateFrom6.EditorMultiLine = False
        Me.txtOrderDateFrom6.EditorText = ""
        Me.txtOrderDateFrom6.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom6.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom6.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateFrom6.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom6.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom6.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom6.LabelText = "兑换日期："
        Me.txtOrderDateFrom6.LabelVisible = True
        Me.txtOrderDateFrom6.LabelWidth = 95
        Me.txtOrderDateFrom6.Location = New System.Drawing.Point(297, 3)
        Me.txtOrderDateFrom6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateFrom6.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom6.MarkText = ""
        Me.txtOrderDateFrom6.MarkWidth = 9
        Me.txtOrderDateFrom6.MaxLength = 0
        Me.txtOrderDateFrom6.MaxValue = 0!
        Me.txtOrderDateFrom6.MinValue = 0!
        Me.txtOrderDateFrom6.Name = "txtOrderDateFrom6"
        Me.txtOrderDateFrom6.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom6.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom6.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom6.NoteLeftIndent = 2
        Me.txtOrderDateFrom6.NoteText = "Note"
        Me.txtOrderDateFrom6.NoteVisible = False
        Me.txtOrderDateFrom6.NoteWidth = 50
        Me.txtOrderDateFrom6.Size = New System.Drawing.Size(189, 24)
        Me.txtOrderDateFrom6.TabIndex = 19
        Me.txtOrderDateFrom6.TextFormat = ""
        Me.txtOrderDateFrom6.TextMultiLine = False
        Me.txtOrderDateFrom6.TextWidth = 200
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 3
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.CtlDataNavigate6, 1, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(0, 504)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(981, 38)
        Me.TableLayoutPanel17.TabIndex = 22
        '
        'CtlDataNavigate6
        '
        Me.CtlDataNavigate6.CurPageIndex = 1
        Me.CtlDataNavigate6.DateRangeButtonIdx = 0
        Me.CtlDataNavigate6.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate6.HasDateRangeLtd = False
        Me.CtlDataNavigate6.Location = New System.Drawing.Point(233, 9)
        Me.CtlDataNavigate6.Name = "CtlDataNavigate6"
        Me.CtlDataNavigate6.PageRecCountVisible = True
        Me.CtlDataNavigate6.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate6.TabIndex = 4
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.grd7)
        Me.TabPage7.Controls.Add(Me.TableLayoutPanel8)
        Me.TabPage7.Controls.Add(Me.TableLayoutPanel9)
        Me.TabPage7.Location = New System.Drawing.Point(4, 29)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(981, 542)
        Me.TabPage7.TabIndex = 8
        Me.TabPage7.Text = "积分排行表"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'grd7
        '
        Me.grd7.AllowDrop = True
        Me.grd7.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd7.CurrentColumnIndex = -1
        Me.grd7.CurrentRowIndex = -1
        Me.grd7.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd7.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd7.EnableTreeView = False
        Me.grd7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd7.GridID = "NetGrid2"
        Me.grd7.ImageList = Nothing
        Me.grd7.Location = New System.Drawing.Point(0, 42)
        Me.grd7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd7.Name = "grd7"
        Me.grd7.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd7.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd7.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd7.ShowTreeLines = False
        Me.grd7.ShowTreeNodeImage = False
        Me.grd7.Size = New System.Drawing.Size(981, 462)
        Me.grd7.StopValidateGrid = False
        Me.grd7.TabIndex = 24
        Me.grd7.Zoom = 1.0!
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.CtlDataNavigate7, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 504)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(981, 38)
        Me.TableLayoutPanel8.TabIndex = 23
        '
        'CtlDataNavigate7
        '
        Me.CtlDataNavigate7.CurPageIndex = 1
        Me.CtlDataNavigate7.DateRangeButtonIdx = 0
        Me.CtlDataNavigate7.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate7.HasDateRangeLtd = False
        Me.CtlDataNavigate7.Location = New System.Drawing.Point(233, 9)
        Me.CtlDataNavigate7.Name = "CtlDataNavigate7"
        Me.CtlDataNavigate7.PageRecCountVisible = True
        Me.CtlDataNavigate7.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate7.TabIndex = 4
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 4
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 301.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.CtlPrintButtons7, 3, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(981, 42)
        Me.TableLayoutPanel9.TabIndex = 25
        '
        'CtlPrintButtons7
        '
        Me.CtlPrintButtons7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlPrintButtons7.Location = New System.Drawing.Point(683, 3)
        Me.CtlPrintButtons7.Name = "CtlPrintButtons7"
        Me.CtlPrintButtons7.Size = New System.Drawing.Size(295, 36)
        Me.CtlPrintButtons7.TabIndex = 17
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.grd8)
        Me.TabPage8.Controls.Add(Me.TableLayoutPanel18)
        Me.TabPage8.Controls.Add(Me.TableLayoutPanel19)
        Me.TabPage8.Location = New System.Drawing.Point(4, 29)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(981, 542)
        Me.TabPage8.TabIndex = 9
        Me.TabPage8.Text = "储值变动统计"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'grd8
        '
        Me.grd8.AllowDrop = True
        Me.grd8.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd8.CurrentColumnIndex = -1
        Me.grd8.CurrentRowIndex = -1
        Me.grd8.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd8.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd8.EnableTreeView = False
        Me.grd8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd8.GridID = "NetGrid2"
        Me.grd8.ImageList = Nothing
        Me.grd8.Location = New System.Drawing.Point(0, 76)
        Me.grd8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd8.Name = "grd8"
        Me.grd8.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd8.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd8.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd8.ShowTreeLines = False
        Me.grd8.ShowTreeNodeImage = False
        Me.grd8.Size = New System.Drawing.Size(981, 428)
        Me.grd8.StopValidateGrid = False
        Me.grd8.TabIndex = 23
        Me.grd8.Zoom = 1.0!
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.ColumnCount = 4
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 298.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 289.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.CtlDateRange8, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Panel1, 3, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.txtShopID8, 2, 1)
        Me.TableLayoutPanel18.Controls.Add(Me.CtlPrintButtons8, 3, 1)
        Me.TableLayoutPanel18.Controls.Add(Me.txtCardNo8, 0, 1)
        Me.TableLayoutPanel18.Controls.Add(Me.txtMemberGrade8, 1, 1)
        Me.TableLayoutPanel18.Controls.Add(Me.txtStoredDateTo8, 2, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.txtStoredDateFrom8, 1, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 2
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(981, 76)
        Me.TableLayoutPanel18.TabIndex = 24
        '
        'CtlDateRange8
        '
        Me.CtlDateRange8.BackColor = System.Drawing.Color.White
        Me.CtlDateRange8.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.LastMonth
        Me.CtlDateRange8.CurMonthKey = 0
        Me.CtlDateRange8.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange8.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange8.Name = "CtlDateRange8"
        Me.CtlDateRange8.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange8.ShowItemToolTips = False
        Me.CtlDateRange8.Size = New System.Drawing.Size(298, 26)
        Me.CtlDateRange8.TabIndex = 27
        Me.CtlDateRange8.Text = "CtlDateRange1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtStoredAmount8)
        Me.Panel1.Controls.Add(Me.txtStoredAmountOp8)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(693, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(287, 34)
        Me.Panel1.TabIndex = 26
        '
        'txtStoredAmount8
        '
        Me.txtStoredAmount8.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredAmount8.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredAmount8.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredAmount8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStoredAmount8.EditorAutoSize = True
        Me.txtStoredAmount8.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredAmount8.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredAmount8.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredAmount8.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredAmount8.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredAmount8.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredAmount8.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredAmount8.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredAmount8.EditorLocked = False
        Me.txtStoredAmount8.EditorMultiLine = False
        Me.txtStoredAmount8.EditorText = ""
        Me.txtStoredAmount8.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredAmount8.EditorValue = ""
        Me.txtStoredAmount8.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredAmount8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredAmount8.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredAmount8.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredAmount8.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredAmount8.LabelText = "进货数量："
        Me.txtStoredAmount8.LabelVisible = False
        Me.txtStoredAmount8.LabelWidth = 70
        Me.txtStoredAmount8.Location = New System.Drawing.Point(0, 24)
        Me.txtStoredAmount8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredAmount8.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredAmount8.MarkText = ""
        Me.txtStoredAmount8.MarkWidth = 9
        Me.txtStoredAmount8.MaxLength = 0
        Me.txtStoredAmount8.MaxValue = 0!
        Me.txtStoredAmount8.MinValue = 0!
        Me.txtStoredAmount8.Name = "txtStoredAmount8"
        Me.txtStoredAmount8.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredAmount8.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredAmount8.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredAmount8.NoteLeftIndent = 2
        Me.txtStoredAmount8.NoteText = "Note"
        Me.txtStoredAmount8.NoteVisible = False
        Me.txtStoredAmount8.NoteWidth = 50
        Me.txtStoredAmount8.Size = New System.Drawing.Size(287, 10)
        Me.txtStoredAmount8.TabIndex = 27
        Me.txtStoredAmount8.TextFormat = ""
        Me.txtStoredAmount8.TextMultiLine = False
        Me.txtStoredAmount8.TextWidth = 200
        '
        'txtStoredAmountOp8
        '
        Me.txtStoredAmountOp8.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredAmountOp8.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredAmountOp8.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredAmountOp8.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredAmountOp8.EditorAutoSize = True
        Me.txtStoredAmountOp8.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredAmountOp8.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredAmountOp8.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredAmountOp8.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredAmountOp8.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredAmountOp8.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredAmountOp8.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredAmountOp8.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredAmountOp8.EditorLocked = False
        Me.txtStoredAmountOp8.EditorMultiLine = False
        Me.txtStoredAmountOp8.EditorText = ""
        Me.txtStoredAmountOp8.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtStoredAmountOp8.EditorValue = ""
        Me.txtStoredAmountOp8.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredAmountOp8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredAmountOp8.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredAmountOp8.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredAmountOp8.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredAmountOp8.LabelText = "充值金额："
        Me.txtStoredAmountOp8.LabelVisible = True
        Me.txtStoredAmountOp8.LabelWidth = 70
        Me.txtStoredAmountOp8.Location = New System.Drawing.Point(0, 0)
        Me.txtStoredAmountOp8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredAmountOp8.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredAmountOp8.MarkText = ""
        Me.txtStoredAmountOp8.MarkWidth = 9
        Me.txtStoredAmountOp8.MaxLength = 0
        Me.txtStoredAmountOp8.MaxValue = 0!
        Me.txtStoredAmountOp8.MinValue = 0!
        Me.txtStoredAmountOp8.Name = "txtStoredAmountOp8"
        Me.txtStoredAmountOp8.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredAmountOp8.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredAmountOp8.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredAmountOp8.NoteLeftIndent = 2
        Me.txtStoredAmountOp8.NoteText = "Note"
        Me.txtStoredAmountOp8.NoteVisible = False
        Me.txtStoredAmountOp8.NoteWidth = 50
        Me.txtStoredAmountOp8.Size = New System.Drawing.Size(287, 24)
        Me.txtStoredAmountOp8.TabIndex = 26
        Me.txtStoredAmountOp8.TextFormat = ""
        Me.txtStoredAmountOp8.TextMultiLine = False
        Me.txtStoredAmountOp8.TextWidth = 200
        '
        'txtShopID8
        '
        Me.txtShopID8.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID8.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID8.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID8.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID8.EditorAutoSize = True
        Me.txtShopID8.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID8.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID8.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID8.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID8.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID8.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID8.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID8.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID8.EditorLocked = False
        Me.txtShopID8.EditorMultiLine = False
        Me.txtShopID8.EditorText = ""
        Me.txtShopID8.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID8.EditorValue = ""
        Me.txtShopID8.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID8.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID8.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID8.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID8.LabelText = "店铺："
        Me.txtShopID8.LabelVisible = True
        Me.txtShopID8.LabelWidth = 70
        Me.txtShopID8.Location = New System.Drawing.Point(499, 39)
        Me.txtShopID8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID8.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID8.MarkText = ""
        Me.txtShopID8.MarkWidth = 9
        Me.txtShopID8.MaxLength = 0
        Me.txtShopID8.MaxValue = 0!
        Me.txtShopID8.MinValue = 0!
        Me.txtShopID8.Name = "txtShopID8"
        Me.txtShopID8.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID8.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID8.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID8.NoteLeftIndent = 2
        Me.txtShopID8.NoteText = "Note"
        Me.txtShopID8.NoteVisible = False
        Me.txtShopID8.NoteWidth = 50
        Me.txtShopID8.Size = New System.Drawing.Size(189, 24)
        Me.txtShopID8.TabIndex = 20
        Me.txtShopID8.TextFormat = ""
        Me.txtShopID8.TextMultiLine = False
        Me.txtShopID8.TextWidth = 200
        '
        'CtlPrintButtons8
        '
        Me.CtlPrintButtons8.Location = New System.Drawing.Point(695, 39)
        Me.CtlPrintButtons8.Name = "CtlPrintButtons8"
        Me.CtlPrintButtons8.Size = New System.Drawing.Size(281, 34)
        Me.CtlPrintButtons8.TabIndex = 17
        '
        'txtCardNo8
        '
        Me.txtCardNo8.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo8.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo8.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo8.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardNo8.EditorAutoSize = True
        Me.txtCardNo8.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo8.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo8.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo8.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo8.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo8.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo8.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCardNo8.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo8.EditorLocked = False
        Me.txtCardNo8.EditorMultiLine = False
        Me.txtCardNo8.EditorText = ""
        Me.txtCardNo8.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo8.EditorValue = ""
        Me.txtCardNo8.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardNo8.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo8.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo8.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo8.LabelText = "会员卡号/姓名："
        Me.txtCardNo8.LabelVisible = True
        Me.txtCardNo8.LabelWidth = 130
        Me.txtCardNo8.Location = New System.Drawing.Point(4, 39)
        Me.txtCardNo8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCardNo8.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo8.MarkText = ""
        Me.txtCardNo8.MarkWidth = 9
        Me.txtCardNo8.MaxLength = 0
        Me.txtCardNo8.MaxValue = 0!
        Me.txtCardNo8.MinValue = 0!
        Me.txtCardNo8.Name = "txtCardNo8"
        Me.txtCardNo8.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo8.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo8.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo8.NoteLeftIndent = 2
        Me.txtCardNo8.NoteText = "Note"
        Me.txtCardNo8.NoteVisible = False
        Me.txtCardNo8.NoteWidth = 50
        Me.txtCardNo8.Size = New System.Drawing.Size(290, 24)
        Me.txtCardNo8.TabIndex = 22
        Me.txtCardNo8.TextFormat = ""
        Me.txtCardNo8.TextMultiLine = False
        Me.txtCardNo8.TextWidth = 200
        '
        'txtMemberGrade8
        '
        Me.txtMemberGrade8.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGrade8.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGrade8.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberGrade8.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMemberGrade8.EditorAutoSize = True
        Me.txtMemberGrade8.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberGrade8.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade8.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberGrade8.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberGrade8.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade8.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberGrade8.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade8.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade8.EditorLocked = False
        Me.txtMemberGrade8.EditorMultiLine = False
        Me.txtMemberGrade8.EditorText = ""
        Me.txtMemberGrade8.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberGrade8.EditorValue = ""
        Me.txtMemberGrade8.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberGrade8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberGrade8.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade8.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade8.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade8.LabelText = "会员等级："
        Me.txtMemberGrade8.LabelVisible = True
        Me.txtMemberGrade8.LabelWidth = 70
        Me.txtMemberGrade8.Location = New System.Drawing.Point(302, 39)
        Me.txtMemberGrade8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMemberGrade8.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGrade8.MarkText = ""
        Me.txtMemberGrade8.MarkWidth = 9
        Me.txtMemberGrade8.MaxLength = 0
        Me.txtMemberGrade8.MaxValue = 0!
        Me.txtMemberGrade8.MinValue = 0!
        Me.txtMemberGrade8.Name = "txtMemberGrade8"
        Me.txtMemberGrade8.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGrade8.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade8.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade8.NoteLeftIndent = 2
        Me.txtMemberGrade8.NoteText = "Note"
        Me.txtMemberGrade8.NoteVisible = False
        Me.txtMemberGrade8.NoteWidth = 50
        Me.txtMemberGrade8.Size = New System.Drawing.Size(189, 24)
        Me.txtMemberGrade8.TabIndex = 21
        Me.txtMemberGrade8.TextFormat = ""
        Me.txtMemberGrade8.TextMultiLine = False
        Me.txtMemberGrade8.TextWidth = 200
        '
        'txtStoredDateTo8
        '
        Me.txtStoredDateTo8.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredDateTo8.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredDateTo8.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredDateTo8.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredDateTo8.EditorAutoSize = True
        Me.txtStoredDateTo8.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDateTo8.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateTo8.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredDateTo8.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDateTo8.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateTo8.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredDateTo8.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredDateTo8.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredDateTo8.EditorLocked = False
        Me.txtStoredDateTo8.EditorMultiLine = False
        Me.txtStoredDateTo8.EditorText = ""
        Me.txtStoredDateTo8.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtStoredDateTo8.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtStoredDateTo8.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredDateTo8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredDateTo8.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateTo8.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDateTo8.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredDateTo8.LabelText = "至："
        Me.txtStoredDateTo8.LabelVisible = True
        Me.txtStoredDateTo8.LabelWidth = 70
        Me.txtStoredDateTo8.Location = New System.Drawing.Point(499, 3)
        Me.txtStoredDateTo8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredDateTo8.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredDateTo8.MarkText = ""
        Me.txtStoredDateTo8.MarkWidth = 9
        Me.txtStoredDateTo8.MaxLength = 0
        Me.txtStoredDateTo8.MaxValue = 0!
        Me.txtStoredDateTo8.MinValue = 0!
        Me.txtStoredDateTo8.Name = "txtStoredDateTo8"
        Me.txtStoredDateTo8.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateTo8.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDateTo8.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredDateTo8.NoteLeftIndent = 2
        Me.txtStoredDateTo8.NoteText = "Note"
        Me.txtStoredDateTo8.NoteVisible = False
        Me.txtStoredDateTo8.NoteWidth = 50
        Me.txtStoredDateTo8.Size = New System.Drawing.Size(189, 24)
        Me.txtStoredDateTo8.TabIndex = 20
        Me.txtStoredDateTo8.TextFormat = ""
        Me.txtStoredDateTo8.TextMultiLine = False
        Me.txtStoredDateTo8.TextWidth = 200
        '
        'txtStoredDateFrom8
        '
        Me.txtStoredDateFrom8.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredDateFrom8.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredDateFrom8.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredDateFrom8.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredDateFrom8.EditorAutoSize = True
        Me.txtStoredDateFrom8.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDateFrom8.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateFrom8.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredDateFrom8.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredDateFrom8.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateFrom8.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredDateFrom8.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredDateFrom8.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredDateFrom8.EditorLocked = False
        Me.txtStoredDateFrom8.EditorMultiLine = False
        Me.txtStoredDateFrom8.EditorText = ""
        Me.txtStoredDateFrom8.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtStoredDateFrom8.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtStoredDateFrom8.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredDateFrom8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredDateFrom8.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateFrom8.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDateFrom8.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredDateFrom8.LabelText = "消费日期："
        Me.txtStoredDateFrom8.LabelVisible = True
        Me.txtStoredDateFrom8.LabelWidth = 70
        Me.txtStoredDateFrom8.Location = New System.Drawing.Point(302, 3)
        Me.txtStoredDateFrom8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredDateFrom8.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredDateFrom8.MarkText = ""
        Me.txtStoredDateFrom8.MarkWidth = 9
        Me.txtStoredDateFrom8.MaxLength = 0
        Me.txtStoredDateFrom8.MaxValue = 0!
        Me.txtStoredDateFrom8.MinValue = 0!
        Me.txtStoredDateFrom8.Name = "txtStoredDateFrom8"
        Me.txtStoredDateFrom8.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredDateFrom8.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredDateFrom8.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredDateFrom8.NoteLeftIndent = 2
        Me.txtStoredDateFrom8.NoteText = "Note"
        Me.txtStoredDateFrom8.NoteVisible = False
        Me.txtStoredDateFrom8.NoteWidth = 50
        Me.txtStoredDateFrom8.Size = New System.Drawing.Size(189, 24)
        Me.txtStoredDateFrom8.TabIndex = 19
        Me.txtStoredDateFrom8.TextFormat = ""
        Me.txtStoredDateFrom8.TextMultiLine = False
        Me.txtStoredDateFrom8.TextWidth = 200
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.ColumnCount = 3
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.CtlDataNavigate8, 1, 0)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(0, 504)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(981, 38)
        Me.TableLayoutPanel19.TabIndex = 25
        '
        'CtlDataNavigate8
        '
        Me.CtlDataNavigate8.CurPageIndex = 1
        Me.CtlDataNavigate8.DateRangeButtonIdx = 0
        Me.CtlDataNavigate8.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate8.HasDateRangeLtd = False
        Me.CtlDataNavigate8.Location = New System.Drawing.Point(233, 9)
        Me.CtlDataNavigate8.Name = "CtlDataNavigate8"
        Me.CtlDataNavigate8.PageRecCountVisible = True
        Me.CtlDataNavigate8.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate8.TabIndex = 4
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'frmMemberReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(989, 575)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmMemberReport"
        Me.TabText = "会员报表"
        Me.Text = "会员报表"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
