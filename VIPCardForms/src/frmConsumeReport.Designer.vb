Partial Class frmConsumeReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.grd0 = New beldeLio.NetGrid()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate0 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDateRange0 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange()
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderNumber = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlPrintButtons0 = New VIPCardForms.CtlPrintButtons()
        Me.txtCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMemberGrade = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grd1 = New beldeLio.NetGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDateRange1 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange()
        Me.txtShopID1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderNumber1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlPrintButtons1 = New VIPCardForms.CtlPrintButtons()
        Me.txtCardNo1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMemberGrade1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateTo1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateFrom1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grd2 = New beldeLio.NetGrid()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate2 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDateRange2 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange()
        Me.txtGroupBy2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShopID2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlPrintButtons2 = New VIPCardForms.CtlPrintButtons()
        Me.txtProductFrom2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCardNo2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateTo2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateFrom2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.grd3 = New beldeLio.NetGrid()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate3 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDateRange3 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange()
        Me.txtGroupBy3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShopID3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlPrintButtons3 = New VIPCardForms.CtlPrintButtons()
        Me.txtProductFrom3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCardNo3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateTo3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateFrom3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.grd4 = New beldeLio.NetGrid()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDateRange4 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange()
        Me.txtShopID4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlPrintButtons4 = New VIPCardForms.CtlPrintButtons()
        Me.txtProductFrom4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCardNo4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateTo4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateFrom4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate4 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.SuspendLayout()
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(84, 25)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(946, 541)
        Me.TabControl1.TabIndex = 2
        'TabPage0
        Me.TabPage0.Controls.Add(Me.grd0)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage0.Location = New System.Drawing.Point(4, 29)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(1)
        Me.TabPage0.Size = New System.Drawing.Size(938, 508)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "产品消费统计"
        Me.TabPage0.UseVisualStyleBackColor = True
        'grd0
        Me.grd0.AllowDrop = True
        Me.grd0.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd0.CurrentColumnIndex = -1
        Me.grd0.CurrentRowIndex = -1
        Me.grd0.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd0.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd0.GridID = "NetGrid2"
        Me.grd0.ImageList = Nothing
        Me.grd0.Location = New System.Drawing.Point(1, 77)
        Me.grd0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd0.Name = "grd0"
        Me.grd0.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd0.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd0.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd0.Size = New System.Drawing.Size(936, 392)
        Me.grd0.StopValidateGrid = False
        Me.grd0.TabIndex = 14
        Me.grd0.Zoom = 1.0!
        'TableLayoutPanel7
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.CtlDataNavigate0, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(1, 469)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(936, 38)
        Me.TableLayoutPanel7.TabIndex = 13
        'CtlDataNavigate0
        Me.CtlDataNavigate0.CurPageIndex = 1
        Me.CtlDataNavigate0.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate0.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate0.HasDateRangeLtd = False
        Me.CtlDataNavigate0.Location = New System.Drawing.Point(210, 9)
        Me.CtlDataNavigate0.Name = "CtlDataNavigate0"
        Me.CtlDataNavigate0.PageRecCountVisible = True
        Me.CtlDataNavigate0.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate0.TabIndex = 4
        'TableLayoutPanel4
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 298.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 262.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.CtlDateRange0, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtShopID, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderNumber, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CtlPrintButtons0, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtCardNo, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtMemberGrade, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateTo, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateFrom, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(936, 76)
        Me.TableLayoutPanel4.TabIndex = 18
        'CtlDateRange0
        Me.CtlDateRange0.BackColor = System.Drawing.Color.White
        Me.CtlDateRange0.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.Today
        Me.CtlDateRange0.CurMonthKey = CType(0, Byte)
        Me.CtlDateRange0.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange0.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange0.Name = "CtlDateRange0"
        Me.CtlDateRange0.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange0.ShowItemToolTips = False
        Me.CtlDateRange0.Size = New System.Drawing.Size(298, 26)
        Me.CtlDateRange0.TabIndex = 27
        Me.CtlDateRange0.Text = "CtlDateRange1"
        'txtShopID
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorLocked = False
        Me.txtShopID.EditorMultiLine = False
        Me.txtShopID.EditorText = ""
        Me.txtShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID.EditorValue = ""
        Me.txtShopID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID.LabelText = "店铺："
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 70
        Me.txtShopID.Location = New System.Drawing.Point(489, 39)
        Me.txtShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID.MarkText = ""
        Me.txtShopID.MarkWidth = 9
        Me.txtShopID.MaxLength = 0
        Me.txtShopID.MaxValue = 0!
        Me.txtShopID.MinValue = 0!
        Me.txtShopID.Name = "txtShopID"
        Me.txtShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID.NoteLeftIndent = 2
        Me.txtShopID.NoteText = "Note"
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(182, 23)
        Me.txtShopID.TabIndex = 20
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        'txtOrderNumber
        Me.txtOrderNumber.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNumber.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderNumber.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.EditorLocked = False
        Me.txtOrderNumber.EditorMultiLine = False
        Me.txtOrderNumber.EditorText = ""
        Me.txtOrderNumber.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNumber.EditorValue = ""
        Me.txtOrderNumber.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderNumber.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.LabelText = "订单号："
        Me.txtOrderNumber.LabelVisible = True
        Me.txtOrderNumber.LabelWidth = 70
        Me.txtOrderNumber.Location = New System.Drawing.Point(301, 39)
        Me.txtOrderNumber.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNumber.MarkText = ""
        Me.txtOrderNumber.MarkWidth = 9
        Me.txtOrderNumber.MaxLength = 0
        Me.txtOrderNumber.MaxValue = 0!
        Me.txtOrderNumber.MinValue = 0!
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.NoteLeftIndent = 2
        Me.txtOrderNumber.NoteText = "Note"
        Me.txtOrderNumber.NoteVisible = False
        Me.txtOrderNumber.NoteWidth = 50
        Me.txtOrderNumber.Size = New System.Drawing.Size(182, 22)
        Me.txtOrderNumber.TabIndex = 23
        Me.txtOrderNumber.TextFormat = ""
        Me.txtOrderNumber.TextMultiLine = False
        Me.txtOrderNumber.TextWidth = 200
        'CtlPrintButtons0
        Me.CtlPrintButtons0.Location = New System.Drawing.Point(677, 39)
        Me.CtlPrintButtons0.Name = "CtlPrintButtons0"
        Me.CtlPrintButtons0.Size = New System.Drawing.Size(256, 34)
        Me.CtlPrintButtons0.TabIndex = 17
        'txtCardNo
        Me.txtCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo.EditorLocked = False
        Me.txtCardNo.EditorMultiLine = False
        Me.txtCardNo.EditorText = ""
        Me.txtCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo.EditorValue = ""
        Me.txtCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo.LabelText = "会员卡号/姓名/手机："
        Me.txtCardNo.LabelVisible = True
        Me.txtCardNo.LabelWidth = 120
        Me.txtCardNo.Location = New System.Drawing.Point(3, 39)
        Me.txtCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo.MarkText = ""
        Me.txtCardNo.MarkWidth = 9
        Me.txtCardNo.MaxLength = 0
        Me.txtCardNo.MaxValue = 0!
        Me.txtCardNo.MinValue = 0!
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo.NoteLeftIndent = 2
        Me.txtCardNo.NoteText = "Note"
        Me.txtCardNo.NoteVisible = False
        Me.txtCardNo.NoteWidth = 50
        Me.txtCardNo.Size = New System.Drawing.Size(292, 22)
        Me.txtCardNo.TabIndex = 22
        Me.txtCardNo.TextFormat = ""
        Me.txtCardNo.TextMultiLine = False
        Me.txtCardNo.TextWidth = 200
        'txtMemberGrade
        Me.txtMemberGrade.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGrade.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGrade.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemberGrade.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade.EditorLocked = False
        Me.txtMemberGrade.EditorMultiLine = False
        Me.txtMemberGrade.EditorText = ""
        Me.txtMemberGrade.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberGrade.EditorValue = ""
        Me.txtMemberGrade.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtMemberGrade.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade.LabelText = "会员等级："
        Me.txtMemberGrade.LabelVisible = True
        Me.txtMemberGrade.LabelWidth = 70
        Me.txtMemberGrade.Location = New System.Drawing.Point(677, 3)
        Me.txtMemberGrade.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGrade.MarkText = ""
        Me.txtMemberGrade.MarkWidth = 9
        Me.txtMemberGrade.MaxLength = 0
        Me.txtMemberGrade.MaxValue = 0!
        Me.txtMemberGrade.MinValue = 0!
        Me.txtMemberGrade.Name = "txtMemberGrade"
        Me.txtMemberGrade.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade.NoteLeftIndent = 2
        Me.txtMemberGrade.NoteText = "Note"
        Me.txtMemberGrade.NoteVisible = False
        Me.txtMemberGrade.NoteWidth = 50
        Me.txtMemberGrade.Size = New System.Drawing.Size(256, 23)
        Me.txtMemberGrade.TabIndex = 21
        Me.txtMemberGrade.TextFormat = ""
        Me.txtMemberGrade.TextMultiLine = False
        Me.txtMemberGrade.TextWidth = 200
        'txtOrderDateTo
        Me.txtOrderDateTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.EditorLocked = False
        Me.txtOrderDateTo.EditorMultiLine = False
        Me.txtOrderDateTo.EditorText = ""
        Me.txtOrderDateTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.LabelText = "至："
        Me.txtOrderDateTo.LabelVisible = True
        Me.txtOrderDateTo.LabelWidth = 70
        Me.txtOrderDateTo.Location = New System.Drawing.Point(489, 3)
        Me.txtOrderDateTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo.MarkText = ""
        Me.txtOrderDateTo.MarkWidth = 9
        Me.txtOrderDateTo.MaxLength = 0
        Me.txtOrderDateTo.MaxValue = 0!
        Me.txtOrderDateTo.MinValue = 0!
        Me.txtOrderDateTo.Name = "txtOrderDateTo"
        Me.txtOrderDateTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.NoteLeftIndent = 2
        Me.txtOrderDateTo.NoteText = "Note"
        Me.txtOrderDateTo.NoteVisible = False
        Me.txtOrderDateTo.NoteWidth = 50
        Me.txtOrderDateTo.Size = New System.Drawing.Size(167, 22)
        Me.txtOrderDateTo.TabIndex = 20
        Me.txtOrderDateTo.TextFormat = ""
        Me.txtOrderDateTo.TextMultiLine = False
        Me.txtOrderDateTo.TextWidth = 200
        'txtOrderDateFrom
        Me.txtOrderDateFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.EditorLocked = False
        Me.txtOrderDateFrom.EditorMultiLine = False
        Me.txtOrderDateFrom.EditorText = ""
        Me.txtOrderDateFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.LabelText = "消费日期："
        Me.txtOrderDateFrom.LabelVisible = True
        Me.txtOrderDateFrom.LabelWidth = 70
        Me.txtOrderDateFrom.Location = New System.Drawing.Point(301, 3)
        Me.txtOrderDateFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom.MarkText = ""
        Me.txtOrderDateFrom.MarkWidth = 9
        Me.txtOrderDateFrom.MaxLength = 0
        Me.txtOrderDateFrom.MaxValue = 0!
        Me.txtOrderDateFrom.MinValue = 0!
        Me.txtOrderDateFrom.Name = "txtOrderDateFrom"
        Me.txtOrderDateFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.NoteLeftIndent = 2
        Me.txtOrderDateFrom.NoteText = "Note"
        Me.txtOrderDateFrom.NoteVisible = False
        Me.txtOrderDateFrom.NoteWidth = 50
        Me.txtOrderDateFrom.Size = New System.Drawing.Size(167, 22)
        Me.txtOrderDateFrom.TabIndex = 19
        Me.txtOrderDateFrom.TextFormat = ""
        Me.txtOrderDateFrom.TextMultiLine = False
        Me.txtOrderDateFrom.TextWidth = 200
        'TabPage1
        Me.TabPage1.Controls.Add(Me.grd1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(938, 508)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "计次消费统计"
        Me.TabPage1.UseVisualStyleBackColor = True
        'grd1
        Me.grd1.AllowDrop = True
        Me.grd1.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd1.CurrentColumnIndex = -1
        Me.grd1.CurrentRowIndex = -1
        Me.grd1.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd1.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd1.GridID = "NetGrid2"
        Me.grd1.ImageList = Nothing
        Me.grd1.Location = New System.Drawing.Point(0, 76)
        Me.grd1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd1.Size = New System.Drawing.Size(938, 394)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 17
        Me.grd1.Zoom = 1.0!
        'TableLayoutPanel1
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 470)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(938, 38)
        Me.TableLayoutPanel1.TabIndex = 16
        'CtlDataNavigate1
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(211, 9)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.PageRecCountVisible = True
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        'TableLayoutPanel3
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 303.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 265.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CtlDateRange1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtShopID1, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderNumber1, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.CtlPrintButtons1, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtCardNo1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtMemberGrade1, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderDateTo1, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderDateFrom1, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(938, 76)
        Me.TableLayoutPanel3.TabIndex = 19
        'CtlDateRange1
        Me.CtlDateRange1.BackColor = System.Drawing.Color.White
        Me.CtlDateRange1.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.Today
        Me.CtlDateRange1.CurMonthKey = CType(0, Byte)
        Me.CtlDateRange1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange1.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange1.Name = "CtlDateRange1"
        Me.CtlDateRange1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange1.ShowItemToolTips = False
        Me.CtlDateRange1.Size = New System.Drawing.Size(303, 26)
        Me.CtlDateRange1.TabIndex = 27
        Me.CtlDateRange1.Text = "CtlDateRange1"
        'txtShopID1
        Me.txtShopID1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID1.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID1.EditorLocked = False
        Me.txtShopID1.EditorMultiLine = False
        Me.txtShopID1.EditorText = ""
        Me.txtShopID1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID1.EditorValue = ""
        Me.txtShopID1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtShopID1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID1.LabelText = "店铺："
        Me.txtShopID1.LabelVisible = True
        Me.txtShopID1.LabelWidth = 70
        Me.txtShopID1.Location = New System.Drawing.Point(491, 39)
        Me.txtShopID1.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID1.MarkText = ""
        Me.txtShopID1.MarkWidth = 9
        Me.txtShopID1.MaxLength = 0
        Me.txtShopID1.MaxValue = 0!
        Me.txtShopID1.MinValue = 0!
        Me.txtShopID1.Name = "txtShopID1"
        Me.txtShopID1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID1.NoteLeftIndent = 2
        Me.txtShopID1.NoteText = "Note"
        Me.txtShopID1.NoteVisible = False
        Me.txtShopID1.NoteWidth = 50
        Me.txtShopID1.Size = New System.Drawing.Size(179, 23)
        Me.txtShopID1.TabIndex = 20
        Me.txtShopID1.TextFormat = ""
        Me.txtShopID1.TextMultiLine = False
        Me.txtShopID1.TextWidth = 200
        'txtOrderNumber1
        Me.txtOrderNumber1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNumber1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderNumber1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderNumber1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber1.EditorLocked = False
        Me.txtOrderNumber1.EditorMultiLine = False
        Me.txtOrderNumber1.EditorText = ""
        Me.txtOrderNumber1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNumber1.EditorValue = ""
        Me.txtOrderNumber1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderNumber1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber1.LabelText = "订单号："
        Me.txtOrderNumber1.LabelVisible = True
        Me.txtOrderNumber1.LabelWidth = 70
        Me.txtOrderNumber1.Location = New System.Drawing.Point(306, 39)
        Me.txtOrderNumber1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNumber1.MarkText = ""
        Me.txtOrderNumber1.MarkWidth = 9
        Me.txtOrderNumber1.MaxLength = 0
        Me.txtOrderNumber1.MaxValue = 0!
        Me.txtOrderNumber1.MinValue = 0!
        Me.txtOrderNumber1.Name = "txtOrderNumber1"
        Me.txtOrderNumber1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber1.NoteLeftIndent = 2
        Me.txtOrderNumber1.NoteText = "Note"
        Me.txtOrderNumber1.NoteVisible = False
        Me.txtOrderNumber1.NoteWidth = 50
        Me.txtOrderNumber1.Size = New System.Drawing.Size(179, 22)
        Me.txtOrderNumber1.TabIndex = 23
        Me.txtOrderNumber1.TextFormat = ""
        Me.txtOrderNumber1.TextMultiLine = False
        Me.txtOrderNumber1.TextWidth = 200
        'CtlPrintButtons1
        Me.CtlPrintButtons1.Location = New System.Drawing.Point(676, 39)
        Me.CtlPrintButtons1.Name = "CtlPrintButtons1"
        Me.CtlPrintButtons1.Size = New System.Drawing.Size(259, 34)
        Me.CtlPrintButtons1.TabIndex = 17
        'txtCardNo1
        Me.txtCardNo1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNo1.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.EditorLocked = False
        Me.txtCardNo1.EditorMultiLine = False
        Me.txtCardNo1.EditorText = ""
        Me.txtCardNo1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo1.EditorValue = ""
        Me.txtCardNo1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtCardNo1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo1.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.LabelText = "会员卡号/姓名/手机："
        Me.txtCardNo1.LabelVisible = True
        Me.txtCardNo1.LabelWidth = 120
        Me.txtCardNo1.Location = New System.Drawing.Point(3, 39)
        Me.txtCardNo1.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo1.MarkText = ""
        Me.txtCardNo1.MarkWidth = 9
        Me.txtCardNo1.MaxLength = 0
        Me.txtCardNo1.MaxValue = 0!
        Me.txtCardNo1.MinValue = 0!
        Me.txtCardNo1.Name = "txtCardNo1"
        Me.txtCardNo1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo1.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.NoteLeftIndent = 2
        Me.txtCardNo1.NoteText = "Note"
        Me.txtCardNo1.NoteVisible = False
        Me.txtCardNo1.NoteWidth = 50
        Me.txtCardNo1.Size = New System.Drawing.Size(297, 22)
        Me.txtCardNo1.TabIndex = 22
        Me.txtCardNo1.TextFormat = ""
        Me.txtCardNo1.TextMultiLine = False
        Me.txtCardNo1.TextWidth = 200
        'txtMemberGrade1
        Me.txtMemberGrade1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGrade1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGrade1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemberGrade1.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade1.EditorLocked = False
        Me.txtMemberGrade1.EditorMultiLine = False
        Me.txtMemberGrade1.EditorText = ""
        Me.txtMemberGrade1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberGrade1.EditorValue = ""
        Me.txtMemberGrade1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtMemberGrade1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade1.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade1.LabelText = "会员等级："
        Me.txtMemberGrade1.LabelVisible = True
        Me.txtMemberGrade1.LabelWidth = 70
        Me.txtMemberGrade1.Location = New System.Drawing.Point(676, 3)
        Me.txtMemberGrade1.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGrade1.MarkText = ""
        Me.txtMemberGrade1.MarkWidth = 9
        Me.txtMemberGrade1.MaxLength = 0
        Me.txtMemberGrade1.MaxValue = 0!
        Me.txtMemberGrade1.MinValue = 0!
        Me.txtMemberGrade1.Name = "txtMemberGrade1"
        Me.txtMemberGrade1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGrade1.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGrade1.NoteLeftIndent = 2
        Me.txtMemberGrade1.NoteText = "Note"
        Me.txtMemberGrade1.NoteVisible = False
        Me.txtMemberGrade1.NoteWidth = 50
        Me.txtMemberGrade1.Size = New System.Drawing.Size(259, 23)
        Me.txtMemberGrade1.TabIndex = 21
        Me.txtMemberGrade1.TextFormat = ""
        Me.txtMemberGrade1.TextMultiLine = False
        Me.txtMemberGrade1.TextWidth = 200
        'txtOrderDateTo1
        Me.txtOrderDateTo1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.EditorLocked = False
        Me.txtOrderDateTo1.EditorMultiLine = False
        Me.txtOrderDateTo1.EditorText = ""
        Me.txtOrderDateTo1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo1.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateTo1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.LabelText = "至："
        Me.txtOrderDateTo1.LabelVisible = True
        Me.txtOrderDateTo1.LabelWidth = 70
        Me.txtOrderDateTo1.Location = New System.Drawing.Point(491, 3)
        Me.txtOrderDateTo1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo1.MarkText = ""
        Me.txtOrderDateTo1.MarkWidth = 9
        Me.txtOrderDateTo1.MaxLength = 0
        Me.txtOrderDateTo1.MaxValue = 0!
        Me.txtOrderDateTo1.MinValue = 0!
        Me.txtOrderDateTo1.Name = "txtOrderDateTo1"
        Me.txtOrderDateTo1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.NoteLeftIndent = 2
        Me.txtOrderDateTo1.NoteText = "Note"
        Me.txtOrderDateTo1.NoteVisible = False
        Me.txtOrderDateTo1.NoteWidth = 50
        Me.txtOrderDateTo1.Size = New System.Drawing.Size(179, 22)
        Me.txtOrderDateTo1.TabIndex = 20
        Me.txtOrderDateTo1.TextFormat = ""
        Me.txtOrderDateTo1.TextMultiLine = False
        Me.txtOrderDateTo1.TextWidth = 200
        'txtOrderDateFrom1
        Me.txtOrderDateFrom1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.EditorLocked = False
        Me.txtOrderDateFrom1.EditorMultiLine = False
        Me.txtOrderDateFrom1.EditorText = ""
        Me.txtOrderDateFrom1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom1.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateFrom1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.LabelText = "消费日期："
        Me.txtOrderDateFrom1.LabelVisible = True
        Me.txtOrderDateFrom1.LabelWidth = 70
        Me.txtOrderDateFrom1.Location = New System.Drawing.Point(306, 3)
        Me.txtOrderDateFrom1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom1.MarkText = ""
        Me.txtOrderDateFrom1.MarkWidth = 9
        Me.txtOrderDateFrom1.MaxLength = 0
        Me.txtOrderDateFrom1.MaxValue = 0!
        Me.txtOrderDateFrom1.MinValue = 0!
        Me.txtOrderDateFrom1.Name = "txtOrderDateFrom1"
        Me.txtOrderDateFrom1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.NoteLeftIndent = 2
        Me.txtOrderDateFrom1.NoteText = "Note"
        Me.txtOrderDateFrom1.NoteVisible = False
        Me.txtOrderDateFrom1.NoteWidth = 50
        Me.txtOrderDateFrom1.Size = New System.Drawing.Size(179, 22)
        Me.txtOrderDateFrom1.TabIndex = 19
        Me.txtOrderDateFrom1.TextFormat = ""
        Me.txtOrderDateFrom1.TextMultiLine = False
        Me.txtOrderDateFrom1.TextWidth = 200
        'TabPage2
        Me.TabPage2.Controls.Add(Me.grd2)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(938, 508)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "商品消售统计"
        Me.TabPage2.UseVisualStyleBackColor = True
        'grd2
        Me.grd2.AllowDrop = True
        Me.grd2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd2.CurrentColumnIndex = -1
        Me.grd2.CurrentRowIndex = -1
        Me.grd2.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd2.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd2.GridID = "NetGrid2"
        Me.grd2.ImageList = Nothing
        Me.grd2.Location = New System.Drawing.Point(0, 76)
        Me.grd2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd2.Size = New System.Drawing.Size(938, 394)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 17
        Me.grd2.Zoom = 1.0!
        'TableLayoutPanel2
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate2, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 470)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(938, 38)
        Me.TableLayoutPanel2.TabIndex = 16
        Me.TableLayoutPanel2.Visible = False
        'CtlDataNavigate2
        Me.CtlDataNavigate2.CurPageIndex = 1
        Me.CtlDataNavigate2.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate2.HasDateRangeLtd = False
        Me.CtlDataNavigate2.Location = New System.Drawing.Point(211, 9)
        Me.CtlDataNavigate2.Name = "CtlDataNavigate2"
        Me.CtlDataNavigate2.PageRecCountVisible = True
        Me.CtlDataNavigate2.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate2.TabIndex = 4
        'TableLayoutPanel5
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 304.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 266.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.CtlDateRange2, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtGroupBy2, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtShopID2, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.CtlPrintButtons2, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtProductFrom2, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtCardNo2, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtOrderDateTo2, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtOrderDateFrom2, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(938, 76)
        Me.TableLayoutPanel5.TabIndex = 19
        'CtlDateRange2
        Me.CtlDateRange2.BackColor = System.Drawing.Color.White
        Me.CtlDateRange2.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.Today
        Me.CtlDateRange2.CurMonthKey = CType(0, Byte)
        Me.CtlDateRange2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange2.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange2.Name = "CtlDateRange2"
        Me.CtlDateRange2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange2.ShowItemToolTips = False
        Me.CtlDateRange2.Size = New System.Drawing.Size(304, 26)
        Me.CtlDateRange2.TabIndex = 27
        Me.CtlDateRange2.Text = "CtlDateRange1"
        'txtGroupBy2
        Me.txtGroupBy2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGroupBy2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGroupBy2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupBy2.EditorForeColor = System.Drawing.Color.Black
        Me.txtGroupBy2.EditorLocked = False
        Me.txtGroupBy2.EditorMultiLine = False
        Me.txtGroupBy2.EditorText = ""
        Me.txtGroupBy2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGroupBy2.EditorValue = ""
        Me.txtGroupBy2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtGroupBy2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy2.LabelForeColor = System.Drawing.Color.Black
        Me.txtGroupBy2.LabelText = "分组类型："
        Me.txtGroupBy2.LabelVisible = True
        Me.txtGroupBy2.LabelWidth = 70
        Me.txtGroupBy2.Location = New System.Drawing.Point(675, 3)
        Me.txtGroupBy2.MarkForeColor = System.Drawing.Color.Red
        Me.txtGroupBy2.MarkText = ""
        Me.txtGroupBy2.MarkWidth = 9
        Me.txtGroupBy2.MaxLength = 0
        Me.txtGroupBy2.MaxValue = 0!
        Me.txtGroupBy2.MinValue = 0!
        Me.txtGroupBy2.Name = "txtGroupBy2"
        Me.txtGroupBy2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy2.NoteForeColor = System.Drawing.Color.Black
        Me.txtGroupBy2.NoteLeftIndent = 2
        Me.txtGroupBy2.NoteText = "Note"
        Me.txtGroupBy2.NoteVisible = False
        Me.txtGroupBy2.NoteWidth = 50
        Me.txtGroupBy2.Size = New System.Drawing.Size(260, 23)
        Me.txtGroupBy2.TabIndex = 24
        Me.txtGroupBy2.TextFormat = ""
        Me.txtGroupBy2.TextMultiLine = False
        Me.txtGroupBy2.TextWidth = 200
        'txtShopID2
        Me.txtShopID2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID2.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID2.EditorLocked = False
        Me.txtShopID2.EditorMultiLine = False
        Me.txtShopID2.EditorText = ""
        Me.txtShopID2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID2.EditorValue = ""
        Me.txtShopID2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtShopID2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID2.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID2.LabelText = "店铺："
        Me.txtShopID2.LabelVisible = True
        Me.txtShopID2.LabelWidth = 50
        Me.txtShopID2.Location = New System.Drawing.Point(491, 39)
        Me.txtShopID2.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID2.MarkText = ""
        Me.txtShopID2.MarkWidth = 9
        Me.txtShopID2.MaxLength = 0
        Me.txtShopID2.MaxValue = 0!
        Me.txtShopID2.MinValue = 0!
        Me.txtShopID2.Name = "txtShopID2"
        Me.txtShopID2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID2.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID2.NoteLeftIndent = 2
        Me.txtShopID2.NoteText = "Note"
        Me.txtShopID2.NoteVisible = False
        Me.txtShopID2.NoteWidth = 50
        Me.txtShopID2.Size = New System.Drawing.Size(178, 23)
        Me.txtShopID2.TabIndex = 20
        Me.txtShopID2.TextFormat = ""
        Me.txtShopID2.TextMultiLine = False
        Me.txtShopID2.TextWidth = 200
        'CtlPrintButtons2
        Me.CtlPrintButtons2.Location = New System.Drawing.Point(675, 39)
        Me.CtlPrintButtons2.Name = "CtlPrintButtons2"
        Me.CtlPrintButtons2.Size = New System.Drawing.Size(260, 34)
        Me.CtlPrintButtons2.TabIndex = 17
        'txtProductFrom2
        Me.txtProductFrom2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductFrom2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductFrom2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProductFrom2.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductFrom2.EditorLocked = False
        Me.txtProductFrom2.EditorMultiLine = False
        Me.txtProductFrom2.EditorText = ""
        Me.txtProductFrom2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductFrom2.EditorValue = ""
        Me.txtProductFrom2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtProductFrom2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom2.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductFrom2.LabelText = "产品编码/ 名称："
        Me.txtProductFrom2.LabelVisible = True
        Me.txtProductFrom2.LabelWidth = 120
        Me.txtProductFrom2.Location = New System.Drawing.Point(3, 39)
        Me.txtProductFrom2.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductFrom2.MarkText = ""
        Me.txtProductFrom2.MarkWidth = 9
        Me.txtProductFrom2.MaxLength = 0
        Me.txtProductFrom2.MaxValue = 0!
        Me.txtProductFrom2.MinValue = 0!
        Me.txtProductFrom2.Name = "txtProductFrom2"
        Me.txtProductFrom2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom2.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductFrom2.NoteLeftIndent = 2
        Me.txtProductFrom2.NoteText = "Note"
        Me.txtProductFrom2.NoteVisible = False
        Me.txtProductFrom2.NoteWidth = 50
        Me.txtProductFrom2.Size = New System.Drawing.Size(298, 22)
        Me.txtProductFrom2.TabIndex = 22
        Me.txtProductFrom2.TextFormat = ""
        Me.txtProductFrom2.TextMultiLine = False
        Me.txtProductFrom2.TextWidth = 200
        'txtCardNo2
        Me.txtCardNo2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNo2.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo2.EditorLocked = False
        Me.txtCardNo2.EditorMultiLine = False
        Me.txtCardNo2.EditorText = ""
        Me.txtCardNo2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo2.EditorValue = ""
        Me.txtCardNo2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtCardNo2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo2.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo2.LabelText = "会员卡号："
        Me.txtCardNo2.LabelVisible = True
        Me.txtCardNo2.LabelWidth = 70
        Me.txtCardNo2.Location = New System.Drawing.Point(307, 39)
        Me.txtCardNo2.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo2.MarkText = ""
        Me.txtCardNo2.MarkWidth = 9
        Me.txtCardNo2.MaxLength = 0
        Me.txtCardNo2.MaxValue = 0!
        Me.txtCardNo2.MinValue = 0!
        Me.txtCardNo2.Name = "txtCardNo2"
        Me.txtCardNo2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo2.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo2.NoteLeftIndent = 2
        Me.txtCardNo2.NoteText = "Note"
        Me.txtCardNo2.NoteVisible = False
        Me.txtCardNo2.NoteWidth = 50
        Me.txtCardNo2.Size = New System.Drawing.Size(178, 22)
        Me.txtCardNo2.TabIndex = 21
        Me.txtCardNo2.TextFormat = ""
        Me.txtCardNo2.TextMultiLine = False
        Me.txtCardNo2.TextWidth = 200
        'txtOrderDateTo2
        Me.txtOrderDateTo2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo2.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo2.EditorLocked = False
        Me.txtOrderDateTo2.EditorMultiLine = False
        Me.txtOrderDateTo2.EditorText = ""
        Me.txtOrderDateTo2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo2.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateTo2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo2.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo2.LabelText = "至："
        Me.txtOrderDateTo2.LabelVisible = True
        Me.txtOrderDateTo2.LabelWidth = 50
        Me.txtOrderDateTo2.Location = New System.Drawing.Point(491, 3)
        Me.txtOrderDateTo2.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo2.MarkText = ""
        Me.txtOrderDateTo2.MarkWidth = 9
        Me.txtOrderDateTo2.MaxLength = 0
        Me.txtOrderDateTo2.MaxValue = 0!
        Me.txtOrderDateTo2.MinValue = 0!
        Me.txtOrderDateTo2.Name = "txtOrderDateTo2"
        Me.txtOrderDateTo2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo2.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo2.NoteLeftIndent = 2
        Me.txtOrderDateTo2.NoteText = "Note"
        Me.txtOrderDateTo2.NoteVisible = False
        Me.txtOrderDateTo2.NoteWidth = 50
        Me.txtOrderDateTo2.Size = New System.Drawing.Size(178, 22)
        Me.txtOrderDateTo2.TabIndex = 20
        Me.txtOrderDateTo2.TextFormat = ""
        Me.txtOrderDateTo2.TextMultiLine = False
        Me.txtOrderDateTo2.TextWidth = 200
        'txtOrderDateFrom2
        Me.txtOrderDateFrom2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom2.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom2.EditorLocked = False
        Me.txtOrderDateFrom2.EditorMultiLine = False
        Me.txtOrderDateFrom2.EditorText = ""
        Me.txtOrderDateFrom2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom2.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateFrom2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom2.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom2.LabelText = "消费日期："
        Me.txtOrderDateFrom2.LabelVisible = True
        Me.txtOrderDateFrom2.LabelWidth = 70
        Me.txtOrderDateFrom2.Location = New System.Drawing.Point(307, 3)
        Me.txtOrderDateFrom2.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom2.MarkText = ""
        Me.txtOrderDateFrom2.MarkWidth = 9
        Me.txtOrderDateFrom2.MaxLength = 0
        Me.txtOrderDateFrom2.MaxValue = 0!
        Me.txtOrderDateFrom2.MinValue = 0!
        Me.txtOrderDateFrom2.Name = "txtOrderDateFrom2"
        Me.txtOrderDateFrom2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom2.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom2.NoteLeftIndent = 2
        Me.txtOrderDateFrom2.NoteText = "Note"
        Me.txtOrderDateFrom2.NoteVisible = False
        Me.txtOrderDateFrom2.NoteWidth = 50
        Me.txtOrderDateFrom2.Size = New System.Drawing.Size(178, 22)
        Me.txtOrderDateFrom2.TabIndex = 19
        Me.txtOrderDateFrom2.TextFormat = ""
        Me.txtOrderDateFrom2.TextMultiLine = False
        Me.txtOrderDateFrom2.TextWidth = 200
        'TabPage3
        Me.TabPage3.Controls.Add(Me.grd3)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel13)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel14)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(938, 508)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "商品销售按月统计"
        Me.TabPage3.UseVisualStyleBackColor = True
        'grd3
        Me.grd3.AllowDrop = True
        Me.grd3.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd3.CurrentColumnIndex = -1
        Me.grd3.CurrentRowIndex = -1
        Me.grd3.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd3.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd3.GridID = "NetGrid2"
        Me.grd3.ImageList = Nothing
        Me.grd3.Location = New System.Drawing.Point(0, 76)
        Me.grd3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd3.Name = "grd3"
        Me.grd3.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd3.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd3.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd3.Size = New System.Drawing.Size(938, 394)
        Me.grd3.StopValidateGrid = False
        Me.grd3.TabIndex = 21
        Me.grd3.Zoom = 1.0!
        'TableLayoutPanel13
        Me.TableLayoutPanel13.ColumnCount = 3
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.CtlDataNavigate3, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 470)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(938, 38)
        Me.TableLayoutPanel13.TabIndex = 20
        Me.TableLayoutPanel13.Visible = False
        'CtlDataNavigate3
        Me.CtlDataNavigate3.CurPageIndex = 1
        Me.CtlDataNavigate3.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate3.HasDateRangeLtd = False
        Me.CtlDataNavigate3.Location = New System.Drawing.Point(211, 9)
        Me.CtlDataNavigate3.Name = "CtlDataNavigate3"
        Me.CtlDataNavigate3.PageRecCountVisible = True
        Me.CtlDataNavigate3.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate3.TabIndex = 4
        'TableLayoutPanel14
        Me.TableLayoutPanel14.ColumnCount = 4
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 293.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 265.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.CtlDateRange3, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtGroupBy3, 3, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtShopID3, 2, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.CtlPrintButtons3, 3, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.txtProductFrom3, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.txtCardNo3, 1, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.txtOrderDateTo3, 2, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtOrderDateFrom3, 1, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 2
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(938, 76)
        Me.TableLayoutPanel14.TabIndex = 22
        'CtlDateRange3
        Me.CtlDateRange3.BackColor = System.Drawing.Color.White
        Me.CtlDateRange3.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.Today
        Me.CtlDateRange3.CurMonthKey = CType(0, Byte)
        Me.CtlDateRange3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange3.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange3.Name = "CtlDateRange3"
        Me.CtlDateRange3.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange3.ShowItemToolTips = False
        Me.CtlDateRange3.Size = New System.Drawing.Size(293, 26)
        Me.CtlDateRange3.TabIndex = 27
        Me.CtlDateRange3.Text = "CtlDateRange1"
        'txtGroupBy3
        Me.txtGroupBy3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGroupBy3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGroupBy3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupBy3.EditorForeColor = System.Drawing.Color.Black
        Me.txtGroupBy3.EditorLocked = False
        Me.txtGroupBy3.EditorMultiLine = False
        Me.txtGroupBy3.EditorText = ""
        Me.txtGroupBy3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGroupBy3.EditorValue = ""
        Me.txtGroupBy3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtGroupBy3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy3.LabelForeColor = System.Drawing.Color.Black
        Me.txtGroupBy3.LabelText = "分组类型："
        Me.txtGroupBy3.LabelVisible = True
        Me.txtGroupBy3.LabelWidth = 70
        Me.txtGroupBy3.Location = New System.Drawing.Point(676, 3)
        Me.txtGroupBy3.MarkForeColor = System.Drawing.Color.Red
        Me.txtGroupBy3.MarkText = ""
        Me.txtGroupBy3.MarkWidth = 9
        Me.txtGroupBy3.MaxLength = 0
        Me.txtGroupBy3.MaxValue = 0!
        Me.txtGroupBy3.MinValue = 0!
        Me.txtGroupBy3.Name = "txtGroupBy3"
        Me.txtGroupBy3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy3.NoteForeColor = System.Drawing.Color.Black
        Me.txtGroupBy3.NoteLeftIndent = 2
        Me.txtGroupBy3.NoteText = "Note"
        Me.txtGroupBy3.NoteVisible = False
        Me.txtGroupBy3.NoteWidth = 50
        Me.txtGroupBy3.Size = New System.Drawing.Size(259, 23)
        Me.txtGroupBy3.TabIndex = 24
        Me.txtGroupBy3.TextFormat = ""
        Me.txtGroupBy3.TextMultiLine = False
        Me.txtGroupBy3.TextWidth = 200
        'txtShopID3
        Me.txtShopID3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID3.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID3.EditorLocked = False
        Me.txtShopID3.EditorMultiLine = False
        Me.txtShopID3.EditorText = ""
        Me.txtShopID3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID3.EditorValue = ""
        Me.txtShopID3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtShopID3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID3.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID3.LabelText = "店铺："
        Me.txtShopID3.LabelVisible = True
        Me.txtShopID3.LabelWidth = 50
        Me.txtShopID3.Location = New System.Drawing.Point(486, 39)
        Me.txtShopID3.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID3.MarkText = ""
        Me.txtShopID3.MarkWidth = 9
        Me.txtShopID3.MaxLength = 0
        Me.txtShopID3.MaxValue = 0!
        Me.txtShopID3.MinValue = 0!
        Me.txtShopID3.Name = "txtShopID3"
        Me.txtShopID3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID3.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID3.NoteLeftIndent = 2
        Me.txtShopID3.NoteText = "Note"
        Me.txtShopID3.NoteVisible = False
        Me.txtShopID3.NoteWidth = 50
        Me.txtShopID3.Size = New System.Drawing.Size(184, 23)
        Me.txtShopID3.TabIndex = 20
        Me.txtShopID3.TextFormat = ""
        Me.txtShopID3.TextMultiLine = False
        Me.txtShopID3.TextWidth = 200
        'CtlPrintButtons3
        Me.CtlPrintButtons3.Location = New System.Drawing.Point(676, 39)
        Me.CtlPrintButtons3.Name = "CtlPrintButtons3"
        Me.CtlPrintButtons3.Size = New System.Drawing.Size(259, 34)
        Me.CtlPrintButtons3.TabIndex = 17
        'txtProductFrom3
        Me.txtProductFrom3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductFrom3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductFrom3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProductFrom3.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductFrom3.EditorLocked = False
        Me.txtProductFrom3.EditorMultiLine = False
        Me.txtProductFrom3.EditorText = ""
        Me.txtProductFrom3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductFrom3.EditorValue = ""
        Me.txtProductFrom3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtProductFrom3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom3.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductFrom3.LabelText = "产品编码/名称："
        Me.txtProductFrom3.LabelVisible = True
        Me.txtProductFrom3.LabelWidth = 120
        Me.txtProductFrom3.Location = New System.Drawing.Point(3, 39)
        Me.txtProductFrom3.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductFrom3.MarkText = ""
        Me.txtProductFrom3.MarkWidth = 9
        Me.txtProductFrom3.MaxLength = 0
        Me.txtProductFrom3.MaxValue = 0!
        Me.txtProductFrom3.MinValue = 0!
        Me.txtProductFrom3.Name = "txtProductFrom3"
        Me.txtProductFrom3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom3.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductFrom3.NoteLeftIndent = 2
        Me.txtProductFrom3.NoteText = "Note"
        Me.txtProductFrom3.NoteVisible = False
        Me.txtProductFrom3.NoteWidth = 50
        Me.txtProductFrom3.Size = New System.Drawing.Size(287, 22)
        Me.txtProductFrom3.TabIndex = 22
        Me.txtProductFrom3.TextFormat = ""
        Me.txtProductFrom3.TextMultiLine = False
        Me.txtProductFrom3.TextWidth = 200
        'txtCardNo3
        Me.txtCardNo3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNo3.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo3.EditorLocked = False
        Me.txtCardNo3.EditorMultiLine = False
        Me.txtCardNo3.EditorText = ""
        Me.txtCardNo3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo3.EditorValue = ""
        Me.txtCardNo3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtCardNo3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo3.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo3.LabelText = "会员卡号："
        Me.txtCardNo3.LabelVisible = True
        Me.txtCardNo3.LabelWidth = 70
        Me.txtCardNo3.Location = New System.Drawing.Point(296, 39)
        Me.txtCardNo3.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo3.MarkText = ""
        Me.txtCardNo3.MarkWidth = 9
        Me.txtCardNo3.MaxLength = 0
        Me.txtCardNo3.MaxValue = 0!
        Me.txtCardNo3.MinValue = 0!
        Me.txtCardNo3.Name = "txtCardNo3"
        Me.txtCardNo3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo3.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo3.NoteLeftIndent = 2
        Me.txtCardNo3.NoteText = "Note"
        Me.txtCardNo3.NoteVisible = False
        Me.txtCardNo3.NoteWidth = 50
        Me.txtCardNo3.Size = New System.Drawing.Size(184, 22)
        Me.txtCardNo3.TabIndex = 21
        Me.txtCardNo3.TextFormat = ""
        Me.txtCardNo3.TextMultiLine = False
        Me.txtCardNo3.TextWidth = 200
        'txtOrderDateTo3
        Me.txtOrderDateTo3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo3.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo3.EditorLocked = False
        Me.txtOrderDateTo3.EditorMultiLine = False
        Me.txtOrderDateTo3.EditorText = ""
        Me.txtOrderDateTo3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo3.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateTo3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo3.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo3.LabelText = "至："
        Me.txtOrderDateTo3.LabelVisible = True
        Me.txtOrderDateTo3.LabelWidth = 50
        Me.txtOrderDateTo3.Location = New System.Drawing.Point(486, 3)
        Me.txtOrderDateTo3.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo3.MarkText = ""
        Me.txtOrderDateTo3.MarkWidth = 9
        Me.txtOrderDateTo3.MaxLength = 0
        Me.txtOrderDateTo3.MaxValue = 0!
        Me.txtOrderDateTo3.MinValue = 0!
        Me.txtOrderDateTo3.Name = "txtOrderDateTo3"
        Me.txtOrderDateTo3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo3.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo3.NoteLeftIndent = 2
        Me.txtOrderDateTo3.NoteText = "Note"
        Me.txtOrderDateTo3.NoteVisible = False
        Me.txtOrderDateTo3.NoteWidth = 50
        Me.txtOrderDateTo3.Size = New System.Drawing.Size(184, 22)
        Me.txtOrderDateTo3.TabIndex = 20
        Me.txtOrderDateTo3.TextFormat = ""
        Me.txtOrderDateTo3.TextMultiLine = False
        Me.txtOrderDateTo3.TextWidth = 200
        'txtOrderDateFrom3
        Me.txtOrderDateFrom3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom3.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom3.EditorLocked = False
        Me.txtOrderDateFrom3.EditorMultiLine = False
        Me.txtOrderDateFrom3.EditorText = ""
        Me.txtOrderDateFrom3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom3.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateFrom3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom3.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom3.LabelText = "消费日期："
        Me.txtOrderDateFrom3.LabelVisible = True
        Me.txtOrderDateFrom3.LabelWidth = 70
        Me.txtOrderDateFrom3.Location = New System.Drawing.Point(296, 3)
        Me.txtOrderDateFrom3.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom3.MarkText = ""
        Me.txtOrderDateFrom3.MarkWidth = 9
        Me.txtOrderDateFrom3.MaxLength = 0
        Me.txtOrderDateFrom3.MaxValue = 0!
        Me.txtOrderDateFrom3.MinValue = 0!
        Me.txtOrderDateFrom3.Name = "txtOrderDateFrom3"
        Me.txtOrderDateFrom3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom3.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom3.NoteLeftIndent = 2
        Me.txtOrderDateFrom3.NoteText = "Note"
        Me.txtOrderDateFrom3.NoteVisible = False
        Me.txtOrderDateFrom3.NoteWidth = 50
        Me.txtOrderDateFrom3.Size = New System.Drawing.Size(184, 22)
        Me.txtOrderDateFrom3.TabIndex = 19
        Me.txtOrderDateFrom3.TextFormat = ""
        Me.txtOrderDateFrom3.TextMultiLine = False
        Me.txtOrderDateFrom3.TextWidth = 200
        'TabPage4
        Me.TabPage4.Controls.Add(Me.grd4)
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel8)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(938, 508)
        Me.TabPage4.TabIndex = 5
        Me.TabPage4.Text = "商品销售明细"
        Me.TabPage4.UseVisualStyleBackColor = True
        'grd4
        Me.grd4.AllowDrop = True
        Me.grd4.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd4.CurrentColumnIndex = -1
        Me.grd4.CurrentRowIndex = -1
        Me.grd4.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd4.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd4.GridID = "NetGrid2"
        Me.grd4.ImageList = Nothing
        Me.grd4.Location = New System.Drawing.Point(0, 76)
        Me.grd4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd4.Name = "grd4"
        Me.grd4.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd4.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd4.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd4.Size = New System.Drawing.Size(938, 394)
        Me.grd4.StopValidateGrid = False
        Me.grd4.TabIndex = 24
        Me.grd4.Zoom = 1.0!
        'TableLayoutPanel6
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 293.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 265.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.CtlDateRange4, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtShopID4, 2, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.CtlPrintButtons4, 3, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.txtProductFrom4, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.txtCardNo4, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.txtOrderDateTo4, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtOrderDateFrom4, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(938, 76)
        Me.TableLayoutPanel6.TabIndex = 23
        'CtlDateRange4
        Me.CtlDateRange4.BackColor = System.Drawing.Color.White
        Me.CtlDateRange4.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.Today
        Me.CtlDateRange4.CurMonthKey = CType(0, Byte)
        Me.CtlDateRange4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange4.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange4.Name = "CtlDateRange4"
        Me.CtlDateRange4.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange4.ShowItemToolTips = False
        Me.CtlDateRange4.Size = New System.Drawing.Size(293, 26)
        Me.CtlDateRange4.TabIndex = 27
        Me.CtlDateRange4.Text = "CtlDateRange1"
        'txtShopID4
        Me.txtShopID4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID4.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID4.EditorLocked = False
        Me.txtShopID4.EditorMultiLine = False
        Me.txtShopID4.EditorText = ""
        Me.txtShopID4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID4.EditorValue = ""
        Me.txtShopID4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtShopID4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID4.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID4.LabelText = "店铺："
        Me.txtShopID4.LabelVisible = True
        Me.txtShopID4.LabelWidth = 50
        Me.txtShopID4.Location = New System.Drawing.Point(486, 39)
        Me.txtShopID4.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID4.MarkText = ""
        Me.txtShopID4.MarkWidth = 9
        Me.txtShopID4.MaxLength = 0
        Me.txtShopID4.MaxValue = 0!
        Me.txtShopID4.MinValue = 0!
        Me.txtShopID4.Name = "txtShopID4"
        Me.txtShopID4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID4.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID4.NoteLeftIndent = 2
        Me.txtShopID4.NoteText = "Note"
        Me.txtShopID4.NoteVisible = False
        Me.txtShopID4.NoteWidth = 50
        Me.txtShopID4.Size = New System.Drawing.Size(184, 23)
        Me.txtShopID4.TabIndex = 20
        Me.txtShopID4.TextFormat = ""
        Me.txtShopID4.TextMultiLine = False
        Me.txtShopID4.TextWidth = 200
        'CtlPrintButtons4
        Me.CtlPrintButtons4.Location = New System.Drawing.Point(676, 39)
        Me.CtlPrintButtons4.Name = "CtlPrintButtons4"
        Me.CtlPrintButtons4.Size = New System.Drawing.Size(259, 34)
        Me.CtlPrintButtons4.TabIndex = 17
        'txtProductFrom4
        Me.txtProductFrom4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductFrom4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductFrom4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProductFrom4.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductFrom4.EditorLocked = False
        Me.txtProductFrom4.EditorMultiLine = False
        Me.txtProductFrom4.EditorText = ""
        Me.txtProductFrom4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductFrom4.EditorValue = ""
        Me.txtProductFrom4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtProductFrom4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom4.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductFrom4.LabelText = "产品编码/名称："
        Me.txtProductFrom4.LabelVisible = True
        Me.txtProductFrom4.LabelWidth = 120
        Me.txtProductFrom4.Location = New System.Drawing.Point(3, 39)
        Me.txtProductFrom4.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductFrom4.MarkText = ""
        Me.txtProductFrom4.MarkWidth = 9
        Me.txtProductFrom4.MaxLength = 0
        Me.txtProductFrom4.MaxValue = 0!
        Me.txtProductFrom4.MinValue = 0!
        Me.txtProductFrom4.Name = "txtProductFrom4"
        Me.txtProductFrom4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom4.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductFrom4.NoteLeftIndent = 2
        Me.txtProductFrom4.NoteText = "Note"
        Me.txtProductFrom4.NoteVisible = False
        Me.txtProductFrom4.NoteWidth = 50
        Me.txtProductFrom4.Size = New System.Drawing.Size(287, 22)
        Me.txtProductFrom4.TabIndex = 22
        Me.txtProductFrom4.TextFormat = ""
        Me.txtProductFrom4.TextMultiLine = False
        Me.txtProductFrom4.TextWidth = 200
        'txtCardNo4
        Me.txtCardNo4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNo4.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo4.EditorLocked = False
        Me.txtCardNo4.EditorMultiLine = False
        Me.txtCardNo4.EditorText = ""
        Me.txtCardNo4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo4.EditorValue = ""
        Me.txtCardNo4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtCardNo4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo4.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo4.LabelText = "会员卡号："
        Me.txtCardNo4.LabelVisible = True
        Me.txtCardNo4.LabelWidth = 70
        Me.txtCardNo4.Location = New System.Drawing.Point(296, 39)
        Me.txtCardNo4.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo4.MarkText = ""
        Me.txtCardNo4.MarkWidth = 9
        Me.txtCardNo4.MaxLength = 0
        Me.txtCardNo4.MaxValue = 0!
        Me.txtCardNo4.MinValue = 0!
        Me.txtCardNo4.Name = "txtCardNo4"
        Me.txtCardNo4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo4.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo4.NoteLeftIndent = 2
        Me.txtCardNo4.NoteText = "Note"
        Me.txtCardNo4.NoteVisible = False
        Me.txtCardNo4.NoteWidth = 50
        Me.txtCardNo4.Size = New System.Drawing.Size(184, 22)
        Me.txtCardNo4.TabIndex = 21
        Me.txtCardNo4.TextFormat = ""
        Me.txtCardNo4.TextMultiLine = False
        Me.txtCardNo4.TextWidth = 200
        'txtOrderDateTo4
        Me.txtOrderDateTo4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo4.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo4.EditorLocked = False
        Me.txtOrderDateTo4.EditorMultiLine = False
        Me.txtOrderDateTo4.EditorText = ""
        Me.txtOrderDateTo4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo4.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateTo4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo4.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo4.LabelText = "至："
        Me.txtOrderDateTo4.LabelVisible = True
        Me.txtOrderDateTo4.LabelWidth = 50
        Me.txtOrderDateTo4.Location = New System.Drawing.Point(486, 3)
        Me.txtOrderDateTo4.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo4.MarkText = ""
        Me.txtOrderDateTo4.MarkWidth = 9
        Me.txtOrderDateTo4.MaxLength = 0
        Me.txtOrderDateTo4.MaxValue = 0!
        Me.txtOrderDateTo4.MinValue = 0!
        Me.txtOrderDateTo4.Name = "txtOrderDateTo4"
        Me.txtOrderDateTo4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo4.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo4.NoteLeftIndent = 2
        Me.txtOrderDateTo4.NoteText = "Note"
        Me.txtOrderDateTo4.NoteVisible = False
        Me.txtOrderDateTo4.NoteWidth = 50
        Me.txtOrderDateTo4.Size = New System.Drawing.Size(184, 22)
        Me.txtOrderDateTo4.TabIndex = 20
        Me.txtOrderDateTo4.TextFormat = ""
        Me.txtOrderDateTo4.TextMultiLine = False
        Me.txtOrderDateTo4.TextWidth = 200
        'txtOrderDateFrom4
        Me.txtOrderDateFrom4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom4.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom4.EditorLocked = False
        Me.txtOrderDateFrom4.EditorMultiLine = False
        Me.txtOrderDateFrom4.EditorText = ""
        Me.txtOrderDateFrom4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom4.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtOrderDateFrom4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom4.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom4.LabelText = "消费日期："
        Me.txtOrderDateFrom4.LabelVisible = True
        Me.txtOrderDateFrom4.LabelWidth = 70
        Me.txtOrderDateFrom4.Location = New System.Drawing.Point(296, 3)
        Me.txtOrderDateFrom4.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom4.MarkText = ""
        Me.txtOrderDateFrom4.MarkWidth = 9
        Me.txtOrderDateFrom4.MaxLength = 0
        Me.txtOrderDateFrom4.MaxValue = 0!
        Me.txtOrderDateFrom4.MinValue = 0!
        Me.txtOrderDateFrom4.Name = "txtOrderDateFrom4"
        Me.txtOrderDateFrom4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom4.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom4.NoteLeftIndent = 2
        Me.txtOrderDateFrom4.NoteText = "Note"
        Me.txtOrderDateFrom4.NoteVisible = False
        Me.txtOrderDateFrom4.NoteWidth = 50
        Me.txtOrderDateFrom4.Size = New System.Drawing.Size(184, 22)
        Me.txtOrderDateFrom4.TabIndex = 19
        Me.txtOrderDateFrom4.TextFormat = ""
        Me.txtOrderDateFrom4.TextMultiLine = False
        Me.txtOrderDateFrom4.TextWidth = 200
        'TableLayoutPanel8
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.CtlDataNavigate4, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 470)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(938, 38)
        Me.TableLayoutPanel8.TabIndex = 25
        'CtlDataNavigate4
        Me.CtlDataNavigate4.CurPageIndex = 1
        Me.CtlDataNavigate4.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate4.HasDateRangeLtd = False
        Me.CtlDataNavigate4.Location = New System.Drawing.Point(211, 9)
        Me.CtlDataNavigate4.Name = "CtlDataNavigate4"
        Me.CtlDataNavigate4.PageRecCountVisible = True
        Me.CtlDataNavigate4.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate4.TabIndex = 4
        'frmConsumeReport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(946, 541)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmConsumeReport"
        Me.TabText = "消费报表"
        Me.Text = "消费报表"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
