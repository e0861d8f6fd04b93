Partial Class frmMemberSearchList
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnSaveAndSerch = New System.Windows.Forms.Button
        Me.btnOKAndClose = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanelTop = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.txtIntroducerCardNo = New lbDataAccessHelper.lbnDataAccess.CtlSearch
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.txtAddressLine1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMemberName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMobilePhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtEmailAddress = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtState = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMemberGradeID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtSex = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtBirthdayCalc = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQQ = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.tabPageExpand = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanelMid = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanelMid2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtCut_Off_DateDaysTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredValueAmountTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredValueAmountFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtConsumedCountFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtConsumedCountTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtRegisterDateFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtConsumedAmountTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredScoreQtyFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtRegisterDateTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtConsumedAmountFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredScoreQtyTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCut_Off_DateDaysFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtRegisterDateRecent = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtUnConsumedDays = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grd = New beldeLio.NetGrid
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanelTop.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanelMid.SuspendLayout()
        Me.TableLayoutPanelMid2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnReset, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveAndSerch, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOKAndClose, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 460)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(743, 40)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnOK.Location = New System.Drawing.Point(152, 1)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(1)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 31)
        Me.btnOK.TabIndex = 100
        Me.btnOK.Text = "搜索"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCancel.Location = New System.Drawing.Point(512, 1)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(1)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 31)
        Me.btnCancel.TabIndex = 104
        Me.btnCancel.Text = "退出"
        '
        'btnReset
        '
        Me.btnReset.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnReset.Location = New System.Drawing.Point(432, 1)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(1)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(78, 31)
        Me.btnReset.TabIndex = 103
        Me.btnReset.Text = "重置"
        '
        'btnSaveAndSerch
        '
        Me.btnSaveAndSerch.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSaveAndSerch.Location = New System.Drawing.Point(332, 1)
        Me.btnSaveAndSerch.Margin = New System.Windows.Forms.Padding(1)
        Me.btnSaveAndSerch.Name = "btnSaveAndSerch"
        Me.btnSaveAndSerch.Size = New System.Drawing.Size(98, 31)
        Me.btnSaveAndSerch.TabIndex = 102
        Me.btnSaveAndSerch.Text = "保存并搜索"
        '
        'btnOKAndClose
        '
        Me.btnOKAndClose.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnOKAndClose.Location = New System.Drawing.Point(232, 1)
        Me.btnOKAndClose.Margin = New System.Windows.Forms.Padding(1)
        Me.btnOKAndClose.Name = "btnOKAndClose"
        Me.btnOKAndClose.Size = New System.Drawing.Size(98, 31)
        Me.btnOKAndClose.TabIndex = 101
        Me.btnOKAndClose.Text = "搜索并关闭"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(743, 460)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(735, 434)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "搜索条件"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl2, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 415.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(729, 428)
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
        Me.TabControl2.Size = New System.Drawing.Size(723, 422)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtUnConsumedDays)
        Me.TabPage3.Controls.Add(Me.txtRegisterDateRecent)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanelTop)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(715, 396)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "基本信息"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelTop
        '
        Me.TableLayoutPanelTop.ColumnCount = 2
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanelTop.Controls.Add(Me.TableLayoutPanel7, 1, 4)
        Me.TableLayoutPanelTop.Controls.Add(Me.TableLayoutPanel5, 1, 1)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtCardNo, 0, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtPhoneNo, 1, 6)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtMemberName, 1, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtMobilePhoneNo, 0, 6)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtEmailAddress, 0, 2)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtState, 1, 5)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtMemberGradeID, 0, 1)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtSex, 0, 5)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtAddressLine4, 1, 2)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtShopID, 0, 4)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtBirthdayCalc, 0, 3)
        Me.TableLayoutPanelTop.Controls.Add(Me.txtQQ, 1, 3)
        Me.TableLayoutPanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelTop.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanelTop.Name = "TableLayoutPanelTop"
        Me.TableLayoutPanelTop.RowCount = 7
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelTop.Size = New System.Drawing.Size(709, 218)
        Me.TableLayoutPanelTop.TabIndex = 174
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.txtIntroducerCardNo, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(284, 121)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(424, 32)
        Me.TableLayoutPanel7.TabIndex = 176
        '
        'txtIntroducerCardNo
        '
        Me.txtIntroducerCardNo.BackColor = System.Drawing.Color.White
        Me.txtIntroducerCardNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIntroducerCardNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtIntroducerCardNo.Key = Nothing
        Me.txtIntroducerCardNo.Location = New System.Drawing.Point(94, 3)
        Me.txtIntroducerCardNo.MaxLength = 32767
        Me.txtIntroducerCardNo.Name = "txtIntroducerCardNo"
        Me.txtIntroducerCardNo.Size = New System.Drawing.Size(327, 26)
        Me.txtIntroducerCardNo.TabIndex = 10
        Me.txtIntroducerCardNo.VisibleOfHistoryButton = False
        Me.txtIntroducerCardNo.VisibleOfSearchButton = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 27)
        Me.Label1.TabIndex = 163
        Me.Label1.Text = "  推荐人："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.txtAddressLine1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtAddressLine2, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtAddressLine3, 2, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(284, 31)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(424, 28)
        Me.TableLayoutPanel5.TabIndex = 7
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtAddressLine1.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtAddressLine1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAddressLine1.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.EditorLocked = False
        Me.txtAddressLine1.EditorMultiLine = False
        Me.txtAddressLine1.EditorText = ""
        Me.txtAddressLine1.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtAddressLine1.EditorValue = ""
        Me.txtAddressLine1.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtAddressLine1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.LabelText = "txtAddressLine1"
        Me.txtAddressLine1.LabelVisible = True
        Me.txtAddressLine1.LabelWidth = 80
        Me.txtAddressLine1.Location = New System.Drawing.Point(1, 1)
        Me.txtAddressLine1.Margin = New System.Windows.Forms.Padding(1)
        Me.txtAddressLine1.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine1.MarkText = ""
        Me.txtAddressLine1.MarkWidth = 9
        Me.txtAddressLine1.MaxLength = 0
        Me.txtAddressLine1.MaxValue = 0
        Me.txtAddressLine1.MinValue = 0
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.NoteLeftIndent = 2
        Me.txtAddressLine1.NoteText = ""
        Me.txtAddressLine1.NoteVisible = False
        Me.txtAddressLine1.NoteWidth = 50
        Me.txtAddressLine1.Size = New System.Drawing.Size(222, 26)
        Me.txtAddressLine1.TabIndex = 3
        Me.txtAddressLine1.TextFormat = ""
        Me.txtAddressLine1.TextMultiLine = False
        Me.txtAddressLine1.TextWidth = 200
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtAddressLine2.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtAddressLine2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAddressLine2.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.EditorLocked = False
        Me.txtAddressLine2.EditorMultiLine = False
        Me.txtAddressLine2.EditorText = ""
        Me.txtAddressLine2.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtAddressLine2.EditorValue = ""
        Me.txtAddressLine2.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtAddressLine2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.LabelText = "txtAddressLine2"
        Me.txtAddressLine2.LabelVisible = False
        Me.txtAddressLine2.LabelWidth = 80
        Me.txtAddressLine2.Location = New System.Drawing.Point(225, 1)
        Me.txtAddressLine2.Margin = New System.Windows.Forms.Padding(1)
        Me.txtAddressLine2.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine2.MarkText = ""
        Me.txtAddressLine2.MarkWidth = 9
        Me.txtAddressLine2.MaxLength = 0
        Me.txtAddressLine2.MaxValue = 0
        Me.txtAddressLine2.MinValue = 0
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.NoteLeftIndent = 2
        Me.txtAddressLine2.NoteText = ""
        Me.txtAddressLine2.NoteVisible = False
        Me.txtAddressLine2.NoteWidth = 50
        Me.txtAddressLine2.Size = New System.Drawing.Size(98, 26)
        Me.txtAddressLine2.TabIndex = 4
        Me.txtAddressLine2.TextFormat = ""
        Me.txtAddressLine2.TextMultiLine = False
        Me.txtAddressLine2.TextWidth = 200
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtAddressLine3.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtAddressLine3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAddressLine3.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.EditorLocked = False
        Me.txtAddressLine3.EditorMultiLine = False
        Me.txtAddressLine3.EditorText = ""
        Me.txtAddressLine3.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtAddressLine3.EditorValue = ""
        Me.txtAddressLine3.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtAddressLine3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.LabelText = "txtAddressLine3"
        Me.txtAddressLine3.LabelVisible = False
        Me.txtAddressLine3.LabelWidth = 80
        Me.txtAddressLine3.Location = New System.Drawing.Point(325, 1)
        Me.txtAddressLine3.Margin = New System.Windows.Forms.Padding(1)
        Me.txtAddressLine3.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine3.MarkText = ""
        Me.txtAddressLine3.MarkWidth = 9
        Me.txtAddressLine3.MaxLength = 0
        Me.txtAddressLine3.MaxValue = 0
        Me.txtAddressLine3.MinValue = 0
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.NoteLeftIndent = 2
        Me.txtAddressLine3.NoteText = ""
        Me.txtAddressLine3.NoteVisible = False
        Me.txtAddressLine3.NoteWidth = 50
        Me.txtAddressLine3.Size = New System.Drawing.Size(98, 26)
        Me.txtAddressLine3.TabIndex = 5
        Me.txtAddressLine3.TextFormat = ""
        Me.txtAddressLine3.TextMultiLine = False
        Me.txtAddressLine3.TextWidth = 200
        '
        'txtCardNo
        '
        Me.txtCardNo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtCardNo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtCardNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo.EditorLocked = False
        Me.txtCardNo.EditorMultiLine = False
        Me.txtCardNo.EditorText = ""
        Me.txtCardNo.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtCardNo.EditorValue = ""
        Me.txtCardNo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo.LabelText = "txtCardNo"
        Me.txtCardNo.LabelVisible = True
        Me.txtCardNo.LabelWidth = 80
        Me.txtCardNo.Location = New System.Drawing.Point(1, 1)
        Me.txtCardNo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo.MarkText = ""
        Me.txtCardNo.MarkWidth = 9
        Me.txtCardNo.MaxLength = 0
        Me.txtCardNo.MaxValue = 0
        Me.txtCardNo.MinValue = 0
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo.NoteLeftIndent = 2
        Me.txtCardNo.NoteText = ""
        Me.txtCardNo.NoteVisible = False
        Me.txtCardNo.NoteWidth = 50
        Me.txtCardNo.Size = New System.Drawing.Size(281, 28)
        Me.txtCardNo.TabIndex = 0
        Me.txtCardNo.TextFormat = ""
        Me.txtCardNo.TextMultiLine = False
        Me.txtCardNo.TextWidth = 200
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtPhoneNo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtPhoneNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPhoneNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.EditorLocked = False
        Me.txtPhoneNo.EditorMultiLine = False
        Me.txtPhoneNo.EditorText = ""
        Me.txtPhoneNo.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtPhoneNo.EditorValue = ""
        Me.txtPhoneNo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtPhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.LabelText = "txtPhoneNo"
        Me.txtPhoneNo.LabelVisible = True
        Me.txtPhoneNo.LabelWidth = 80
        Me.txtPhoneNo.Location = New System.Drawing.Point(284, 185)
        Me.txtPhoneNo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtPhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtPhoneNo.MarkText = ""
        Me.txtPhoneNo.MarkWidth = 9
        Me.txtPhoneNo.MaxLength = 0
        Me.txtPhoneNo.MaxValue = 0
        Me.txtPhoneNo.MinValue = 0
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.NoteLeftIndent = 2
        Me.txtPhoneNo.NoteText = ""
        Me.txtPhoneNo.NoteVisible = False
        Me.txtPhoneNo.NoteWidth = 50
        Me.txtPhoneNo.Size = New System.Drawing.Size(424, 32)
        Me.txtPhoneNo.TabIndex = 14
        Me.txtPhoneNo.TextFormat = ""
        Me.txtPhoneNo.TextMultiLine = False
        Me.txtPhoneNo.TextWidth = 200
        '
        'txtMemberName
        '
        Me.txtMemberName.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtMemberName.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtMemberName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemberName.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberName.EditorLocked = False
        Me.txtMemberName.EditorMultiLine = False
        Me.txtMemberName.EditorText = ""
        Me.txtMemberName.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtMemberName.EditorValue = ""
        Me.txtMemberName.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtMemberName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberName.LabelText = "txtMemberName"
        Me.txtMemberName.LabelVisible = True
        Me.txtMemberName.LabelWidth = 80
        Me.txtMemberName.Location = New System.Drawing.Point(284, 1)
        Me.txtMemberName.Margin = New System.Windows.Forms.Padding(1)
        Me.txtMemberName.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberName.MarkText = ""
        Me.txtMemberName.MarkWidth = 9
        Me.txtMemberName.MaxLength = 0
        Me.txtMemberName.MaxValue = 0
        Me.txtMemberName.MinValue = 0
        Me.txtMemberName.Name = "txtMemberName"
        Me.txtMemberName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberName.NoteLeftIndent = 2
        Me.txtMemberName.NoteText = ""
        Me.txtMemberName.NoteVisible = False
        Me.txtMemberName.NoteWidth = 50
        Me.txtMemberName.Size = New System.Drawing.Size(424, 28)
        Me.txtMemberName.TabIndex = 1
        Me.txtMemberName.TextFormat = ""
        Me.txtMemberName.TextMultiLine = False
        Me.txtMemberName.TextWidth = 200
        '
        'txtMobilePhoneNo
        '
        Me.txtMobilePhoneNo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtMobilePhoneNo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtMobilePhoneNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMobilePhoneNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.EditorLocked = False
        Me.txtMobilePhoneNo.EditorMultiLine = False
        Me.txtMobilePhoneNo.EditorText = ""
        Me.txtMobilePhoneNo.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtMobilePhoneNo.EditorValue = ""
        Me.txtMobilePhoneNo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtMobilePhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMobilePhoneNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.LabelText = "txtMobilePhoneNo"
        Me.txtMobilePhoneNo.LabelVisible = True
        Me.txtMobilePhoneNo.LabelWidth = 80
        Me.txtMobilePhoneNo.Location = New System.Drawing.Point(1, 185)
        Me.txtMobilePhoneNo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtMobilePhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtMobilePhoneNo.MarkText = ""
        Me.txtMobilePhoneNo.MarkWidth = 9
        Me.txtMobilePhoneNo.MaxLength = 0
        Me.txtMobilePhoneNo.MaxValue = 0
        Me.txtMobilePhoneNo.MinValue = 0
        Me.txtMobilePhoneNo.Name = "txtMobilePhoneNo"
        Me.txtMobilePhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMobilePhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.NoteLeftIndent = 2
        Me.txtMobilePhoneNo.NoteText = ""
        Me.txtMobilePhoneNo.NoteVisible = False
        Me.txtMobilePhoneNo.NoteWidth = 50
        Me.txtMobilePhoneNo.Size = New System.Drawing.Size(281, 32)
        Me.txtMobilePhoneNo.TabIndex = 13
        Me.txtMobilePhoneNo.TextFormat = ""
        Me.txtMobilePhoneNo.TextMultiLine = False
        Me.txtMobilePhoneNo.TextWidth = 200
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtEmailAddress.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtEmailAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEmailAddress.EditorForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.EditorLocked = False
        Me.txtEmailAddress.EditorMultiLine = False
        Me.txtEmailAddress.EditorText = ""
        Me.txtEmailAddress.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtEmailAddress.EditorValue = ""
        Me.txtEmailAddress.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtEmailAddress.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEmailAddress.LabelForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.LabelText = "txtEmailAddress"
        Me.txtEmailAddress.LabelVisible = True
        Me.txtEmailAddress.LabelWidth = 80
        Me.txtEmailAddress.Location = New System.Drawing.Point(1, 61)
        Me.txtEmailAddress.Margin = New System.Windows.Forms.Padding(1)
        Me.txtEmailAddress.MarkForeColor = System.Drawing.Color.Red
        Me.txtEmailAddress.MarkText = ""
        Me.txtEmailAddress.MarkWidth = 9
        Me.txtEmailAddress.MaxLength = 0
        Me.txtEmailAddress.MaxValue = 0
        Me.txtEmailAddress.MinValue = 0
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEmailAddress.NoteForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.NoteLeftIndent = 2
        Me.txtEmailAddress.NoteText = ""
        Me.txtEmailAddress.NoteVisible = False
        Me.txtEmailAddress.NoteWidth = 50
        Me.txtEmailAddress.Size = New System.Drawing.Size(281, 28)
        Me.txtEmailAddress.TabIndex = 171
        Me.txtEmailAddress.TextFormat = ""
        Me.txtEmailAddress.TextMultiLine = False
        Me.txtEmailAddress.TextWidth = 200
        '
        'txtState
        '
        Me.txtState.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtState.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtState.EditorForeColor = System.Drawing.Color.Black
        Me.txtState.EditorLocked = False
        Me.txtState.EditorMultiLine = False
        Me.txtState.EditorText = ""
        Me.txtState.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtState.EditorValue = ""
        Me.txtState.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtState.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtState.LabelForeColor = System.Drawing.Color.Black
        Me.txtState.LabelText = "State"
        Me.txtState.LabelVisible = True
        Me.txtState.LabelWidth = 80
        Me.txtState.Location = New System.Drawing.Point(284, 155)
        Me.txtState.Margin = New System.Windows.Forms.Padding(1)
        Me.txtState.MarkForeColor = System.Drawing.Color.Red
        Me.txtState.MarkText = ""
        Me.txtState.MarkWidth = 9
        Me.txtState.MaxLength = 0
        Me.txtState.MaxValue = 0
        Me.txtState.MinValue = 0
        Me.txtState.Name = "txtState"
        Me.txtState.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtState.NoteForeColor = System.Drawing.Color.Black
        Me.txtState.NoteLeftIndent = 2
        Me.txtState.NoteText = ""
        Me.txtState.NoteVisible = False
        Me.txtState.NoteWidth = 50
        Me.txtState.Size = New System.Drawing.Size(424, 28)
        Me.txtState.TabIndex = 12
        Me.txtState.TextFormat = ""
        Me.txtState.TextMultiLine = False
        Me.txtState.TextWidth = 200
        '
        'txtMemberGradeID
        '
        Me.txtMemberGradeID.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtMemberGradeID.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtMemberGradeID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemberGradeID.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.EditorLocked = False
        Me.txtMemberGradeID.EditorMultiLine = False
        Me.txtMemberGradeID.EditorText = ""
        Me.txtMemberGradeID.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtMemberGradeID.EditorValue = ""
        Me.txtMemberGradeID.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtMemberGradeID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeID.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.LabelText = "txtMemberGradeID"
        Me.txtMemberGradeID.LabelVisible = True
        Me.txtMemberGradeID.LabelWidth = 80
        Me.txtMemberGradeID.Location = New System.Drawing.Point(1, 31)
        Me.txtMemberGradeID.Margin = New System.Windows.Forms.Padding(1)
        Me.txtMemberGradeID.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGradeID.MarkText = ""
        Me.txtMemberGradeID.MarkWidth = 9
        Me.txtMemberGradeID.MaxLength = 0
        Me.txtMemberGradeID.MaxValue = 0
        Me.txtMemberGradeID.MinValue = 0
        Me.txtMemberGradeID.Name = "txtMemberGradeID"
        Me.txtMemberGradeID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeID.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.NoteLeftIndent = 2
        Me.txtMemberGradeID.NoteText = ""
        Me.txtMemberGradeID.NoteVisible = False
        Me.txtMemberGradeID.NoteWidth = 50
        Me.txtMemberGradeID.Size = New System.Drawing.Size(281, 28)
        Me.txtMemberGradeID.TabIndex = 2
        Me.txtMemberGradeID.TextFormat = ""
        Me.txtMemberGradeID.TextMultiLine = False
        Me.txtMemberGradeID.TextWidth = 200
        '
        'txtSex
        '
        Me.txtSex.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtSex.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtSex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSex.EditorForeColor = System.Drawing.Color.Black
        Me.txtSex.EditorLocked = False
        Me.txtSex.EditorMultiLine = False
        Me.txtSex.EditorText = ""
        Me.txtSex.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtSex.EditorValue = ""
        Me.txtSex.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtSex.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSex.LabelForeColor = System.Drawing.Color.Black
        Me.txtSex.LabelText = "txtSex"
        Me.txtSex.LabelVisible = True
        Me.txtSex.LabelWidth = 80
        Me.txtSex.Location = New System.Drawing.Point(1, 155)
        Me.txtSex.Margin = New System.Windows.Forms.Padding(1)
        Me.txtSex.MarkForeColor = System.Drawing.Color.Red
        Me.txtSex.MarkText = ""
        Me.txtSex.MarkWidth = 9
        Me.txtSex.MaxLength = 0
        Me.txtSex.MaxValue = 0
        Me.txtSex.MinValue = 0
        Me.txtSex.Name = "txtSex"
        Me.txtSex.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSex.NoteForeColor = System.Drawing.Color.Black
        Me.txtSex.NoteLeftIndent = 2
        Me.txtSex.NoteText = ""
        Me.txtSex.NoteVisible = False
        Me.txtSex.NoteWidth = 50
        Me.txtSex.Size = New System.Drawing.Size(281, 28)
        Me.txtSex.TabIndex = 11
        Me.txtSex.TextFormat = ""
        Me.txtSex.TextMultiLine = False
        Me.txtSex.TextWidth = 200
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtAddressLine4.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtAddressLine4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAddressLine4.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.EditorLocked = False
        Me.txtAddressLine4.EditorMultiLine = False
        Me.txtAddressLine4.EditorText = ""
        Me.txtAddressLine4.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtAddressLine4.EditorValue = ""
        Me.txtAddressLine4.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtAddressLine4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.LabelText = "txtAddressLine4"
        Me.txtAddressLine4.LabelVisible = True
        Me.txtAddressLine4.LabelWidth = 80
        Me.txtAddressLine4.Location = New System.Drawing.Point(284, 61)
        Me.txtAddressLine4.Margin = New System.Windows.Forms.Padding(1)
        Me.txtAddressLine4.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine4.MarkText = ""
        Me.txtAddressLine4.MarkWidth = 9
        Me.txtAddressLine4.MaxLength = 0
        Me.txtAddressLine4.MaxValue = 0
        Me.txtAddressLine4.MinValue = 0
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.NoteLeftIndent = 2
        Me.txtAddressLine4.NoteText = ""
        Me.txtAddressLine4.NoteVisible = False
        Me.txtAddressLine4.NoteWidth = 50
        Me.txtAddressLine4.Size = New System.Drawing.Size(424, 28)
        Me.txtAddressLine4.TabIndex = 21
        Me.txtAddressLine4.TextFormat = ""
        Me.txtAddressLine4.TextMultiLine = False
        Me.txtAddressLine4.TextWidth = 200
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtShopID.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtShopID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorLocked = False
        Me.txtShopID.EditorMultiLine = False
        Me.txtShopID.EditorText = ""
        Me.txtShopID.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtShopID.EditorValue = ""
        Me.txtShopID.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID.LabelText = "ShopID"
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 80
        Me.txtShopID.Location = New System.Drawing.Point(1, 121)
        Me.txtShopID.Margin = New System.Windows.Forms.Padding(1)
        Me.txtShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID.MarkText = ""
        Me.txtShopID.MarkWidth = 9
        Me.txtShopID.MaxLength = 0
        Me.txtShopID.MaxValue = 0
        Me.txtShopID.MinValue = 0
        Me.txtShopID.Name = "txtShopID"
        Me.txtShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID.NoteLeftIndent = 2
        Me.txtShopID.NoteText = ""
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(281, 32)
        Me.txtShopID.TabIndex = 9
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtBirthdayCalc
        '
        Me.txtBirthdayCalc.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtBirthdayCalc.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtBirthdayCalc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBirthdayCalc.EditorForeColor = System.Drawing.Color.Black
        Me.txtBirthdayCalc.EditorLocked = False
        Me.txtBirthdayCalc.EditorMultiLine = False
        Me.txtBirthdayCalc.EditorText = ""
        Me.txtBirthdayCalc.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtBirthdayCalc.EditorValue = ""
        Me.txtBirthdayCalc.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtBirthdayCalc.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthdayCalc.LabelForeColor = System.Drawing.Color.Black
        Me.txtBirthdayCalc.LabelText = "txtBirthday"
        Me.txtBirthdayCalc.LabelVisible = True
        Me.txtBirthdayCalc.LabelWidth = 80
        Me.txtBirthdayCalc.Location = New System.Drawing.Point(1, 91)
        Me.txtBirthdayCalc.Margin = New System.Windows.Forms.Padding(1)
        Me.txtBirthdayCalc.MarkForeColor = System.Drawing.Color.Red
        Me.txtBirthdayCalc.MarkText = ""
        Me.txtBirthdayCalc.MarkWidth = 9
        Me.txtBirthdayCalc.MaxLength = 0
        Me.txtBirthdayCalc.MaxValue = 0
        Me.txtBirthdayCalc.MinValue = 0
        Me.txtBirthdayCalc.Name = "txtBirthdayCalc"
        Me.txtBirthdayCalc.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBirthdayCalc.NoteForeColor = System.Drawing.Color.Black
        Me.txtBirthdayCalc.NoteLeftIndent = 2
        Me.txtBirthdayCalc.NoteText = "天后(今天请填0)"
        Me.txtBirthdayCalc.NoteVisible = True
        Me.txtBirthdayCalc.NoteWidth = 100
        Me.txtBirthdayCalc.Size = New System.Drawing.Size(281, 28)
        Me.txtBirthdayCalc.TabIndex = 6
        Me.txtBirthdayCalc.TextFormat = ""
        Me.txtBirthdayCalc.TextMultiLine = False
        Me.txtBirthdayCalc.TextWidth = 200
        '
        'txtQQ
        '
        Me.txtQQ.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtQQ.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtQQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQQ.EditorForeColor = System.Drawing.Color.Black
        Me.txtQQ.EditorLocked = False
        Me.txtQQ.EditorMultiLine = False
        Me.txtQQ.EditorText = ""
        Me.txtQQ.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtQQ.EditorValue = ""
        Me.txtQQ.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtQQ.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQQ.LabelForeColor = System.Drawing.Color.Black
        Me.txtQQ.LabelText = "txtQQ"
        Me.txtQQ.LabelVisible = True
        Me.txtQQ.LabelWidth = 80
        Me.txtQQ.Location = New System.Drawing.Point(284, 91)
        Me.txtQQ.Margin = New System.Windows.Forms.Padding(1)
        Me.txtQQ.MarkForeColor = System.Drawing.Color.Red
        Me.txtQQ.MarkText = ""
        Me.txtQQ.MarkWidth = 9
        Me.txtQQ.MaxLength = 0
        Me.txtQQ.MaxValue = 0
        Me.txtQQ.MinValue = 0
        Me.txtQQ.Name = "txtQQ"
        Me.txtQQ.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQQ.NoteForeColor = System.Drawing.Color.Black
        Me.txtQQ.NoteLeftIndent = 2
        Me.txtQQ.NoteText = ""
        Me.txtQQ.NoteVisible = False
        Me.txtQQ.NoteWidth = 50
        Me.txtQQ.Size = New System.Drawing.Size(424, 28)
        Me.txtQQ.TabIndex = 15
        Me.txtQQ.TextFormat = ""
        Me.txtQQ.TextMultiLine = False
        Me.txtQQ.TextWidth = 200
        '
        'tabPageExpand
        '
        Me.tabPageExpand.Location = New System.Drawing.Point(4, 22)
        Me.tabPageExpand.Name = "tabPageExpand"
        Me.tabPageExpand.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageExpand.Size = New System.Drawing.Size(715, 556)
        Me.tabPageExpand.TabIndex = 1
        Me.tabPageExpand.Text = "扩展信息"
        Me.tabPageExpand.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanelMid)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 231)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(706, 121)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "消费信息"
        '
        'TableLayoutPanelMid
        '
        Me.TableLayoutPanelMid.ColumnCount = 1
        Me.TableLayoutPanelMid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMid.Controls.Add(Me.TableLayoutPanelMid2, 0, 0)
        Me.TableLayoutPanelMid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelMid.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanelMid.Name = "TableLayoutPanelMid"
        Me.TableLayoutPanelMid.RowCount = 1
        Me.TableLayoutPanelMid.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanelMid.Size = New System.Drawing.Size(700, 102)
        Me.TableLayoutPanelMid.TabIndex = 187
        '
        'TableLayoutPanelMid2
        '
        Me.TableLayoutPanelMid2.ColumnCount = 4
        Me.TableLayoutPanelMid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 208.0!))
        Me.TableLayoutPanelMid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.TableLayoutPanelMid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 148.0!))
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtCut_Off_DateDaysTo, 3, 1)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtStoredValueAmountTo, 1, 0)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtCut_Off_DateDaysFrom, 2, 1)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtStoredValueAmountFrom, 0, 0)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtConsumedCountFrom, 0, 2)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtConsumedCountTo, 1, 2)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtRegisterDateFrom, 0, 1)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtConsumedAmountTo, 3, 2)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtStoredScoreQtyFrom, 2, 0)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtRegisterDateTo, 1, 1)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtConsumedAmountFrom, 2, 2)
        Me.TableLayoutPanelMid2.Controls.Add(Me.txtStoredScoreQtyTo, 3, 0)
        Me.TableLayoutPanelMid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelMid2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanelMid2.Name = "TableLayoutPanelMid2"
        Me.TableLayoutPanelMid2.RowCount = 3
        Me.TableLayoutPanelMid2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelMid2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanelMid2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanelMid2.Size = New System.Drawing.Size(694, 96)
        Me.TableLayoutPanelMid2.TabIndex = 0
        '
        'txtCut_Off_DateDaysTo
        '
        Me.txtCut_Off_DateDaysTo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtCut_Off_DateDaysTo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtCut_Off_DateDaysTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCut_Off_DateDaysTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_DateDaysTo.EditorLocked = False
        Me.txtCut_Off_DateDaysTo.EditorMultiLine = False
        Me.txtCut_Off_DateDaysTo.EditorText = ""
        Me.txtCut_Off_DateDaysTo.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtCut_Off_DateDaysTo.EditorValue = ""
        Me.txtCut_Off_DateDaysTo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtCut_Off_DateDaysTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCut_Off_DateDaysTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_DateDaysTo.LabelText = "--"
        Me.txtCut_Off_DateDaysTo.LabelVisible = True
        Me.txtCut_Off_DateDaysTo.LabelWidth = 30
        Me.txtCut_Off_DateDaysTo.Location = New System.Drawing.Point(547, 31)
        Me.txtCut_Off_DateDaysTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtCut_Off_DateDaysTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtCut_Off_DateDaysTo.MarkText = ""
        Me.txtCut_Off_DateDaysTo.MarkWidth = 9
        Me.txtCut_Off_DateDaysTo.MaxLength = 0
        Me.txtCut_Off_DateDaysTo.MaxValue = 0
        Me.txtCut_Off_DateDaysTo.MinValue = 0
        Me.txtCut_Off_DateDaysTo.Name = "txtCut_Off_DateDaysTo"
        Me.txtCut_Off_DateDaysTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCut_Off_DateDaysTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_DateDaysTo.NoteLeftIndent = 2
        Me.txtCut_Off_DateDaysTo.NoteText = ""
        Me.txtCut_Off_DateDaysTo.NoteVisible = False
        Me.txtCut_Off_DateDaysTo.NoteWidth = 50
        Me.txtCut_Off_DateDaysTo.Size = New System.Drawing.Size(146, 28)
        Me.txtCut_Off_DateDaysTo.TabIndex = 104
        Me.txtCut_Off_DateDaysTo.TextFormat = ""
        Me.txtCut_Off_DateDaysTo.TextMultiLine = False
        Me.txtCut_Off_DateDaysTo.TextWidth = 200
        '
        'txtStoredValueAmountTo
        '
        Me.txtStoredValueAmountTo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtStoredValueAmountTo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtStoredValueAmountTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStoredValueAmountTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountTo.EditorLocked = False
        Me.txtStoredValueAmountTo.EditorMultiLine = False
        Me.txtStoredValueAmountTo.EditorText = ""
        Me.txtStoredValueAmountTo.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtStoredValueAmountTo.EditorValue = ""
        Me.txtStoredValueAmountTo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtStoredValueAmountTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountTo.LabelText = "--"
        Me.txtStoredValueAmountTo.LabelVisible = True
        Me.txtStoredValueAmountTo.LabelWidth = 30
        Me.txtStoredValueAmountTo.Location = New System.Drawing.Point(209, 1)
        Me.txtStoredValueAmountTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtStoredValueAmountTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmountTo.MarkText = ""
        Me.txtStoredValueAmountTo.MarkWidth = 9
        Me.txtStoredValueAmountTo.MaxLength = 0
        Me.txtStoredValueAmountTo.MaxValue = 0
        Me.txtStoredValueAmountTo.MinValue = 0
        Me.txtStoredValueAmountTo.Name = "txtStoredValueAmountTo"
        Me.txtStoredValueAmountTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountTo.NoteLeftIndent = 2
        Me.txtStoredValueAmountTo.NoteText = ""
        Me.txtStoredValueAmountTo.NoteVisible = False
        Me.txtStoredValueAmountTo.NoteWidth = 50
        Me.txtStoredValueAmountTo.Size = New System.Drawing.Size(154, 28)
        Me.txtStoredValueAmountTo.TabIndex = 18
        Me.txtStoredValueAmountTo.TextFormat = ""
        Me.txtStoredValueAmountTo.TextMultiLine = False
        Me.txtStoredValueAmountTo.TextWidth = 200
        '
        'txtStoredValueAmountFrom
        '
        Me.txtStoredValueAmountFrom.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtStoredValueAmountFrom.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtStoredValueAmountFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStoredValueAmountFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.EditorLocked = False
        Me.txtStoredValueAmountFrom.EditorMultiLine = False
        Me.txtStoredValueAmountFrom.EditorText = ""
        Me.txtStoredValueAmountFrom.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtStoredValueAmountFrom.EditorValue = ""
        Me.txtStoredValueAmountFrom.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtStoredValueAmountFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.LabelText = "可用储值："
        Me.txtStoredValueAmountFrom.LabelVisible = True
        Me.txtStoredValueAmountFrom.LabelWidth = 80
        Me.txtStoredValueAmountFrom.Location = New System.Drawing.Point(1, 1)
        Me.txtStoredValueAmountFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtStoredValueAmountFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmountFrom.MarkText = ""
        Me.txtStoredValueAmountFrom.MarkWidth = 9
        Me.txtStoredValueAmountFrom.MaxLength = 0
        Me.txtStoredValueAmountFrom.MaxValue = 0
        Me.txtStoredValueAmountFrom.MinValue = 0
        Me.txtStoredValueAmountFrom.Name = "txtStoredValueAmountFrom"
        Me.txtStoredValueAmountFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.NoteLeftIndent = 2
        Me.txtStoredValueAmountFrom.NoteText = ""
        Me.txtStoredValueAmountFrom.NoteVisible = False
        Me.txtStoredValueAmountFrom.NoteWidth = 50
        Me.txtStoredValueAmountFrom.Size = New System.Drawing.Size(206, 28)
        Me.txtStoredValueAmountFrom.TabIndex = 17
        Me.txtStoredValueAmountFrom.TextFormat = ""
        Me.txtStoredValueAmountFrom.TextMultiLine = False
        Me.txtStoredValueAmountFrom.TextWidth = 200
        '
        'txtConsumedCountFrom
        '
        Me.txtConsumedCountFrom.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtConsumedCountFrom.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtConsumedCountFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConsumedCountFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtConsumedCountFrom.EditorLocked = False
        Me.txtConsumedCountFrom.EditorMultiLine = False
        Me.txtConsumedCountFrom.EditorText = ""
        Me.txtConsumedCountFrom.EditorType = CType(3, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtConsumedCountFrom.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtConsumedCountFrom.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtConsumedCountFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConsumedCountFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtConsumedCountFrom.LabelText = "消费次数："
        Me.txtConsumedCountFrom.LabelVisible = True
        Me.txtConsumedCountFrom.LabelWidth = 80
        Me.txtConsumedCountFrom.Location = New System.Drawing.Point(1, 61)
        Me.txtConsumedCountFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtConsumedCountFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtConsumedCountFrom.MarkText = ""
        Me.txtConsumedCountFrom.MarkWidth = 9
        Me.txtConsumedCountFrom.MaxLength = 0
        Me.txtConsumedCountFrom.MaxValue = 0
        Me.txtConsumedCountFrom.MinValue = 0
        Me.txtConsumedCountFrom.Name = "txtConsumedCountFrom"
        Me.txtConsumedCountFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConsumedCountFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtConsumedCountFrom.NoteLeftIndent = 2
        Me.txtConsumedCountFrom.NoteText = ""
        Me.txtConsumedCountFrom.NoteVisible = False
        Me.txtConsumedCountFrom.NoteWidth = 50
        Me.txtConsumedCountFrom.Size = New System.Drawing.Size(206, 34)
        Me.txtConsumedCountFrom.TabIndex = 25
        Me.txtConsumedCountFrom.TextFormat = ""
        Me.txtConsumedCountFrom.TextMultiLine = False
        Me.txtConsumedCountFrom.TextWidth = 200
        '
        'txtConsumedCountTo
        '
        Me.txtConsumedCountTo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtConsumedCountTo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtConsumedCountTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConsumedCountTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtConsumedCountTo.EditorLocked = False
        Me.txtConsumedCountTo.EditorMultiLine = False
        Me.txtConsumedCountTo.EditorText = ""
        Me.txtConsumedCountTo.EditorType = CType(3, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtConsumedCountTo.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtConsumedCountTo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtConsumedCountTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConsumedCountTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtConsumedCountTo.LabelText = "--"
        Me.txtConsumedCountTo.LabelVisible = True
        Me.txtConsumedCountTo.LabelWidth = 30
        Me.txtConsumedCountTo.Location = New System.Drawing.Point(209, 61)
        Me.txtConsumedCountTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtConsumedCountTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtConsumedCountTo.MarkText = ""
        Me.txtConsumedCountTo.MarkWidth = 9
        Me.txtConsumedCountTo.MaxLength = 0
        Me.txtConsumedCountTo.MaxValue = 0
        Me.txtConsumedCountTo.MinValue = 0
        Me.txtConsumedCountTo.Name = "txtConsumedCountTo"
        Me.txtConsumedCountTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConsumedCountTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtConsumedCountTo.NoteLeftIndent = 2
        Me.txtConsumedCountTo.NoteText = ""
        Me.txtConsumedCountTo.NoteVisible = False
        Me.txtConsumedCountTo.NoteWidth = 50
        Me.txtConsumedCountTo.Size = New System.Drawing.Size(154, 34)
        Me.txtConsumedCountTo.TabIndex = 26
        Me.txtConsumedCountTo.TextFormat = ""
        Me.txtConsumedCountTo.TextMultiLine = False
        Me.txtConsumedCountTo.TextWidth = 200
        '
        'txtRegisterDateFrom
        '
        Me.txtRegisterDateFrom.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtRegisterDateFrom.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtRegisterDateFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRegisterDateFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtRegisterDateFrom.EditorLocked = False
        Me.txtRegisterDateFrom.EditorMultiLine = False
        Me.txtRegisterDateFrom.EditorText = ""
        Me.txtRegisterDateFrom.EditorType = CType(4, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtRegisterDateFrom.EditorValue = New Date(2013, 1, 19, 16, 28, 36, 437)
        Me.txtRegisterDateFrom.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtRegisterDateFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegisterDateFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtRegisterDateFrom.LabelText = "登记时间："
        Me.txtRegisterDateFrom.LabelVisible = True
        Me.txtRegisterDateFrom.LabelWidth = 80
        Me.txtRegisterDateFrom.Location = New System.Drawing.Point(1, 31)
        Me.txtRegisterDateFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtRegisterDateFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtRegisterDateFrom.MarkText = ""
        Me.txtRegisterDateFrom.MarkWidth = 9
        Me.txtRegisterDateFrom.MaxLength = 0
        Me.txtRegisterDateFrom.MaxValue = 0
        Me.txtRegisterDateFrom.MinValue = 0
        Me.txtRegisterDateFrom.Name = "txtRegisterDateFrom"
        Me.txtRegisterDateFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegisterDateFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtRegisterDateFrom.NoteLeftIndent = 2
        Me.txtRegisterDateFrom.NoteText = ""
        Me.txtRegisterDateFrom.NoteVisible = False
        Me.txtRegisterDateFrom.NoteWidth = 50
        Me.txtRegisterDateFrom.Size = New System.Drawing.Size(206, 28)
        Me.txtRegisterDateFrom.TabIndex = 21
        Me.txtRegisterDateFrom.TextFormat = ""
        Me.txtRegisterDateFrom.TextMultiLine = False
        Me.txtRegisterDateFrom.TextWidth = 200
        '
        'txtConsumedAmountTo
        '
        Me.txtConsumedAmountTo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtConsumedAmountTo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtConsumedAmountTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConsumedAmountTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtConsumedAmountTo.EditorLocked = False
        Me.txtConsumedAmountTo.EditorMultiLine = False
        Me.txtConsumedAmountTo.EditorText = ""
        Me.txtConsumedAmountTo.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtConsumedAmountTo.EditorValue = ""
        Me.txtConsumedAmountTo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtConsumedAmountTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConsumedAmountTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtConsumedAmountTo.LabelText = "--"
        Me.txtConsumedAmountTo.LabelVisible = True
        Me.txtConsumedAmountTo.LabelWidth = 30
        Me.txtConsumedAmountTo.Location = New System.Drawing.Point(547, 61)
        Me.txtConsumedAmountTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtConsumedAmountTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtConsumedAmountTo.MarkText = ""
        Me.txtConsumedAmountTo.MarkWidth = 9
        Me.txtConsumedAmountTo.MaxLength = 0
        Me.txtConsumedAmountTo.MaxValue = 0
        Me.txtConsumedAmountTo.MinValue = 0
        Me.txtConsumedAmountTo.Name = "txtConsumedAmountTo"
        Me.txtConsumedAmountTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConsumedAmountTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtConsumedAmountTo.NoteLeftIndent = 2
        Me.txtConsumedAmountTo.NoteText = ""
        Me.txtConsumedAmountTo.NoteVisible = False
        Me.txtConsumedAmountTo.NoteWidth = 50
        Me.txtConsumedAmountTo.Size = New System.Drawing.Size(146, 34)
        Me.txtConsumedAmountTo.TabIndex = 28
        Me.txtConsumedAmountTo.TextFormat = ""
        Me.txtConsumedAmountTo.TextMultiLine = False
        Me.txtConsumedAmountTo.TextWidth = 200
        '
        'txtStoredScoreQtyFrom
        '
        Me.txtStoredScoreQtyFrom.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtStoredScoreQtyFrom.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtStoredScoreQtyFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStoredScoreQtyFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyFrom.EditorLocked = False
        Me.txtStoredScoreQtyFrom.EditorMultiLine = False
        Me.txtStoredScoreQtyFrom.EditorText = ""
        Me.txtStoredScoreQtyFrom.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtStoredScoreQtyFrom.EditorValue = ""
        Me.txtStoredScoreQtyFrom.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtStoredScoreQtyFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQtyFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyFrom.LabelText = "可有积分："
        Me.txtStoredScoreQtyFrom.LabelVisible = True
        Me.txtStoredScoreQtyFrom.LabelWidth = 80
        Me.txtStoredScoreQtyFrom.Location = New System.Drawing.Point(365, 1)
        Me.txtStoredScoreQtyFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtStoredScoreQtyFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQtyFrom.MarkText = ""
        Me.txtStoredScoreQtyFrom.MarkWidth = 9
        Me.txtStoredScoreQtyFrom.MaxLength = 0
        Me.txtStoredScoreQtyFrom.MaxValue = 0
        Me.txtStoredScoreQtyFrom.MinValue = 0
        Me.txtStoredScoreQtyFrom.Name = "txtStoredScoreQtyFrom"
        Me.txtStoredScoreQtyFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQtyFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyFrom.NoteLeftIndent = 2
        Me.txtStoredScoreQtyFrom.NoteText = ""
        Me.txtStoredScoreQtyFrom.NoteVisible = False
        Me.txtStoredScoreQtyFrom.NoteWidth = 50
        Me.txtStoredScoreQtyFrom.Size = New System.Drawing.Size(180, 28)
        Me.txtStoredScoreQtyFrom.TabIndex = 19
        Me.txtStoredScoreQtyFrom.TextFormat = ""
        Me.txtStoredScoreQtyFrom.TextMultiLine = False
        Me.txtStoredScoreQtyFrom.TextWidth = 200
        '
        'txtRegisterDateTo
        '
        Me.txtRegisterDateTo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtRegisterDateTo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtRegisterDateTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRegisterDateTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtRegisterDateTo.EditorLocked = False
        Me.txtRegisterDateTo.EditorMultiLine = False
        Me.txtRegisterDateTo.EditorText = ""
        Me.txtRegisterDateTo.EditorType = CType(4, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtRegisterDateTo.EditorValue = New Date(2013, 1, 19, 16, 28, 40, 671)
        Me.txtRegisterDateTo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtRegisterDateTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegisterDateTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtRegisterDateTo.LabelText = "--"
        Me.txtRegisterDateTo.LabelVisible = True
        Me.txtRegisterDateTo.LabelWidth = 30
        Me.txtRegisterDateTo.Location = New System.Drawing.Point(209, 31)
        Me.txtRegisterDateTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtRegisterDateTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtRegisterDateTo.MarkText = ""
        Me.txtRegisterDateTo.MarkWidth = 9
        Me.txtRegisterDateTo.MaxLength = 0
        Me.txtRegisterDateTo.MaxValue = 0
        Me.txtRegisterDateTo.MinValue = 0
        Me.txtRegisterDateTo.Name = "txtRegisterDateTo"
        Me.txtRegisterDateTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegisterDateTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtRegisterDateTo.NoteLeftIndent = 2
        Me.txtRegisterDateTo.NoteText = ""
        Me.txtRegisterDateTo.NoteVisible = False
        Me.txtRegisterDateTo.NoteWidth = 50
        Me.txtRegisterDateTo.Size = New System.Drawing.Size(154, 28)
        Me.txtRegisterDateTo.TabIndex = 22
        Me.txtRegisterDateTo.TextFormat = ""
        Me.txtRegisterDateTo.TextMultiLine = False
        Me.txtRegisterDateTo.TextWidth = 200
        '
        'txtConsumedAmountFrom
        '
        Me.txtConsumedAmountFrom.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtConsumedAmountFrom.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtConsumedAmountFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConsumedAmountFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtConsumedAmountFrom.EditorLocked = False
        Me.txtConsumedAmountFrom.EditorMultiLine = False
        Me.txtConsumedAmountFrom.EditorText = ""
        Me.txtConsumedAmountFrom.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtConsumedAmountFrom.EditorValue = ""
        Me.txtConsumedAmountFrom.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtConsumedAmountFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConsumedAmountFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtConsumedAmountFrom.LabelText = "总消费金额："
        Me.txtConsumedAmountFrom.LabelVisible = True
        Me.txtConsumedAmountFrom.LabelWidth = 80
        Me.txtConsumedAmountFrom.Location = New System.Drawing.Point(365, 61)
        Me.txtConsumedAmountFrom.Margin = New System.Windows.Forms.Padding(1)
        Me.txtConsumedAmountFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtConsumedAmountFrom.MarkText = ""
        Me.txtConsumedAmountFrom.MarkWidth = 9
        Me.txtConsumedAmountFrom.MaxLength = 0
        Me.txtConsumedAmountFrom.MaxValue = 0
        Me.txtConsumedAmountFrom.MinValue = 0
        Me.txtConsumedAmountFrom.Name = "txtConsumedAmountFrom"
        Me.txtConsumedAmountFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtConsumedAmountFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtConsumedAmountFrom.NoteLeftIndent = 2
        Me.txtConsumedAmountFrom.NoteText = ""
        Me.txtConsumedAmountFrom.NoteVisible = False
        Me.txtConsumedAmountFrom.NoteWidth = 50
        Me.txtConsumedAmountFrom.Size = New System.Drawing.Size(180, 34)
        Me.txtConsumedAmountFrom.TabIndex = 27
        Me.txtConsumedAmountFrom.TextFormat = ""
        Me.txtConsumedAmountFrom.TextMultiLine = False
        Me.txtConsumedAmountFrom.TextWidth = 200
        '
        'txtStoredScoreQtyTo
        '
        Me.txtStoredScoreQtyTo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtStoredScoreQtyTo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtStoredScoreQtyTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStoredScoreQtyTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyTo.EditorLocked = False
        Me.txtStoredScoreQtyTo.EditorMultiLine = False
        Me.txtStoredScoreQtyTo.EditorText = ""
        Me.txtStoredScoreQtyTo.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtStoredScoreQtyTo.EditorValue = ""
        Me.txtStoredScoreQtyTo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtStoredScoreQtyTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQtyTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyTo.LabelText = "--"
        Me.txtStoredScoreQtyTo.LabelVisible = True
        Me.txtStoredScoreQtyTo.LabelWidth = 30
        Me.txtStoredScoreQtyTo.Location = New System.Drawing.Point(547, 1)
        Me.txtStoredScoreQtyTo.Margin = New System.Windows.Forms.Padding(1)
        Me.txtStoredScoreQtyTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQtyTo.MarkText = ""
        Me.txtStoredScoreQtyTo.MarkWidth = 9
        Me.txtStoredScoreQtyTo.MaxLength = 0
        Me.txtStoredScoreQtyTo.MaxValue = 0
        Me.txtStoredScoreQtyTo.MinValue = 0
        Me.txtStoredScoreQtyTo.Name = "txtStoredScoreQtyTo"
        Me.txtStoredScoreQtyTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQtyTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQtyTo.NoteLeftIndent = 2
        Me.txtStoredScoreQtyTo.NoteText = ""
        Me.txtStoredScoreQtyTo.NoteVisible = False
        Me.txtStoredScoreQtyTo.NoteWidth = 50
        Me.txtStoredScoreQtyTo.Size = New System.Drawing.Size(146, 28)
        Me.txtStoredScoreQtyTo.TabIndex = 20
        Me.txtStoredScoreQtyTo.TextFormat = ""
        Me.txtStoredScoreQtyTo.TextMultiLine = False
        Me.txtStoredScoreQtyTo.TextWidth = 200
        '
        'txtCut_Off_DateDaysFrom
        '
        Me.txtCut_Off_DateDaysFrom.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtCut_Off_DateDaysFrom.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtCut_Off_DateDaysFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCut_Off_DateDaysFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_DateDaysFrom.EditorLocked = False
        Me.txtCut_Off_DateDaysFrom.EditorMultiLine = False
        Me.txtCut_Off_DateDaysFrom.EditorText = ""
        Me.txtCut_Off_DateDaysFrom.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtCut_Off_DateDaysFrom.EditorValue = ""
        Me.txtCut_Off_DateDaysFrom.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtCut_Off_DateDaysFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCut_Off_DateDaysFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_DateDaysFrom.LabelText = "到期天数："
        Me.txtCut_Off_DateDaysFrom.LabelVisible = True
        Me.txtCut_Off_DateDaysFrom.LabelWidth = 78
        Me.txtCut_Off_DateDaysFrom.Location = New System.Drawing.Point(367, 33)
        Me.txtCut_Off_DateDaysFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtCut_Off_DateDaysFrom.MarkText = ""
        Me.txtCut_Off_DateDaysFrom.MarkWidth = 9
        Me.txtCut_Off_DateDaysFrom.MaxLength = 0
        Me.txtCut_Off_DateDaysFrom.MaxValue = 0
        Me.txtCut_Off_DateDaysFrom.MinValue = 0
        Me.txtCut_Off_DateDaysFrom.Name = "txtCut_Off_DateDaysFrom"
        Me.txtCut_Off_DateDaysFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCut_Off_DateDaysFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_DateDaysFrom.NoteLeftIndent = 2
        Me.txtCut_Off_DateDaysFrom.NoteText = ""
        Me.txtCut_Off_DateDaysFrom.NoteVisible = False
        Me.txtCut_Off_DateDaysFrom.NoteWidth = 50
        Me.txtCut_Off_DateDaysFrom.Padding = New System.Windows.Forms.Padding(1)
        Me.txtCut_Off_DateDaysFrom.Size = New System.Drawing.Size(176, 24)
        Me.txtCut_Off_DateDaysFrom.TabIndex = 23
        Me.txtCut_Off_DateDaysFrom.TextFormat = ""
        Me.txtCut_Off_DateDaysFrom.TextMultiLine = False
        Me.txtCut_Off_DateDaysFrom.TextWidth = 200
        '
        'txtRegisterDateRecent
        '
        Me.txtRegisterDateRecent.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtRegisterDateRecent.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtRegisterDateRecent.EditorForeColor = System.Drawing.Color.Black
        Me.txtRegisterDateRecent.EditorLocked = False
        Me.txtRegisterDateRecent.EditorMultiLine = False
        Me.txtRegisterDateRecent.EditorText = ""
        Me.txtRegisterDateRecent.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtRegisterDateRecent.EditorValue = ""
        Me.txtRegisterDateRecent.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtRegisterDateRecent.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegisterDateRecent.LabelForeColor = System.Drawing.Color.Black
        Me.txtRegisterDateRecent.LabelText = "最近登记时间："
        Me.txtRegisterDateRecent.LabelVisible = True
        Me.txtRegisterDateRecent.LabelWidth = 110
        Me.txtRegisterDateRecent.Location = New System.Drawing.Point(377, 360)
        Me.txtRegisterDateRecent.Margin = New System.Windows.Forms.Padding(1)
        Me.txtRegisterDateRecent.MarkForeColor = System.Drawing.Color.Red
        Me.txtRegisterDateRecent.MarkText = ""
        Me.txtRegisterDateRecent.MarkWidth = 9
        Me.txtRegisterDateRecent.MaxLength = 0
        Me.txtRegisterDateRecent.MaxValue = 0
        Me.txtRegisterDateRecent.MinValue = 0
        Me.txtRegisterDateRecent.Name = "txtRegisterDateRecent"
        Me.txtRegisterDateRecent.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRegisterDateRecent.NoteForeColor = System.Drawing.Color.Black
        Me.txtRegisterDateRecent.NoteLeftIndent = 2
        Me.txtRegisterDateRecent.NoteText = ""
        Me.txtRegisterDateRecent.NoteVisible = False
        Me.txtRegisterDateRecent.NoteWidth = 50
        Me.txtRegisterDateRecent.Size = New System.Drawing.Size(333, 33)
        Me.txtRegisterDateRecent.TabIndex = 30
        Me.txtRegisterDateRecent.TextFormat = ""
        Me.txtRegisterDateRecent.TextMultiLine = False
        Me.txtRegisterDateRecent.TextWidth = 200
        '
        'txtUnConsumedDays
        '
        Me.txtUnConsumedDays.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtUnConsumedDays.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtUnConsumedDays.EditorForeColor = System.Drawing.Color.Black
        Me.txtUnConsumedDays.EditorLocked = False
        Me.txtUnConsumedDays.EditorMultiLine = False
        Me.txtUnConsumedDays.EditorText = ""
        Me.txtUnConsumedDays.EditorType = CType(3, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtUnConsumedDays.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUnConsumedDays.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtUnConsumedDays.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnConsumedDays.LabelForeColor = System.Drawing.Color.Black
        Me.txtUnConsumedDays.LabelText = "会员活跃度，超过"
        Me.txtUnConsumedDays.LabelVisible = True
        Me.txtUnConsumedDays.LabelWidth = 110
        Me.txtUnConsumedDays.Location = New System.Drawing.Point(4, 360)
        Me.txtUnConsumedDays.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.txtUnConsumedDays.MarkForeColor = System.Drawing.Color.Red
        Me.txtUnConsumedDays.MarkText = ""
        Me.txtUnConsumedDays.MarkWidth = 9
        Me.txtUnConsumedDays.MaxLength = 0
        Me.txtUnConsumedDays.MaxValue = 0
        Me.txtUnConsumedDays.MinValue = 0
        Me.txtUnConsumedDays.Name = "txtUnConsumedDays"
        Me.txtUnConsumedDays.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnConsumedDays.NoteForeColor = System.Drawing.Color.Black
        Me.txtUnConsumedDays.NoteLeftIndent = 2
        Me.txtUnConsumedDays.NoteText = "天未消费"
        Me.txtUnConsumedDays.NoteVisible = True
        Me.txtUnConsumedDays.NoteWidth = 80
        Me.txtUnConsumedDays.Size = New System.Drawing.Size(289, 33)
        Me.txtUnConsumedDays.TabIndex = 29
        Me.txtUnConsumedDays.TextFormat = ""
        Me.txtUnConsumedDays.TextMultiLine = False
        Me.txtUnConsumedDays.TextWidth = 200
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grd)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(735, 434)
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
        Me.grd.EditMode = CType(0, beldeLio.Enums.NetGridEditMode)
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(3, 3)
        Me.grd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = CType(0, beldeLio.Enums.NetGridSelectionMode)
        Me.grd.Size = New System.Drawing.Size(729, 428)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 5
        Me.grd.TabStop = False
        Me.grd.Zoom = 1.0!
        '
        'frmMemberSearchList
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(743, 500)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberSearchList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "搜索条件"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanelTop.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanelMid.ResumeLayout(False)
        Me.TableLayoutPanelMid2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
