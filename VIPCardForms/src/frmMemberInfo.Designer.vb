Partial Class frmMemberInfo
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpMbBase = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtStoredValueAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAddressLine1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMemberNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAddressLine4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAddressLine2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtEmailAddress = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtStoredScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAddressLine3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPostalCode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtQQ = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCut_Off_Date = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSalesPersonWorkerID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSex = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtLastConsumedDate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtIntroducerCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtBirthday = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtBirthdayType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtIntroducerName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtwkidno = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMobilePhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMemberGradeID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMemberName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSubCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPhotoFileID = New lbDataAccessHelper.lbnDataAccess.CtlPictureBox()
        Me.tpExpand = New System.Windows.Forms.TabPage()
        Me.CtlToolBar0 = New VIPCardLibrary.CtlToolBar()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grd1 = New beldeLio.NetGrid()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grd2 = New beldeLio.NetGrid()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate2 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.grd3 = New beldeLio.NetGrid()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate3 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.grd4 = New beldeLio.NetGrid()
        Me.xxxxxx = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate4 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.grd5 = New beldeLio.NetGrid()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate5 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.grd6 = New beldeLio.NetGrid()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate6 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.grd7 = New beldeLio.NetGrid()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.txtOrderDateTo7 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateFrom7 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlDateRange7 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.grd8 = New beldeLio.NetGrid()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate8 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.grd9 = New beldeLio.NetGrid()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate9 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.grd10 = New beldeLio.NetGrid()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate10 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.lvRightMenus = New VIPCardForms.CtlListView()
        Me.CtlToolBarTop = New VIPCardLibrary.CtlToolBar()
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tpMbBase.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.xxxxxx.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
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
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 184)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1030, 468)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabStop = False
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.Color.Transparent
        Me.TabPage0.Controls.Add(Me.TabControl2)
        Me.TabPage0.Controls.Add(Me.CtlToolBar0)
        Me.TabPage0.ForeColor = System.Drawing.Color.Black
        Me.TabPage0.Location = New System.Drawing.Point(4, 23)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage0.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "会员信息"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpMbBase)
        Me.TabControl2.Controls.Add(Me.tpExpand)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(4, 33)
        Me.TabControl2.Margin = New System.Windows.Forms.Padding(1)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(3, 3)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(1014, 405)
        Me.TabControl2.TabIndex = 168
        '
        'tpMbBase
        '
        Me.tpMbBase.Controls.Add(Me.TableLayoutPanel1)
        Me.tpMbBase.Controls.Add(Me.TableLayoutPanel3)
        Me.tpMbBase.Location = New System.Drawing.Point(4, 23)
        Me.tpMbBase.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tpMbBase.Name = "tpMbBase"
        Me.tpMbBase.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tpMbBase.Size = New System.Drawing.Size(1006, 378)
        Me.tpMbBase.TabIndex = 0
        Me.tpMbBase.Text = "基本信息"
        Me.tpMbBase.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtStoredValueAmount, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddressLine1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMemberNote, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddressLine4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtShopID, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddressLine2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEmailAddress, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStoredScoreQty, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddressLine3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPostalCode, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtQQ, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCut_Off_Date, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSalesPersonWorkerID, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSex, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtLastConsumedDate, 2, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 190)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(998, 185)
        Me.TableLayoutPanel1.TabIndex = 165
        '
        'txtStoredValueAmount
        '
        Me.txtStoredValueAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredValueAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValueAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValueAmount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredValueAmount.EditorAutoSize = True
        Me.txtStoredValueAmount.EditorBackColor = System.Drawing.Color.White
        Me.txtStoredValueAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtStoredValueAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.EditorForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.EditorLocked = True
        Me.txtStoredValueAmount.EditorMultiLine = False
        Me.txtStoredValueAmount.EditorText = ""
        Me.txtStoredValueAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtStoredValueAmount.EditorValue = ""
        Me.txtStoredValueAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredValueAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredValueAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.LabelText = "可用储值："
        Me.txtStoredValueAmount.LabelVisible = True
        Me.txtStoredValueAmount.LabelWidth = 90
        Me.txtStoredValueAmount.Location = New System.Drawing.Point(5, 152)
        Me.txtStoredValueAmount.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtStoredValueAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.MarkText = ""
        Me.txtStoredValueAmount.MarkWidth = 9
        Me.txtStoredValueAmount.MaxLength = 0
        Me.txtStoredValueAmount.MaxValue = 0!
        Me.txtStoredValueAmount.MinValue = 0!
        Me.txtStoredValueAmount.Name = "txtStoredValueAmount"
        Me.txtStoredValueAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.NoteLeftIndent = 2
        Me.txtStoredValueAmount.NoteText = ""
        Me.txtStoredValueAmount.NoteVisible = False
        Me.txtStoredValueAmount.NoteWidth = 50
        Me.txtStoredValueAmount.Size = New System.Drawing.Size(322, 25)
        Me.txtStoredValueAmount.TabIndex = 195
        Me.txtStoredValueAmount.TextFormat = ""
        Me.txtStoredValueAmount.TextMultiLine = False
        Me.txtStoredValueAmount.TextWidth = 200
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine1.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddressLine1.EditorAutoSize = True
        Me.txtAddressLine1.EditorBackColor = System.Drawing.Color.White
        Me.txtAddressLine1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtAddressLine1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.EditorLocked = False
        Me.txtAddressLine1.EditorMultiLine = False
        Me.txtAddressLine1.EditorText = ""
        Me.txtAddressLine1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine1.EditorValue = ""
        Me.txtAddressLine1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAddressLine1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.LabelText = "txtAddressLine1"
        Me.txtAddressLine1.LabelVisible = True
        Me.txtAddressLine1.LabelWidth = 90
        Me.txtAddressLine1.Location = New System.Drawing.Point(5, 40)
        Me.txtAddressLine1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtAddressLine1.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine1.MarkText = ""
        Me.txtAddressLine1.MarkWidth = 9
        Me.txtAddressLine1.MaxLength = 0
        Me.txtAddressLine1.MaxValue = 0!
        Me.txtAddressLine1.MinValue = 0!
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.NoteLeftIndent = 2
        Me.txtAddressLine1.NoteText = ""
        Me.txtAddressLine1.NoteVisible = False
        Me.txtAddressLine1.NoteWidth = 50
        Me.txtAddressLine1.Size = New System.Drawing.Size(322, 24)
        Me.txtAddressLine1.TabIndex = 176
        Me.txtAddressLine1.TextFormat = ""
        Me.txtAddressLine1.TextMultiLine = False
        Me.txtAddressLine1.TextWidth = 200
        '
        'txtMemberNote
        '
        Me.txtMemberNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberNote.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberNote.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMemberNote.EditorAutoSize = True
        Me.txtMemberNote.EditorBackColor = System.Drawing.Color.White
        Me.txtMemberNote.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberNote.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberNote.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtMemberNote.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberNote.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberNote.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberNote.EditorLocked = False
        Me.txtMemberNote.EditorMultiLine = False
        Me.txtMemberNote.EditorText = ""
        Me.txtMemberNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMemberNote.EditorValue = ""
        Me.txtMemberNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberNote.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberNote.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberNote.LabelText = "txtMemberNote"
        Me.txtMemberNote.LabelVisible = True
        Me.txtMemberNote.LabelWidth = 90
        Me.txtMemberNote.Location = New System.Drawing.Point(337, 114)
        Me.txtMemberNote.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMemberNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberNote.MarkText = ""
        Me.txtMemberNote.MarkWidth = 9
        Me.txtMemberNote.MaxLength = 0
        Me.txtMemberNote.MaxValue = 0!
        Me.txtMemberNote.MinValue = 0!
        Me.txtMemberNote.Name = "txtMemberNote"
        Me.txtMemberNote.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberNote.NoteLeftIndent = 2
        Me.txtMemberNote.NoteText = ""
        Me.txtMemberNote.NoteVisible = False
        Me.txtMemberNote.NoteWidth = 50
        Me.txtMemberNote.Size = New System.Drawing.Size(322, 24)
        Me.txtMemberNote.TabIndex = 184
        Me.txtMemberNote.TextFormat = ""
        Me.txtMemberNote.TextMultiLine = False
        Me.txtMemberNote.TextWidth = 200
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine4.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine4.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddressLine4.EditorAutoSize = True
        Me.txtAddressLine4.EditorBackColor = System.Drawing.Color.White
        Me.txtAddressLine4.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtAddressLine4.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine4.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.EditorLocked = False
        Me.txtAddressLine4.EditorMultiLine = False
        Me.txtAddressLine4.EditorText = ""
        Me.txtAddressLine4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine4.EditorValue = ""
        Me.txtAddressLine4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAddressLine4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine4.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.LabelText = "txtAddressLine4"
        Me.txtAddressLine4.LabelVisible = True
        Me.txtAddressLine4.LabelWidth = 90
        Me.txtAddressLine4.Location = New System.Drawing.Point(5, 77)
        Me.txtAddressLine4.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtAddressLine4.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine4.MarkText = ""
        Me.txtAddressLine4.MarkWidth = 9
        Me.txtAddressLine4.MaxLength = 0
        Me.txtAddressLine4.MaxValue = 0!
        Me.txtAddressLine4.MinValue = 0!
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.NoteLeftIndent = 2
        Me.txtAddressLine4.NoteText = ""
        Me.txtAddressLine4.NoteVisible = False
        Me.txtAddressLine4.NoteWidth = 50
        Me.txtAddressLine4.Size = New System.Drawing.Size(322, 24)
        Me.txtAddressLine4.TabIndex = 179
        Me.txtAddressLine4.TextFormat = ""
        Me.txtAddressLine4.TextMultiLine = False
        Me.txtAddressLine4.TextWidth = 200
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID.EditorAutoSize = True
        Me.txtShopID.EditorBackColor = System.Drawing.Color.White
        Me.txtShopID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.EditorDisabledBackColor = System.Drawing.Color.LightGray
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
        Me.txtShopID.LabelText = "ShopID"
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 90
        Me.txtShopID.Location = New System.Drawing.Point(669, 3)
        Me.txtShopID.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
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
        Me.txtShopID.NoteText = ""
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(324, 24)
        Me.txtShopID.TabIndex = 193
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine2.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAddressLine2.EditorAutoSize = True
        Me.txtAddressLine2.EditorBackColor = System.Drawing.Color.White
        Me.txtAddressLine2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtAddressLine2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.EditorLocked = False
        Me.txtAddressLine2.EditorMultiLine = False
        Me.txtAddressLine2.EditorText = ""
        Me.txtAddressLine2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine2.EditorValue = ""
        Me.txtAddressLine2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAddressLine2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.LabelText = "txtAddressLine2"
        Me.txtAddressLine2.LabelVisible = True
        Me.txtAddressLine2.LabelWidth = 90
        Me.txtAddressLine2.Location = New System.Drawing.Point(337, 40)
        Me.txtAddressLine2.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtAddressLine2.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine2.MarkText = ""
        Me.txtAddressLine2.MarkWidth = 9
        Me.txtAddressLine2.MaxLength = 0
        Me.txtAddressLine2.MaxValue = 0!
        Me.txtAddressLine2.MinValue = 0!
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.NoteLeftIndent = 2
        Me.txtAddressLine2.NoteText = ""
        Me.txtAddressLine2.NoteVisible = False
        Me.txtAddressLine2.NoteWidth = 50
        Me.txtAddressLine2.Size = New System.Drawing.Size(322, 31)
        Me.txtAddressLine2.TabIndex = 177
        Me.txtAddressLine2.TextFormat = ""
        Me.txtAddressLine2.TextMultiLine = False
        Me.txtAddressLine2.TextWidth = 200
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEmailAddress.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtEmailAddress.ColumnSepWidth = CType(1, Byte)
        Me.txtEmailAddress.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtEmailAddress.EditorAutoSize = True
        Me.txtEmailAddress.EditorBackColor = System.Drawing.Color.White
        Me.txtEmailAddress.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtEmailAddress.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEmailAddress.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtEmailAddress.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtEmailAddress.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtEmailAddress.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.EditorForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.EditorLocked = False
        Me.txtEmailAddress.EditorMultiLine = False
        Me.txtEmailAddress.EditorText = ""
        Me.txtEmailAddress.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtEmailAddress.EditorValue = ""
        Me.txtEmailAddress.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtEmailAddress.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailAddress.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtEmailAddress.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEmailAddress.LabelForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.LabelText = "txtEmailAddress"
        Me.txtEmailAddress.LabelVisible = True
        Me.txtEmailAddress.LabelWidth = 90
        Me.txtEmailAddress.Location = New System.Drawing.Point(337, 77)
        Me.txtEmailAddress.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtEmailAddress.MarkForeColor = System.Drawing.Color.Red
        Me.txtEmailAddress.MarkText = ""
        Me.txtEmailAddress.MarkWidth = 9
        Me.txtEmailAddress.MaxLength = 0
        Me.txtEmailAddress.MaxValue = 0!
        Me.txtEmailAddress.MinValue = 0!
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtEmailAddress.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEmailAddress.NoteForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.NoteLeftIndent = 2
        Me.txtEmailAddress.NoteText = ""
        Me.txtEmailAddress.NoteVisible = False
        Me.txtEmailAddress.NoteWidth = 50
        Me.txtEmailAddress.Size = New System.Drawing.Size(322, 24)
        Me.txtEmailAddress.TabIndex = 181
        Me.txtEmailAddress.TextFormat = ""
        Me.txtEmailAddress.TextMultiLine = False
        Me.txtEmailAddress.TextWidth = 200
        '
        'txtStoredScoreQty
        '
        Me.txtStoredScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredScoreQty.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredScoreQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredScoreQty.EditorAutoSize = True
        Me.txtStoredScoreQty.EditorBackColor = System.Drawing.Color.White
        Me.txtStoredScoreQty.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredScoreQty.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtStoredScoreQty.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredScoreQty.EditorDisabledForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQty.EditorForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQty.EditorLocked = True
        Me.txtStoredScoreQty.EditorMultiLine = False
        Me.txtStoredScoreQty.EditorText = ""
        Me.txtStoredScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtStoredScoreQty.EditorValue = ""
        Me.txtStoredScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredScoreQty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredScoreQty.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.LabelText = "可用积分："
        Me.txtStoredScoreQty.LabelVisible = True
        Me.txtStoredScoreQty.LabelWidth = 90
        Me.txtStoredScoreQty.Location = New System.Drawing.Point(337, 152)
        Me.txtStoredScoreQty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtStoredScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQty.MarkText = ""
        Me.txtStoredScoreQty.MarkWidth = 9
        Me.txtStoredScoreQty.MaxLength = 0
        Me.txtStoredScoreQty.MaxValue = 0!
        Me.txtStoredScoreQty.MinValue = 0!
        Me.txtStoredScoreQty.Name = "txtStoredScoreQty"
        Me.txtStoredScoreQty.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.NoteLeftIndent = 2
        Me.txtStoredScoreQty.NoteText = ""
        Me.txtStoredScoreQty.NoteVisible = False
        Me.txtStoredScoreQty.NoteWidth = 50
        Me.txtStoredScoreQty.Size = New System.Drawing.Size(322, 25)
        Me.txtStoredScoreQty.TabIndex = 167
        Me.txtStoredScoreQty.TextFormat = ""
        Me.txtStoredScoreQty.TextMultiLine = False
        Me.txtStoredScoreQty.TextWidth = 200
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine3.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine3.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddressLine3.EditorAutoSize = True
        Me.txtAddressLine3.EditorBackColor = System.Drawing.Color.White
        Me.txtAddressLine3.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtAddressLine3.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine3.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.EditorLocked = False
        Me.txtAddressLine3.EditorMultiLine = False
        Me.txtAddressLine3.EditorText = ""
        Me.txtAddressLine3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine3.EditorValue = ""
        Me.txtAddressLine3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAddressLine3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine3.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.LabelText = "txtAddressLine3"
        Me.txtAddressLine3.LabelVisible = True
        Me.txtAddressLine3.LabelWidth = 90
        Me.txtAddressLine3.Location = New System.Drawing.Point(669, 40)
        Me.txtAddressLine3.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtAddressLine3.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine3.MarkText = ""
        Me.txtAddressLine3.MarkWidth = 9
        Me.txtAddressLine3.MaxLength = 0
        Me.txtAddressLine3.MaxValue = 0!
        Me.txtAddressLine3.MinValue = 0!
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.NoteLeftIndent = 2
        Me.txtAddressLine3.NoteText = ""
        Me.txtAddressLine3.NoteVisible = False
        Me.txtAddressLine3.NoteWidth = 50
        Me.txtAddressLine3.Size = New System.Drawing.Size(324, 24)
        Me.txtAddressLine3.TabIndex = 178
        Me.txtAddressLine3.TextFormat = ""
        Me.txtAddressLine3.TextMultiLine = False
        Me.txtAddressLine3.TextWidth = 200
        '
        'txtPostalCode
        '
        Me.txtPostalCode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPostalCode.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPostalCode.ColumnSepWidth = CType(1, Byte)
        Me.txtPostalCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPostalCode.EditorAutoSize = True
        Me.txtPostalCode.EditorBackColor = System.Drawing.Color.White
        Me.txtPostalCode.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPostalCode.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPostalCode.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtPostalCode.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPostalCode.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPostalCode.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPostalCode.EditorForeColor = System.Drawing.Color.Black
        Me.txtPostalCode.EditorLocked = False
        Me.txtPostalCode.EditorMultiLine = False
        Me.txtPostalCode.EditorText = ""
        Me.txtPostalCode.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPostalCode.EditorValue = ""
        Me.txtPostalCode.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPostalCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPostalCode.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPostalCode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPostalCode.LabelForeColor = System.Drawing.Color.Black
        Me.txtPostalCode.LabelText = "txtPostalCode"
        Me.txtPostalCode.LabelVisible = True
        Me.txtPostalCode.LabelWidth = 90
        Me.txtPostalCode.Location = New System.Drawing.Point(669, 77)
        Me.txtPostalCode.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtPostalCode.MarkForeColor = System.Drawing.Color.Red
        Me.txtPostalCode.MarkText = ""
        Me.txtPostalCode.MarkWidth = 9
        Me.txtPostalCode.MaxLength = 0
        Me.txtPostalCode.MaxValue = 0!
        Me.txtPostalCode.MinValue = 0!
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPostalCode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPostalCode.NoteForeColor = System.Drawing.Color.Black
        Me.txtPostalCode.NoteLeftIndent = 2
        Me.txtPostalCode.NoteText = ""
        Me.txtPostalCode.NoteVisible = False
        Me.txtPostalCode.NoteWidth = 50
        Me.txtPostalCode.Size = New System.Drawing.Size(324, 24)
        Me.txtPostalCode.TabIndex = 180
        Me.txtPostalCode.TextFormat = ""
        Me.txtPostalCode.TextMultiLine = False
        Me.txtPostalCode.TextWidth = 200
        '
        'txtQQ
        '
        Me.txtQQ.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQQ.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtQQ.ColumnSepWidth = CType(1, Byte)
        Me.txtQQ.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtQQ.EditorAutoSize = True
        Me.txtQQ.EditorBackColor = System.Drawing.Color.White
        Me.txtQQ.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtQQ.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQQ.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtQQ.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtQQ.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtQQ.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtQQ.EditorForeColor = System.Drawing.Color.Black
        Me.txtQQ.EditorLocked = False
        Me.txtQQ.EditorMultiLine = False
        Me.txtQQ.EditorText = ""
        Me.txtQQ.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQQ.EditorValue = ""
        Me.txtQQ.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtQQ.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQQ.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtQQ.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQQ.LabelForeColor = System.Drawing.Color.Black
        Me.txtQQ.LabelText = "txtQQ"
        Me.txtQQ.LabelVisible = True
        Me.txtQQ.LabelWidth = 90
        Me.txtQQ.Location = New System.Drawing.Point(5, 114)
        Me.txtQQ.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtQQ.MarkForeColor = System.Drawing.Color.Red
        Me.txtQQ.MarkText = ""
        Me.txtQQ.MarkWidth = 9
        Me.txtQQ.MaxLength = 0
        Me.txtQQ.MaxValue = 0!
        Me.txtQQ.MinValue = 0!
        Me.txtQQ.Name = "txtQQ"
        Me.txtQQ.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtQQ.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQQ.NoteForeColor = System.Drawing.Color.Black
        Me.txtQQ.NoteLeftIndent = 2
        Me.txtQQ.NoteText = ""
        Me.txtQQ.NoteVisible = False
        Me.txtQQ.NoteWidth = 50
        Me.txtQQ.Size = New System.Drawing.Size(322, 24)
        Me.txtQQ.TabIndex = 182
        Me.txtQQ.TextFormat = ""
        Me.txtQQ.TextMultiLine = False
        Me.txtQQ.TextWidth = 200
        '
        'txtCut_Off_Date
        '
        Me.txtCut_Off_Date.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCut_Off_Date.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCut_Off_Date.ColumnSepWidth = CType(1, Byte)
        Me.txtCut_Off_Date.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCut_Off_Date.EditorAutoSize = True
        Me.txtCut_Off_Date.EditorBackColor = System.Drawing.Color.White
        Me.txtCut_Off_Date.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCut_Off_Date.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCut_Off_Date.EditorDisabledBackColor = System.Drawing.Color.GhostWhite
        Me.txtCut_Off_Date.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCut_Off_Date.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCut_Off_Date.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_Date.EditorForeColor = System.Drawing.Color.Red
        Me.txtCut_Off_Date.EditorLocked = True
        Me.txtCut_Off_Date.EditorMultiLine = False
        Me.txtCut_Off_Date.EditorText = ""
        Me.txtCut_Off_Date.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtCut_Off_Date.EditorValue = New Date(2013, 12, 4, 16, 29, 42, 869)
        Me.txtCut_Off_Date.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCut_Off_Date.Enabled = False
        Me.txtCut_Off_Date.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.txtCut_Off_Date.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCut_Off_Date.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCut_Off_Date.LabelForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_Date.LabelText = "Cut_Off_Date"
        Me.txtCut_Off_Date.LabelVisible = True
        Me.txtCut_Off_Date.LabelWidth = 90
        Me.txtCut_Off_Date.Location = New System.Drawing.Point(669, 115)
        Me.txtCut_Off_Date.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCut_Off_Date.MarkForeColor = System.Drawing.Color.Red
        Me.txtCut_Off_Date.MarkText = ""
        Me.txtCut_Off_Date.MarkWidth = 9
        Me.txtCut_Off_Date.MaxLength = 0
        Me.txtCut_Off_Date.MaxValue = 0!
        Me.txtCut_Off_Date.MinValue = 0!
        Me.txtCut_Off_Date.Name = "txtCut_Off_Date"
        Me.txtCut_Off_Date.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCut_Off_Date.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCut_Off_Date.NoteForeColor = System.Drawing.Color.Red
        Me.txtCut_Off_Date.NoteLeftIndent = 2
        Me.txtCut_Off_Date.NoteText = ""
        Me.txtCut_Off_Date.NoteVisible = True
        Me.txtCut_Off_Date.NoteWidth = 60
        Me.txtCut_Off_Date.Size = New System.Drawing.Size(324, 24)
        Me.txtCut_Off_Date.TabIndex = 166
        Me.txtCut_Off_Date.TextFormat = ""
        Me.txtCut_Off_Date.TextMultiLine = False
        Me.txtCut_Off_Date.TextWidth = 200
        '
        'txtSalesPersonWorkerID
        '
        Me.txtSalesPersonWorkerID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSalesPersonWorkerID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSalesPersonWorkerID.ColumnSepWidth = CType(1, Byte)
        Me.txtSalesPersonWorkerID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSalesPersonWorkerID.EditorAutoSize = True
        Me.txtSalesPersonWorkerID.EditorBackColor = System.Drawing.Color.White
        Me.txtSalesPersonWorkerID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSalesPersonWorkerID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesPersonWorkerID.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtSalesPersonWorkerID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSalesPersonWorkerID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSalesPersonWorkerID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSalesPersonWorkerID.EditorForeColor = System.Drawing.Color.Black
        Me.txtSalesPersonWorkerID.EditorLocked = False
        Me.txtSalesPersonWorkerID.EditorMultiLine = False
        Me.txtSalesPersonWorkerID.EditorText = ""
        Me.txtSalesPersonWorkerID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtSalesPersonWorkerID.EditorValue = ""
        Me.txtSalesPersonWorkerID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSalesPersonWorkerID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalesPersonWorkerID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSalesPersonWorkerID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesPersonWorkerID.LabelForeColor = System.Drawing.Color.Black
        Me.txtSalesPersonWorkerID.LabelText = "SalesPersonWorkerID"
        Me.txtSalesPersonWorkerID.LabelVisible = True
        Me.txtSalesPersonWorkerID.LabelWidth = 90
        Me.txtSalesPersonWorkerID.Location = New System.Drawing.Point(337, 3)
        Me.txtSalesPersonWorkerID.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtSalesPersonWorkerID.MarkForeColor = System.Drawing.Color.Red
        Me.txtSalesPersonWorkerID.MarkText = ""
        Me.txtSalesPersonWorkerID.MarkWidth = 9
        Me.txtSalesPersonWorkerID.MaxLength = 0
        Me.txtSalesPersonWorkerID.MaxValue = 0!
        Me.txtSalesPersonWorkerID.MinValue = 0!
        Me.txtSalesPersonWorkerID.Name = "txtSalesPersonWorkerID"
        Me.txtSalesPersonWorkerID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSalesPersonWorkerID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesPersonWorkerID.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalesPersonWorkerID.NoteLeftIndent = 2
        Me.txtSalesPersonWorkerID.NoteText = ""
        Me.txtSalesPersonWorkerID.NoteVisible = False
        Me.txtSalesPersonWorkerID.NoteWidth = 50
        Me.txtSalesPersonWorkerID.Size = New System.Drawing.Size(322, 24)
        Me.txtSalesPersonWorkerID.TabIndex = 194
        Me.txtSalesPersonWorkerID.TextFormat = ""
        Me.txtSalesPersonWorkerID.TextMultiLine = False
        Me.txtSalesPersonWorkerID.TextWidth = 200
        '
        'txtSex
        '
        Me.txtSex.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSex.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSex.ColumnSepWidth = CType(1, Byte)
        Me.txtSex.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSex.EditorAutoSize = True
        Me.txtSex.EditorBackColor = System.Drawing.Color.White
        Me.txtSex.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSex.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSex.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtSex.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSex.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSex.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSex.EditorForeColor = System.Drawing.Color.Black
        Me.txtSex.EditorLocked = False
        Me.txtSex.EditorMultiLine = False
        Me.txtSex.EditorText = ""
        Me.txtSex.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtSex.EditorValue = ""
        Me.txtSex.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSex.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSex.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSex.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSex.LabelForeColor = System.Drawing.Color.Black
        Me.txtSex.LabelText = "txtSex"
        Me.txtSex.LabelVisible = True
        Me.txtSex.LabelWidth = 90
        Me.txtSex.Location = New System.Drawing.Point(5, 3)
        Me.txtSex.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtSex.MarkForeColor = System.Drawing.Color.Red
        Me.txtSex.MarkText = ""
        Me.txtSex.MarkWidth = 9
        Me.txtSex.MaxLength = 0
        Me.txtSex.MaxValue = 0!
        Me.txtSex.MinValue = 0!
        Me.txtSex.Name = "txtSex"
        Me.txtSex.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSex.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSex.NoteForeColor = System.Drawing.Color.Black
        Me.txtSex.NoteLeftIndent = 2
        Me.txtSex.NoteText = ""
        Me.txtSex.NoteVisible = False
        Me.txtSex.NoteWidth = 50
        Me.txtSex.Size = New System.Drawing.Size(322, 24)
        Me.txtSex.TabIndex = 171
        Me.txtSex.TextFormat = ""
        Me.txtSex.TextMultiLine = False
        Me.txtSex.TextWidth = 200
        '
        'txtLastConsumedDate
        '
        Me.txtLastConsumedDate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtLastConsumedDate.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtLastConsumedDate.ColumnSepWidth = CType(1, Byte)
        Me.txtLastConsumedDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtLastConsumedDate.EditorAutoSize = True
        Me.txtLastConsumedDate.EditorBackColor = System.Drawing.Color.White
        Me.txtLastConsumedDate.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtLastConsumedDate.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtLastConsumedDate.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtLastConsumedDate.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtLastConsumedDate.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtLastConsumedDate.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtLastConsumedDate.EditorForeColor = System.Drawing.Color.Red
        Me.txtLastConsumedDate.EditorLocked = True
        Me.txtLastConsumedDate.EditorMultiLine = False
        Me.txtLastConsumedDate.EditorText = ""
        Me.txtLastConsumedDate.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtLastConsumedDate.EditorValue = New Date(2013, 12, 9, 9, 2, 8, 199)
        Me.txtLastConsumedDate.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtLastConsumedDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastConsumedDate.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtLastConsumedDate.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLastConsumedDate.LabelForeColor = System.Drawing.Color.Black
        Me.txtLastConsumedDate.LabelText = "LastConsumedDate"
        Me.txtLastConsumedDate.LabelVisible = True
        Me.txtLastConsumedDate.LabelWidth = 90
        Me.txtLastConsumedDate.Location = New System.Drawing.Point(669, 152)
        Me.txtLastConsumedDate.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtLastConsumedDate.MarkForeColor = System.Drawing.Color.Red
        Me.txtLastConsumedDate.MarkText = ""
        Me.txtLastConsumedDate.MarkWidth = 9
        Me.txtLastConsumedDate.MaxLength = 0
        Me.txtLastConsumedDate.MaxValue = 0!
        Me.txtLastConsumedDate.MinValue = 0!
        Me.txtLastConsumedDate.Name = "txtLastConsumedDate"
        Me.txtLastConsumedDate.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtLastConsumedDate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtLastConsumedDate.NoteForeColor = System.Drawing.Color.Black
        Me.txtLastConsumedDate.NoteLeftIndent = 2
        Me.txtLastConsumedDate.NoteText = ""
        Me.txtLastConsumedDate.NoteVisible = True
        Me.txtLastConsumedDate.NoteWidth = 60
        Me.txtLastConsumedDate.Size = New System.Drawing.Size(324, 24)
        Me.txtLastConsumedDate.TabIndex = 196
        Me.txtLastConsumedDate.TextFormat = ""
        Me.txtLastConsumedDate.TextMultiLine = False
        Me.txtLastConsumedDate.TextWidth = 200
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.67!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtPhotoFileID, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 3)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1, 3, 1, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(998, 187)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtIntroducerCardNo, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel8, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.txtCardNo, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtIntroducerName, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtwkidno, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.txtMobilePhoneNo, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.txtPhoneNo, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.txtMemberGradeID, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtMemberName, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSubCardNo, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 5
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(663, 185)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'txtIntroducerCardNo
        '
        Me.txtIntroducerCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtIntroducerCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtIntroducerCardNo.ColumnSepWidth = CType(1, Byte)
        Me.txtIntroducerCardNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtIntroducerCardNo.EditorAutoSize = True
        Me.txtIntroducerCardNo.EditorBackColor = System.Drawing.Color.White
        Me.txtIntroducerCardNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtIntroducerCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIntroducerCardNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtIntroducerCardNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtIntroducerCardNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtIntroducerCardNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtIntroducerCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtIntroducerCardNo.EditorLocked = False
        Me.txtIntroducerCardNo.EditorMultiLine = False
        Me.txtIntroducerCardNo.EditorText = ""
        Me.txtIntroducerCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtIntroducerCardNo.EditorValue = ""
        Me.txtIntroducerCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtIntroducerCardNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntroducerCardNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtIntroducerCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIntroducerCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtIntroducerCardNo.LabelText = "IntroducerCardNo"
        Me.txtIntroducerCardNo.LabelVisible = True
        Me.txtIntroducerCardNo.LabelWidth = 90
        Me.txtIntroducerCardNo.Location = New System.Drawing.Point(5, 77)
        Me.txtIntroducerCardNo.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtIntroducerCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtIntroducerCardNo.MarkText = ""
        Me.txtIntroducerCardNo.MarkWidth = 9
        Me.txtIntroducerCardNo.MaxLength = 0
        Me.txtIntroducerCardNo.MaxValue = 0!
        Me.txtIntroducerCardNo.MinValue = 0!
        Me.txtIntroducerCardNo.Name = "txtIntroducerCardNo"
        Me.txtIntroducerCardNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtIntroducerCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIntroducerCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtIntroducerCardNo.NoteLeftIndent = 2
        Me.txtIntroducerCardNo.NoteText = ""
        Me.txtIntroducerCardNo.NoteVisible = False
        Me.txtIntroducerCardNo.NoteWidth = 50
        Me.txtIntroducerCardNo.Size = New System.Drawing.Size(321, 24)
        Me.txtIntroducerCardNo.TabIndex = 190
        Me.txtIntroducerCardNo.TextFormat = ""
        Me.txtIntroducerCardNo.TextMultiLine = False
        Me.txtIntroducerCardNo.TextWidth = 200
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 118.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.txtBirthday, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtBirthdayType, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(332, 112)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(330, 35)
        Me.TableLayoutPanel8.TabIndex = 191
        '
        'txtBirthday
        '
        Me.txtBirthday.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtBirthday.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtBirthday.ColumnSepWidth = CType(1, Byte)
        Me.txtBirthday.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtBirthday.EditorAutoSize = True
        Me.txtBirthday.EditorBackColor = System.Drawing.Color.White
        Me.txtBirthday.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtBirthday.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthday.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtBirthday.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtBirthday.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtBirthday.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtBirthday.EditorForeColor = System.Drawing.Color.Black
        Me.txtBirthday.EditorLocked = False
        Me.txtBirthday.EditorMultiLine = False
        Me.txtBirthday.EditorText = ""
        Me.txtBirthday.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtBirthday.EditorValue = New Date(2012, 11, 25, 18, 46, 15, 281)
        Me.txtBirthday.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtBirthday.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthday.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtBirthday.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthday.LabelForeColor = System.Drawing.Color.Black
        Me.txtBirthday.LabelText = "txtBirthday"
        Me.txtBirthday.LabelVisible = True
        Me.txtBirthday.LabelWidth = 90
        Me.txtBirthday.Location = New System.Drawing.Point(5, 3)
        Me.txtBirthday.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtBirthday.MarkForeColor = System.Drawing.Color.Red
        Me.txtBirthday.MarkText = ""
        Me.txtBirthday.MarkWidth = 9
        Me.txtBirthday.MaxLength = 0
        Me.txtBirthday.MaxValue = 0!
        Me.txtBirthday.MinValue = 0!
        Me.txtBirthday.Name = "txtBirthday"
        Me.txtBirthday.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtBirthday.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthday.NoteForeColor = System.Drawing.Color.Black
        Me.txtBirthday.NoteLeftIndent = 2
        Me.txtBirthday.NoteText = ""
        Me.txtBirthday.NoteVisible = False
        Me.txtBirthday.NoteWidth = 50
        Me.txtBirthday.Size = New System.Drawing.Size(202, 24)
        Me.txtBirthday.TabIndex = 171
        Me.txtBirthday.TextFormat = ""
        Me.txtBirthday.TextMultiLine = False
        Me.txtBirthday.TextWidth = 200
        '
        'txtBirthdayType
        '
        Me.txtBirthdayType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtBirthdayType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtBirthdayType.ColumnSepWidth = CType(1, Byte)
        Me.txtBirthdayType.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtBirthdayType.EditorAutoSize = True
        Me.txtBirthdayType.EditorBackColor = System.Drawing.Color.White
        Me.txtBirthdayType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthdayType.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtBirthdayType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtBirthdayType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtBirthdayType.EditorForeColor = System.Drawing.Color.Black
        Me.txtBirthdayType.EditorLocked = False
        Me.txtBirthdayType.EditorMultiLine = False
        Me.txtBirthdayType.EditorText = ""
        Me.txtBirthdayType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtBirthdayType.EditorValue = ""
        Me.txtBirthdayType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtBirthdayType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthdayType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthdayType.LabelForeColor = System.Drawing.Color.Black
        Me.txtBirthdayType.LabelText = "txtBirthdayType"
        Me.txtBirthdayType.LabelVisible = False
        Me.txtBirthdayType.LabelWidth = 100
        Me.txtBirthdayType.Location = New System.Drawing.Point(217, 3)
        Me.txtBirthdayType.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtBirthdayType.MarkForeColor = System.Drawing.Color.Red
        Me.txtBirthdayType.MarkText = ""
        Me.txtBirthdayType.MarkWidth = 1
        Me.txtBirthdayType.MaxLength = 0
        Me.txtBirthdayType.MaxValue = 0!
        Me.txtBirthdayType.MinValue = 0!
        Me.txtBirthdayType.Name = "txtBirthdayType"
        Me.txtBirthdayType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtBirthdayType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthdayType.NoteForeColor = System.Drawing.Color.Black
        Me.txtBirthdayType.NoteLeftIndent = 2
        Me.txtBirthdayType.NoteText = ""
        Me.txtBirthdayType.NoteVisible = False
        Me.txtBirthdayType.NoteWidth = 50
        Me.txtBirthdayType.Size = New System.Drawing.Size(108, 24)
        Me.txtBirthdayType.TabIndex = 186
        Me.txtBirthdayType.TextFormat = ""
        Me.txtBirthdayType.TextMultiLine = False
        Me.txtBirthdayType.TextWidth = 200
        '
        'txtCardNo
        '
        Me.txtCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardNo.EditorAutoSize = True
        Me.txtCardNo.EditorBackColor = System.Drawing.Color.White
        Me.txtCardNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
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
        Me.txtCardNo.LabelText = "txtCardNo"
        Me.txtCardNo.LabelVisible = True
        Me.txtCardNo.LabelWidth = 90
        Me.txtCardNo.Location = New System.Drawing.Point(5, 3)
        Me.txtCardNo.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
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
        Me.txtCardNo.NoteText = ""
        Me.txtCardNo.NoteVisible = False
        Me.txtCardNo.NoteWidth = 50
        Me.txtCardNo.Size = New System.Drawing.Size(321, 24)
        Me.txtCardNo.TabIndex = 168
        Me.txtCardNo.TextFormat = ""
        Me.txtCardNo.TextMultiLine = False
        Me.txtCardNo.TextWidth = 200
        '
        'txtIntroducerName
        '
        Me.txtIntroducerName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtIntroducerName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtIntroducerName.ColumnSepWidth = CType(1, Byte)
        Me.txtIntroducerName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtIntroducerName.EditorAutoSize = True
        Me.txtIntroducerName.EditorBackColor = System.Drawing.Color.White
        Me.txtIntroducerName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtIntroducerName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIntroducerName.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtIntroducerName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtIntroducerName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtIntroducerName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtIntroducerName.EditorForeColor = System.Drawing.Color.Black
        Me.txtIntroducerName.EditorLocked = False
        Me.txtIntroducerName.EditorMultiLine = False
        Me.txtIntroducerName.EditorText = ""
        Me.txtIntroducerName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtIntroducerName.EditorValue = ""
        Me.txtIntroducerName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtIntroducerName.Enabled = False
        Me.txtIntroducerName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntroducerName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtIntroducerName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIntroducerName.LabelForeColor = System.Drawing.Color.Black
        Me.txtIntroducerName.LabelText = "推荐人姓名："
        Me.txtIntroducerName.LabelVisible = True
        Me.txtIntroducerName.LabelWidth = 90
        Me.txtIntroducerName.Location = New System.Drawing.Point(336, 77)
        Me.txtIntroducerName.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtIntroducerName.MarkForeColor = System.Drawing.Color.Red
        Me.txtIntroducerName.MarkText = ""
        Me.txtIntroducerName.MarkWidth = 9
        Me.txtIntroducerName.MaxLength = 0
        Me.txtIntroducerName.MaxValue = 0!
        Me.txtIntroducerName.MinValue = 0!
        Me.txtIntroducerName.Name = "txtIntroducerName"
        Me.txtIntroducerName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtIntroducerName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIntroducerName.NoteForeColor = System.Drawing.Color.Black
        Me.txtIntroducerName.NoteLeftIndent = 2
        Me.txtIntroducerName.NoteText = ""
        Me.txtIntroducerName.NoteVisible = False
        Me.txtIntroducerName.NoteWidth = 50
        Me.txtIntroducerName.Size = New System.Drawing.Size(322, 24)
        Me.txtIntroducerName.TabIndex = 169
        Me.txtIntroducerName.TextFormat = ""
        Me.txtIntroducerName.TextMultiLine = False
        Me.txtIntroducerName.TextWidth = 200
        '
        'txtwkidno
        '
        Me.txtwkidno.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtwkidno.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtwkidno.ColumnSepWidth = CType(1, Byte)
        Me.txtwkidno.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtwkidno.EditorAutoSize = True
        Me.txtwkidno.EditorBackColor = System.Drawing.Color.White
        Me.txtwkidno.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtwkidno.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtwkidno.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtwkidno.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtwkidno.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtwkidno.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtwkidno.EditorForeColor = System.Drawing.Color.Black
        Me.txtwkidno.EditorLocked = False
        Me.txtwkidno.EditorMultiLine = False
        Me.txtwkidno.EditorText = ""
        Me.txtwkidno.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtwkidno.EditorValue = ""
        Me.txtwkidno.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtwkidno.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtwkidno.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtwkidno.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtwkidno.LabelForeColor = System.Drawing.Color.Black
        Me.txtwkidno.LabelText = "txtwkidno"
        Me.txtwkidno.LabelVisible = True
        Me.txtwkidno.LabelWidth = 90
        Me.txtwkidno.Location = New System.Drawing.Point(5, 114)
        Me.txtwkidno.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtwkidno.MarkForeColor = System.Drawing.Color.Red
        Me.txtwkidno.MarkText = ""
        Me.txtwkidno.MarkWidth = 9
        Me.txtwkidno.MaxLength = 0
        Me.txtwkidno.MaxValue = 0!
        Me.txtwkidno.MinValue = 0!
        Me.txtwkidno.Name = "txtwkidno"
        Me.txtwkidno.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtwkidno.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtwkidno.NoteForeColor = System.Drawing.Color.Black
        Me.txtwkidno.NoteLeftIndent = 2
        Me.txtwkidno.NoteText = ""
        Me.txtwkidno.NoteVisible = False
        Me.txtwkidno.NoteWidth = 50
        Me.txtwkidno.Size = New System.Drawing.Size(321, 24)
        Me.txtwkidno.TabIndex = 170
        Me.txtwkidno.TextFormat = ""
        Me.txtwkidno.TextMultiLine = False
        Me.txtwkidno.TextWidth = 200
        '
        'txtMobilePhoneNo
        '
        Me.txtMobilePhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMobilePhoneNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMobilePhoneNo.ColumnSepWidth = CType(1, Byte)
        Me.txtMobilePhoneNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMobilePhoneNo.EditorAutoSize = True
        Me.txtMobilePhoneNo.EditorBackColor = System.Drawing.Color.White
        Me.txtMobilePhoneNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMobilePhoneNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMobilePhoneNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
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
        Me.txtMobilePhoneNo.LabelWidth = 90
        Me.txtMobilePhoneNo.Location = New System.Drawing.Point(5, 151)
        Me.txtMobilePhoneNo.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMobilePhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtMobilePhoneNo.MarkText = ""
        Me.txtMobilePhoneNo.MarkWidth = 9
        Me.txtMobilePhoneNo.MaxLength = 0
        Me.txtMobilePhoneNo.MaxValue = 0!
        Me.txtMobilePhoneNo.MinValue = 0!
        Me.txtMobilePhoneNo.Name = "txtMobilePhoneNo"
        Me.txtMobilePhoneNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMobilePhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMobilePhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.NoteLeftIndent = 2
        Me.txtMobilePhoneNo.NoteText = ""
        Me.txtMobilePhoneNo.NoteVisible = False
        Me.txtMobilePhoneNo.NoteWidth = 50
        Me.txtMobilePhoneNo.Size = New System.Drawing.Size(321, 24)
        Me.txtMobilePhoneNo.TabIndex = 173
        Me.txtMobilePhoneNo.TextFormat = ""
        Me.txtMobilePhoneNo.TextMultiLine = False
        Me.txtMobilePhoneNo.TextWidth = 200
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPhoneNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPhoneNo.ColumnSepWidth = CType(1, Byte)
        Me.txtPhoneNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPhoneNo.EditorAutoSize = True
        Me.txtPhoneNo.EditorBackColor = System.Drawing.Color.White
        Me.txtPhoneNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPhoneNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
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
        Me.txtPhoneNo.LabelWidth = 90
        Me.txtPhoneNo.Location = New System.Drawing.Point(336, 151)
        Me.txtPhoneNo.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtPhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtPhoneNo.MarkText = ""
        Me.txtPhoneNo.MarkWidth = 9
        Me.txtPhoneNo.MaxLength = 0
        Me.txtPhoneNo.MaxValue = 0!
        Me.txtPhoneNo.MinValue = 0!
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.NoteLeftIndent = 2
        Me.txtPhoneNo.NoteText = ""
        Me.txtPhoneNo.NoteVisible = False
        Me.txtPhoneNo.NoteWidth = 50
        Me.txtPhoneNo.Size = New System.Drawing.Size(322, 24)
        Me.txtPhoneNo.TabIndex = 172
        Me.txtPhoneNo.TextFormat = ""
        Me.txtPhoneNo.TextMultiLine = False
        Me.txtPhoneNo.TextWidth = 200
        '
        'txtMemberGradeID
        '
        Me.txtMemberGradeID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGradeID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGradeID.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberGradeID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMemberGradeID.EditorAutoSize = True
        Me.txtMemberGradeID.EditorBackColor = System.Drawing.Color.White
        Me.txtMemberGradeID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGradeID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeID.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtMemberGradeID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGradeID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberGradeID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.EditorLocked = False
        Me.txtMemberGradeID.EditorMultiLine = False
        Me.txtMemberGradeID.EditorText = ""
        Me.txtMemberGradeID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberGradeID.EditorValue = ""
        Me.txtMemberGradeID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberGradeID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberGradeID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGradeID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeID.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.LabelText = "MemberGradeID"
        Me.txtMemberGradeID.LabelVisible = True
        Me.txtMemberGradeID.LabelWidth = 90
        Me.txtMemberGradeID.Location = New System.Drawing.Point(336, 40)
        Me.txtMemberGradeID.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMemberGradeID.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGradeID.MarkText = ""
        Me.txtMemberGradeID.MarkWidth = 9
        Me.txtMemberGradeID.MaxLength = 0
        Me.txtMemberGradeID.MaxValue = 0!
        Me.txtMemberGradeID.MinValue = 0!
        Me.txtMemberGradeID.Name = "txtMemberGradeID"
        Me.txtMemberGradeID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGradeID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeID.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.NoteLeftIndent = 2
        Me.txtMemberGradeID.NoteText = ""
        Me.txtMemberGradeID.NoteVisible = False
        Me.txtMemberGradeID.NoteWidth = 50
        Me.txtMemberGradeID.Size = New System.Drawing.Size(322, 24)
        Me.txtMemberGradeID.TabIndex = 166
        Me.txtMemberGradeID.TextFormat = ""
        Me.txtMemberGradeID.TextMultiLine = False
        Me.txtMemberGradeID.TextWidth = 200
        '
        'txtMemberName
        '
        Me.txtMemberName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberName.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMemberName.EditorAutoSize = True
        Me.txtMemberName.EditorBackColor = System.Drawing.Color.White
        Me.txtMemberName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtMemberName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberName.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberName.EditorLocked = False
        Me.txtMemberName.EditorMultiLine = False
        Me.txtMemberName.EditorText = ""
        Me.txtMemberName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMemberName.EditorValue = ""
        Me.txtMemberName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberName.LabelText = "txtMemberName"
        Me.txtMemberName.LabelVisible = True
        Me.txtMemberName.LabelWidth = 90
        Me.txtMemberName.Location = New System.Drawing.Point(336, 3)
        Me.txtMemberName.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMemberName.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberName.MarkText = ""
        Me.txtMemberName.MarkWidth = 9
        Me.txtMemberName.MaxLength = 0
        Me.txtMemberName.MaxValue = 0!
        Me.txtMemberName.MinValue = 0!
        Me.txtMemberName.Name = "txtMemberName"
        Me.txtMemberName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberName.NoteLeftIndent = 2
        Me.txtMemberName.NoteText = ""
        Me.txtMemberName.NoteVisible = False
        Me.txtMemberName.NoteWidth = 50
        Me.txtMemberName.Size = New System.Drawing.Size(322, 24)
        Me.txtMemberName.TabIndex = 170
        Me.txtMemberName.TextFormat = ""
        Me.txtMemberName.TextMultiLine = False
        Me.txtMemberName.TextWidth = 200
        '
        'txtSubCardNo
        '
        Me.txtSubCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSubCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSubCardNo.ColumnSepWidth = CType(1, Byte)
        Me.txtSubCardNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSubCardNo.EditorAutoSize = True
        Me.txtSubCardNo.EditorBackColor = System.Drawing.Color.White
        Me.txtSubCardNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSubCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSubCardNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtSubCardNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSubCardNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSubCardNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSubCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtSubCardNo.EditorLocked = False
        Me.txtSubCardNo.EditorMultiLine = False
        Me.txtSubCardNo.EditorText = ""
        Me.txtSubCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSubCardNo.EditorValue = ""
        Me.txtSubCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSubCardNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubCardNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSubCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSubCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtSubCardNo.LabelText = "SubCardNo"
        Me.txtSubCardNo.LabelVisible = True
        Me.txtSubCardNo.LabelWidth = 90
        Me.txtSubCardNo.Location = New System.Drawing.Point(5, 40)
        Me.txtSubCardNo.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtSubCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtSubCardNo.MarkText = ""
        Me.txtSubCardNo.MarkWidth = 9
        Me.txtSubCardNo.MaxLength = 0
        Me.txtSubCardNo.MaxValue = 0!
        Me.txtSubCardNo.MinValue = 0!
        Me.txtSubCardNo.Name = "txtSubCardNo"
        Me.txtSubCardNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSubCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSubCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtSubCardNo.NoteLeftIndent = 2
        Me.txtSubCardNo.NoteText = ""
        Me.txtSubCardNo.NoteVisible = False
        Me.txtSubCardNo.NoteWidth = 50
        Me.txtSubCardNo.Size = New System.Drawing.Size(321, 24)
        Me.txtSubCardNo.TabIndex = 196
        Me.txtSubCardNo.TextFormat = ""
        Me.txtSubCardNo.TextMultiLine = False
        Me.txtSubCardNo.TextWidth = 200
        '
        'txtPhotoFileID
        '
        Me.txtPhotoFileID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhotoFileID.DataChanged = False
        Me.txtPhotoFileID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPhotoFileID.FileID = CLng(0)
        Me.txtPhotoFileID.Image = Nothing
        Me.txtPhotoFileID.Location = New System.Drawing.Point(669, 3)
        Me.txtPhotoFileID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPhotoFileID.Name = "txtPhotoFileID"
        Me.txtPhotoFileID.Size = New System.Drawing.Size(325, 181)
        Me.txtPhotoFileID.TabIndex = 21
        '
        'tpExpand
        '
        Me.tpExpand.Location = New System.Drawing.Point(4, 23)
        Me.tpExpand.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tpExpand.Name = "tpExpand"
        Me.tpExpand.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tpExpand.Size = New System.Drawing.Size(1006, 378)
        Me.tpExpand.TabIndex = 1
        Me.tpExpand.Text = "扩展信息"
        Me.tpExpand.UseVisualStyleBackColor = True
        '
        'CtlToolBar0
        '
        Me.CtlToolBar0.BackColor = System.Drawing.Color.Transparent
        Me.CtlToolBar0.ButtonImageSizeType = VIPCardLibrary.Enums.lbeButtonImageSizeType.Image16
        Me.CtlToolBar0.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtlToolBar0.Location = New System.Drawing.Point(4, 3)
        Me.CtlToolBar0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlToolBar0.Name = "CtlToolBar0"
        Me.CtlToolBar0.Size = New System.Drawing.Size(1014, 30)
        Me.CtlToolBar0.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.grd1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "消费记录"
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
        Me.grd1.Location = New System.Drawing.Point(0, 0)
        Me.grd1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd1.ShowTreeLines = False
        Me.grd1.ShowTreeNodeImage = False
        Me.grd1.Size = New System.Drawing.Size(1022, 400)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 5
        Me.grd1.Zoom = 1.0!
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 780.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 400)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(1022, 41)
        Me.TableLayoutPanel7.TabIndex = 12
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DateRangeButtonIdx = 0
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = True
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(125, 12)
        Me.CtlDataNavigate1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.PageRecCountVisible = True
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(772, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grd2)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel13)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Text = "计次消费"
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
        Me.grd2.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd2.GridID = "NetGrid2"
        Me.grd2.ImageList = Nothing
        Me.grd2.Location = New System.Drawing.Point(0, 0)
        Me.grd2.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd2.ShowTreeLines = False
        Me.grd2.ShowTreeNodeImage = False
        Me.grd2.Size = New System.Drawing.Size(1022, 400)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 6
        Me.grd2.Zoom = 1.0!
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 3
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 780.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.CtlDataNavigate2, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 400)
        Me.TableLayoutPanel13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(1022, 41)
        Me.TableLayoutPanel13.TabIndex = 13
        '
        'CtlDataNavigate2
        '
        Me.CtlDataNavigate2.CurPageIndex = 1
        Me.CtlDataNavigate2.DateRangeButtonIdx = 0
        Me.CtlDataNavigate2.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate2.HasDateRangeLtd = True
        Me.CtlDataNavigate2.Location = New System.Drawing.Point(125, 12)
        Me.CtlDataNavigate2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate2.Name = "CtlDataNavigate2"
        Me.CtlDataNavigate2.PageRecCountVisible = True
        Me.CtlDataNavigate2.Size = New System.Drawing.Size(772, 26)
        Me.CtlDataNavigate2.TabIndex = 4
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.grd3)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel11)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "积分变动"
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
        Me.grd3.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd3.GridID = "NetGrid2"
        Me.grd3.ImageList = Nothing
        Me.grd3.Location = New System.Drawing.Point(0, 0)
        Me.grd3.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd3.Name = "grd3"
        Me.grd3.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd3.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd3.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd3.ShowTreeLines = False
        Me.grd3.ShowTreeNodeImage = False
        Me.grd3.Size = New System.Drawing.Size(1022, 400)
        Me.grd3.StopValidateGrid = False
        Me.grd3.TabIndex = 6
        Me.grd3.Zoom = 1.0!
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 3
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 780.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.CtlDataNavigate3, 1, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(0, 400)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(1022, 41)
        Me.TableLayoutPanel11.TabIndex = 13
        '
        'CtlDataNavigate3
        '
        Me.CtlDataNavigate3.CurPageIndex = 1
        Me.CtlDataNavigate3.DateRangeButtonIdx = 0
        Me.CtlDataNavigate3.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate3.HasDateRangeLtd = True
        Me.CtlDataNavigate3.Location = New System.Drawing.Point(125, 12)
        Me.CtlDataNavigate3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate3.Name = "CtlDataNavigate3"
        Me.CtlDataNavigate3.PageRecCountVisible = True
        Me.CtlDataNavigate3.Size = New System.Drawing.Size(772, 26)
        Me.CtlDataNavigate3.TabIndex = 4
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.grd4)
        Me.TabPage4.Controls.Add(Me.xxxxxx)
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "礼品兑换"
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
        Me.grd4.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd4.GridID = "NetGrid2"
        Me.grd4.ImageList = Nothing
        Me.grd4.Location = New System.Drawing.Point(0, 0)
        Me.grd4.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd4.Name = "grd4"
        Me.grd4.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd4.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd4.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd4.ShowTreeLines = False
        Me.grd4.ShowTreeNodeImage = False
        Me.grd4.Size = New System.Drawing.Size(1022, 400)
        Me.grd4.StopValidateGrid = False
        Me.grd4.TabIndex = 6
        Me.grd4.Zoom = 1.0!
        '
        'xxxxxx
        '
        Me.xxxxxx.ColumnCount = 3
        Me.xxxxxx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.xxxxxx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 780.0!))
        Me.xxxxxx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.xxxxxx.Controls.Add(Me.CtlDataNavigate4, 1, 0)
        Me.xxxxxx.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.xxxxxx.Location = New System.Drawing.Point(0, 400)
        Me.xxxxxx.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.xxxxxx.Name = "xxxxxx"
        Me.xxxxxx.RowCount = 1
        Me.xxxxxx.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.xxxxxx.Size = New System.Drawing.Size(1022, 41)
        Me.xxxxxx.TabIndex = 13
        '
        'CtlDataNavigate4
        '
        Me.CtlDataNavigate4.CurPageIndex = 1
        Me.CtlDataNavigate4.DateRangeButtonIdx = 0
        Me.CtlDataNavigate4.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate4.HasDateRangeLtd = True
        Me.CtlDataNavigate4.Location = New System.Drawing.Point(125, 12)
        Me.CtlDataNavigate4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate4.Name = "CtlDataNavigate4"
        Me.CtlDataNavigate4.PageRecCountVisible = True
        Me.CtlDataNavigate4.Size = New System.Drawing.Size(772, 26)
        Me.CtlDataNavigate4.TabIndex = 4
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.grd5)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel14)
        Me.TabPage5.Location = New System.Drawing.Point(4, 23)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage5.TabIndex = 11
        Me.TabPage5.Text = "储值变动"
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
        Me.grd5.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd5.GridID = "NetGrid2"
        Me.grd5.ImageList = Nothing
        Me.grd5.Location = New System.Drawing.Point(0, 0)
        Me.grd5.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd5.Name = "grd5"
        Me.grd5.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd5.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd5.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd5.ShowTreeLines = False
        Me.grd5.ShowTreeNodeImage = False
        Me.grd5.Size = New System.Drawing.Size(1022, 400)
        Me.grd5.StopValidateGrid = False
        Me.grd5.TabIndex = 14
        Me.grd5.Zoom = 1.0!
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 3
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 780.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.CtlDataNavigate5, 1, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(0, 400)
        Me.TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(1022, 41)
        Me.TableLayoutPanel14.TabIndex = 15
        '
        'CtlDataNavigate5
        '
        Me.CtlDataNavigate5.CurPageIndex = 1
        Me.CtlDataNavigate5.DateRangeButtonIdx = 0
        Me.CtlDataNavigate5.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate5.HasDateRangeLtd = True
        Me.CtlDataNavigate5.Location = New System.Drawing.Point(125, 12)
        Me.CtlDataNavigate5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate5.Name = "CtlDataNavigate5"
        Me.CtlDataNavigate5.PageRecCountVisible = True
        Me.CtlDataNavigate5.Size = New System.Drawing.Size(772, 26)
        Me.CtlDataNavigate5.TabIndex = 4
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.grd6)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel12)
        Me.TabPage6.Location = New System.Drawing.Point(4, 23)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage6.TabIndex = 8
        Me.TabPage6.Text = "充次记录"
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
        Me.grd6.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd6.GridID = "NetGrid2"
        Me.grd6.ImageList = Nothing
        Me.grd6.Location = New System.Drawing.Point(0, 0)
        Me.grd6.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd6.Name = "grd6"
        Me.grd6.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd6.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd6.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd6.ShowTreeLines = False
        Me.grd6.ShowTreeNodeImage = False
        Me.grd6.Size = New System.Drawing.Size(1022, 400)
        Me.grd6.StopValidateGrid = False
        Me.grd6.TabIndex = 7
        Me.grd6.Zoom = 1.0!
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 3
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 780.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.CtlDataNavigate6, 1, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(0, 400)
        Me.TableLayoutPanel12.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(1022, 41)
        Me.TableLayoutPanel12.TabIndex = 14
        '
        'CtlDataNavigate6
        '
        Me.CtlDataNavigate6.CurPageIndex = 1
        Me.CtlDataNavigate6.DateRangeButtonIdx = 0
        Me.CtlDataNavigate6.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate6.HasDateRangeLtd = True
        Me.CtlDataNavigate6.Location = New System.Drawing.Point(125, 12)
        Me.CtlDataNavigate6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate6.Name = "CtlDataNavigate6"
        Me.CtlDataNavigate6.PageRecCountVisible = True
        Me.CtlDataNavigate6.Size = New System.Drawing.Size(772, 26)
        Me.CtlDataNavigate6.TabIndex = 4
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.grd7)
        Me.TabPage7.Controls.Add(Me.TableLayoutPanel17)
        Me.TabPage7.Location = New System.Drawing.Point(4, 23)
        Me.TabPage7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "会员下线"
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
        Me.grd7.Location = New System.Drawing.Point(0, 37)
        Me.grd7.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd7.Name = "grd7"
        Me.grd7.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd7.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd7.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd7.ShowTreeLines = False
        Me.grd7.ShowTreeNodeImage = False
        Me.grd7.Size = New System.Drawing.Size(1022, 404)
        Me.grd7.StopValidateGrid = False
        Me.grd7.TabIndex = 24
        Me.grd7.Zoom = 1.0!
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 4
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 317.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 121.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.btnRefresh, 3, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.txtOrderDateTo7, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.txtOrderDateFrom7, 1, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.CtlDateRange7, 0, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel17.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(1022, 37)
        Me.TableLayoutPanel17.TabIndex = 23
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(905, 3)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(107, 29)
        Me.btnRefresh.TabIndex = 27
        Me.btnRefresh.Text = "刷新"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'txtOrderDateTo7
        '
        Me.txtOrderDateTo7.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo7.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo7.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateTo7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo7.EditorAutoSize = True
        Me.txtOrderDateTo7.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo7.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo7.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo7.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo7.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo7.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo7.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo7.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo7.EditorLocked = False
        Me.txtOrderDateTo7.EditorMultiLine = False
        Me.txtOrderDateTo7.EditorText = ""
        Me.txtOrderDateTo7.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo7.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo7.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateTo7.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo7.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo7.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo7.LabelText = "至："
        Me.txtOrderDateTo7.LabelVisible = True
        Me.txtOrderDateTo7.LabelWidth = 70
        Me.txtOrderDateTo7.Location = New System.Drawing.Point(614, 3)
        Me.txtOrderDateTo7.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtOrderDateTo7.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo7.MarkText = ""
        Me.txtOrderDateTo7.MarkWidth = 9
        Me.txtOrderDateTo7.MaxLength = 0
        Me.txtOrderDateTo7.MaxValue = 0!
        Me.txtOrderDateTo7.MinValue = 0!
        Me.txtOrderDateTo7.Name = "txtOrderDateTo7"
        Me.txtOrderDateTo7.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo7.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo7.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo7.NoteLeftIndent = 2
        Me.txtOrderDateTo7.NoteText = "Note"
        Me.txtOrderDateTo7.NoteVisible = False
        Me.txtOrderDateTo7.NoteWidth = 50
        Me.txtOrderDateTo7.Size = New System.Drawing.Size(282, 33)
        Me.txtOrderDateTo7.TabIndex = 20
        Me.txtOrderDateTo7.TextFormat = ""
        Me.txtOrderDateTo7.TextMultiLine = False
        Me.txtOrderDateTo7.TextWidth = 200
        '
        'txtOrderDateFrom7
        '
        Me.txtOrderDateFrom7.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom7.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom7.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateFrom7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom7.EditorAutoSize = True
        Me.txtOrderDateFrom7.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom7.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom7.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom7.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom7.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom7.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom7.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom7.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom7.EditorLocked = False
        Me.txtOrderDateFrom7.EditorMultiLine = False
        Me.txtOrderDateFrom7.EditorText = ""
        Me.txtOrderDateFrom7.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom7.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom7.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateFrom7.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom7.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom7.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom7.LabelText = "消费日期："
        Me.txtOrderDateFrom7.LabelVisible = True
        Me.txtOrderDateFrom7.LabelWidth = 70
        Me.txtOrderDateFrom7.Location = New System.Drawing.Point(322, 3)
        Me.txtOrderDateFrom7.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtOrderDateFrom7.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom7.MarkText = ""
        Me.txtOrderDateFrom7.MarkWidth = 9
        Me.txtOrderDateFrom7.MaxLength = 0
        Me.txtOrderDateFrom7.MaxValue = 0!
        Me.txtOrderDateFrom7.MinValue = 0!
        Me.txtOrderDateFrom7.Name = "txtOrderDateFrom7"
        Me.txtOrderDateFrom7.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom7.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom7.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom7.NoteLeftIndent = 2
        Me.txtOrderDateFrom7.NoteText = "Note"
        Me.txtOrderDateFrom7.NoteVisible = False
        Me.txtOrderDateFrom7.NoteWidth = 50
        Me.txtOrderDateFrom7.Size = New System.Drawing.Size(282, 33)
        Me.txtOrderDateFrom7.TabIndex = 19
        Me.txtOrderDateFrom7.TextFormat = ""
        Me.txtOrderDateFrom7.TextMultiLine = False
        Me.txtOrderDateFrom7.TextWidth = 200
        '
        'CtlDateRange7
        '
        Me.CtlDateRange7.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.CustomRange
        Me.CtlDateRange7.CurMonthKey = 0
        Me.CtlDateRange7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange7.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange7.Name = "CtlDateRange7"
        Me.CtlDateRange7.ShowItemToolTips = False
        Me.CtlDateRange7.Size = New System.Drawing.Size(317, 26)
        Me.CtlDateRange7.TabIndex = 23
        Me.CtlDateRange7.Text = "CtlDateRange1"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.grd8)
        Me.TabPage8.Controls.Add(Me.TableLayoutPanel9)
        Me.TabPage8.Location = New System.Drawing.Point(4, 23)
        Me.TabPage8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "来电记录"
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
        Me.grd8.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd8.GridID = "NetGrid2"
        Me.grd8.ImageList = Nothing
        Me.grd8.Location = New System.Drawing.Point(0, 0)
        Me.grd8.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd8.Name = "grd8"
        Me.grd8.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd8.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd8.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd8.ShowTreeLines = False
        Me.grd8.ShowTreeNodeImage = False
        Me.grd8.Size = New System.Drawing.Size(1022, 400)
        Me.grd8.StopValidateGrid = False
        Me.grd8.TabIndex = 16
        Me.grd8.Zoom = 1.0!
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 3
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 780.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.CtlDataNavigate8, 1, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 400)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(1022, 41)
        Me.TableLayoutPanel9.TabIndex = 17
        '
        'CtlDataNavigate8
        '
        Me.CtlDataNavigate8.CurPageIndex = 1
        Me.CtlDataNavigate8.DateRangeButtonIdx = 0
        Me.CtlDataNavigate8.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate8.HasDateRangeLtd = True
        Me.CtlDataNavigate8.Location = New System.Drawing.Point(125, 12)
        Me.CtlDataNavigate8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate8.Name = "CtlDataNavigate8"
        Me.CtlDataNavigate8.PageRecCountVisible = True
        Me.CtlDataNavigate8.Size = New System.Drawing.Size(772, 26)
        Me.CtlDataNavigate8.TabIndex = 4
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.grd9)
        Me.TabPage9.Controls.Add(Me.TableLayoutPanel15)
        Me.TabPage9.Location = New System.Drawing.Point(4, 23)
        Me.TabPage9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage9.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage9.TabIndex = 12
        Me.TabPage9.Text = "投资理财"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'grd9
        '
        Me.grd9.AllowDrop = True
        Me.grd9.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd9.CurrentColumnIndex = -1
        Me.grd9.CurrentRowIndex = -1
        Me.grd9.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd9.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd9.EnableTreeView = False
        Me.grd9.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd9.GridID = "NetGrid2"
        Me.grd9.ImageList = Nothing
        Me.grd9.Location = New System.Drawing.Point(4, 3)
        Me.grd9.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd9.Name = "grd9"
        Me.grd9.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd9.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd9.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd9.ShowTreeLines = False
        Me.grd9.ShowTreeNodeImage = False
        Me.grd9.Size = New System.Drawing.Size(1014, 394)
        Me.grd9.StopValidateGrid = False
        Me.grd9.TabIndex = 19
        Me.grd9.Zoom = 1.0!
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 3
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 780.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.CtlDataNavigate9, 1, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(4, 397)
        Me.TableLayoutPanel15.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(1014, 41)
        Me.TableLayoutPanel15.TabIndex = 18
        '
        'CtlDataNavigate9
        '
        Me.CtlDataNavigate9.CurPageIndex = 1
        Me.CtlDataNavigate9.DateRangeButtonIdx = 0
        Me.CtlDataNavigate9.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate9.HasDateRangeLtd = True
        Me.CtlDataNavigate9.Location = New System.Drawing.Point(121, 12)
        Me.CtlDataNavigate9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate9.Name = "CtlDataNavigate9"
        Me.CtlDataNavigate9.PageRecCountVisible = True
        Me.CtlDataNavigate9.Size = New System.Drawing.Size(772, 26)
        Me.CtlDataNavigate9.TabIndex = 4
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.grd10)
        Me.TabPage10.Controls.Add(Me.TableLayoutPanel16)
        Me.TabPage10.Location = New System.Drawing.Point(4, 23)
        Me.TabPage10.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(1022, 441)
        Me.TabPage10.TabIndex = 13
        Me.TabPage10.Text = "已结算理财"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'grd10
        '
        Me.grd10.AllowDrop = True
        Me.grd10.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd10.CurrentColumnIndex = -1
        Me.grd10.CurrentRowIndex = -1
        Me.grd10.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd10.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd10.EnableTreeView = False
        Me.grd10.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd10.GridID = "NetGrid2"
        Me.grd10.ImageList = Nothing
        Me.grd10.Location = New System.Drawing.Point(0, 0)
        Me.grd10.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd10.Name = "grd10"
        Me.grd10.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd10.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd10.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd10.ShowTreeLines = False
        Me.grd10.ShowTreeNodeImage = False
        Me.grd10.Size = New System.Drawing.Size(1022, 400)
        Me.grd10.StopValidateGrid = False
        Me.grd10.TabIndex = 19
        Me.grd10.Zoom = 1.0!
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 3
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 780.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.CtlDataNavigate10, 1, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 400)
        Me.TableLayoutPanel16.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(1022, 41)
        Me.TableLayoutPanel16.TabIndex = 18
        '
        'CtlDataNavigate10
        '
        Me.CtlDataNavigate10.CurPageIndex = 1
        Me.CtlDataNavigate10.DateRangeButtonIdx = 0
        Me.CtlDataNavigate10.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate10.HasDateRangeLtd = True
        Me.CtlDataNavigate10.Location = New System.Drawing.Point(125, 12)
        Me.CtlDataNavigate10.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate10.Name = "CtlDataNavigate10"
        Me.CtlDataNavigate10.PageRecCountVisible = True
        Me.CtlDataNavigate10.Size = New System.Drawing.Size(772, 26)
        Me.CtlDataNavigate10.TabIndex = 4
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'lvRightMenus
        '
        Me.lvRightMenus.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvRightMenus.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvRightMenus.LabelWrap = False
        Me.lvRightMenus.Location = New System.Drawing.Point(0, 29)
        Me.lvRightMenus.Margin = New System.Windows.Forms.Padding(1)
        Me.lvRightMenus.MultiSelect = False
        Me.lvRightMenus.Name = "lvRightMenus"
        Me.lvRightMenus.Scrollable = False
        Me.lvRightMenus.ShowGroups = False
        Me.lvRightMenus.Size = New System.Drawing.Size(1030, 155)
        Me.lvRightMenus.TabIndex = 6
        Me.lvRightMenus.UseCompatibleStateImageBehavior = False
        '
        'CtlToolBarTop
        '
        Me.CtlToolBarTop.BackColor = System.Drawing.Color.Transparent
        Me.CtlToolBarTop.ButtonImageSizeType = VIPCardLibrary.Enums.lbeButtonImageSizeType.Image16
        Me.CtlToolBarTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBarTop.Location = New System.Drawing.Point(0, 0)
        Me.CtlToolBarTop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlToolBarTop.Name = "CtlToolBarTop"
        Me.CtlToolBarTop.Size = New System.Drawing.Size(1030, 29)
        Me.CtlToolBarTop.TabIndex = 3
        '
        'frmMemberInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1030, 652)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lvRightMenus)
        Me.Controls.Add(Me.CtlToolBarTop)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MinimizeBox = False
        Me.Name = "frmMemberInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "会员信息"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tpMbBase.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.xxxxxx.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
