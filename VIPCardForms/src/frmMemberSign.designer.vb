Partial Class frmMemberSign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.txtPhotoFileID = New lbDataAccessHelper.lbnDataAccess.CtlPictureBox()
		Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
		Me.txtSubCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.btnSalesPersonWorkerID = New System.Windows.Forms.LinkLabel()
		Me.btnMemberGradeID = New System.Windows.Forms.LinkLabel()
		Me.txtValidityType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtConfirm_Password = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtPeriodOfValidity = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtPasswordHash = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox()
		Me.txtSalesPersonWorkerID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtIntroducerID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtIntroducerCardNo = New lbDataAccessHelper.lbnDataAccess.CtlSearch()
		Me.txtState = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtIntroducerName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtAddressLine4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtPostalCode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtSex = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtCut_Off_Date = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtMemberNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtBirthdayType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtEmailAddress = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtPhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtBirthday = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtMobilePhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtQQ = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtwkidno = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtMemberGradeID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtMemberName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtAddressLine1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtAddressLine3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.txtAddressLine2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
		Me.TabPage2 = New System.Windows.Forms.TabPage()
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
		Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
		Me.btnSave = New System.Windows.Forms.Button()
		Me.TabControl1.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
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
		Me.TabControl1.Size = New System.Drawing.Size(875, 491)
		Me.TabControl1.TabIndex = 0
		Me.TabControl1.TabStop = false
		'
		'TabPage1
		'
		Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
		Me.TabPage1.Controls.Add(Me.txtPhotoFileID)
		Me.TabPage1.Controls.Add(Me.chkAutoPrint)
		Me.TabPage1.Controls.Add(Me.txtSubCardNo)
		Me.TabPage1.Controls.Add(Me.btnSalesPersonWorkerID)
		Me.TabPage1.Controls.Add(Me.btnMemberGradeID)
		Me.TabPage1.Controls.Add(Me.txtValidityType)
		Me.TabPage1.Controls.Add(Me.txtConfirm_Password)
		Me.TabPage1.Controls.Add(Me.txtPeriodOfValidity)
		Me.TabPage1.Controls.Add(Me.txtPasswordHash)
		Me.TabPage1.Controls.Add(Me.chkAutoSendMsg)
		Me.TabPage1.Controls.Add(Me.txtSalesPersonWorkerID)
		Me.TabPage1.Controls.Add(Me.txtIntroducerID)
		Me.TabPage1.Controls.Add(Me.Label1)
		Me.TabPage1.Controls.Add(Me.txtIntroducerCardNo)
		Me.TabPage1.Controls.Add(Me.txtState)
		Me.TabPage1.Controls.Add(Me.txtIntroducerName)
		Me.TabPage1.Controls.Add(Me.txtAddressLine4)
		Me.TabPage1.Controls.Add(Me.txtPostalCode)
		Me.TabPage1.Controls.Add(Me.txtSex)
		Me.TabPage1.Controls.Add(Me.txtCut_Off_Date)
		Me.TabPage1.Controls.Add(Me.txtMemberNote)
		Me.TabPage1.Controls.Add(Me.txtBirthdayType)
		Me.TabPage1.Controls.Add(Me.txtEmailAddress)
		Me.TabPage1.Controls.Add(Me.txtPhoneNo)
		Me.TabPage1.Controls.Add(Me.txtBirthday)
		Me.TabPage1.Controls.Add(Me.txtMobilePhoneNo)
		Me.TabPage1.Controls.Add(Me.txtCardNo)
		Me.TabPage1.Controls.Add(Me.txtQQ)
		Me.TabPage1.Controls.Add(Me.txtwkidno)
		Me.TabPage1.Controls.Add(Me.txtMemberGradeID)
		Me.TabPage1.Controls.Add(Me.txtMemberName)
		Me.TabPage1.Controls.Add(Me.txtAddressLine1)
		Me.TabPage1.Controls.Add(Me.txtAddressLine3)
		Me.TabPage1.Controls.Add(Me.txtAddressLine2)
		Me.TabPage1.ForeColor = System.Drawing.Color.Black
		Me.TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(867, 465)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Text = "基本信息"
		'
		'txtPhotoFileID
		'
		Me.txtPhotoFileID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtPhotoFileID.DataChanged = false
		Me.txtPhotoFileID.FileID = CType(0,Long)
		Me.txtPhotoFileID.Image = Nothing
		Me.txtPhotoFileID.Location = New System.Drawing.Point(660, 18)
		Me.txtPhotoFileID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtPhotoFileID.Name = "txtPhotoFileID"
		Me.txtPhotoFileID.Size = New System.Drawing.Size(200, 218)
		Me.txtPhotoFileID.TabIndex = 170
		'
		'chkAutoPrint
		'
		Me.chkAutoPrint.Location = New System.Drawing.Point(137, 431)
		Me.chkAutoPrint.Name = "chkAutoPrint"
		Me.chkAutoPrint.Size = New System.Drawing.Size(125, 30)
		Me.chkAutoPrint.TabIndex = 169
		Me.chkAutoPrint.TabStop = false
		Me.chkAutoPrint.Text = "自动打印小票"
		Me.chkAutoPrint.UseVisualStyleBackColor = true
		'
		'txtSubCardNo
		'
		Me.txtSubCardNo.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtSubCardNo.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtSubCardNo.ColumnSepWidth = CType(1,Byte)
		Me.txtSubCardNo.EditorAutoSize = true
		Me.txtSubCardNo.EditorBackColor = System.Drawing.Color.White
		Me.txtSubCardNo.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtSubCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtSubCardNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtSubCardNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtSubCardNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtSubCardNo.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtSubCardNo.EditorForeColor = System.Drawing.Color.Black
		Me.txtSubCardNo.EditorLocked = false
		Me.txtSubCardNo.EditorMultiLine = false
		Me.txtSubCardNo.EditorText = ""
		Me.txtSubCardNo.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtSubCardNo.EditorValue = ""
		Me.txtSubCardNo.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtSubCardNo.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtSubCardNo.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtSubCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtSubCardNo.LabelForeColor = System.Drawing.Color.Black
		Me.txtSubCardNo.LabelText = "SubCardNo"
		Me.txtSubCardNo.LabelVisible = true
		Me.txtSubCardNo.LabelWidth = 120
		Me.txtSubCardNo.Location = New System.Drawing.Point(5, 49)
		Me.txtSubCardNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtSubCardNo.NoteVisible = false
		Me.txtSubCardNo.NoteWidth = 50
		Me.txtSubCardNo.Size = New System.Drawing.Size(303, 24)
		Me.txtSubCardNo.TabIndex = 168
		Me.txtSubCardNo.TextFormat = ""
		Me.txtSubCardNo.TextMultiLine = false
		Me.txtSubCardNo.TextWidth = 200
		'
		'btnSalesPersonWorkerID
		'
		Me.btnSalesPersonWorkerID.AutoSize = true
		Me.btnSalesPersonWorkerID.Location = New System.Drawing.Point(311, 243)
		Me.btnSalesPersonWorkerID.Name = "btnSalesPersonWorkerID"
		Me.btnSalesPersonWorkerID.Size = New System.Drawing.Size(31, 13)
		Me.btnSalesPersonWorkerID.TabIndex = 167
		Me.btnSalesPersonWorkerID.TabStop = true
		Me.btnSalesPersonWorkerID.Text = "设置"
		'
		'btnMemberGradeID
		'
		Me.btnMemberGradeID.AutoSize = true
		Me.btnMemberGradeID.Location = New System.Drawing.Point(311, 87)
		Me.btnMemberGradeID.Name = "btnMemberGradeID"
		Me.btnMemberGradeID.Size = New System.Drawing.Size(31, 13)
		Me.btnMemberGradeID.TabIndex = 166
		Me.btnMemberGradeID.TabStop = true
		Me.btnMemberGradeID.Text = "设置"
		'
		'txtValidityType
		'
		Me.txtValidityType.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtValidityType.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtValidityType.ColumnSepWidth = CType(1,Byte)
		Me.txtValidityType.EditorAutoSize = true
		Me.txtValidityType.EditorBackColor = System.Drawing.Color.White
		Me.txtValidityType.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtValidityType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtValidityType.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtValidityType.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtValidityType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtValidityType.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtValidityType.EditorForeColor = System.Drawing.Color.Black
		Me.txtValidityType.EditorLocked = false
		Me.txtValidityType.EditorMultiLine = false
		Me.txtValidityType.EditorText = ""
		Me.txtValidityType.EditorType = CType(1,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtValidityType.EditorValue = ""
		Me.txtValidityType.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtValidityType.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtValidityType.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtValidityType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtValidityType.LabelForeColor = System.Drawing.Color.Black
		Me.txtValidityType.LabelText = "txtValidityType"
		Me.txtValidityType.LabelVisible = false
		Me.txtValidityType.LabelWidth = 100
		Me.txtValidityType.Location = New System.Drawing.Point(551, 333)
		Me.txtValidityType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtValidityType.MarkForeColor = System.Drawing.Color.Red
		Me.txtValidityType.MarkText = ""
		Me.txtValidityType.MarkWidth = 9
		Me.txtValidityType.MaxLength = 0
		Me.txtValidityType.MaxValue = 0!
		Me.txtValidityType.MinValue = 0!
		Me.txtValidityType.Name = "txtValidityType"
		Me.txtValidityType.NoteBorderColor = System.Drawing.Color.Gray
		Me.txtValidityType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtValidityType.NoteForeColor = System.Drawing.Color.Black
		Me.txtValidityType.NoteLeftIndent = 2
		Me.txtValidityType.NoteText = "Note"
		Me.txtValidityType.NoteVisible = false
		Me.txtValidityType.NoteWidth = 50
		Me.txtValidityType.Size = New System.Drawing.Size(97, 24)
		Me.txtValidityType.TabIndex = 1
		Me.txtValidityType.TextFormat = ""
		Me.txtValidityType.TextMultiLine = false
		Me.txtValidityType.TextWidth = 200
		'
		'txtConfirm_Password
		'
		Me.txtConfirm_Password.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtConfirm_Password.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtConfirm_Password.ColumnSepWidth = CType(1,Byte)
		Me.txtConfirm_Password.EditorAutoSize = true
		Me.txtConfirm_Password.EditorBackColor = System.Drawing.Color.White
		Me.txtConfirm_Password.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtConfirm_Password.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtConfirm_Password.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtConfirm_Password.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtConfirm_Password.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtConfirm_Password.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtConfirm_Password.EditorForeColor = System.Drawing.Color.Black
		Me.txtConfirm_Password.EditorLocked = false
		Me.txtConfirm_Password.EditorMultiLine = false
		Me.txtConfirm_Password.EditorText = ""
		Me.txtConfirm_Password.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtConfirm_Password.EditorValue = ""
		Me.txtConfirm_Password.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtConfirm_Password.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtConfirm_Password.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtConfirm_Password.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtConfirm_Password.LabelForeColor = System.Drawing.Color.Black
		Me.txtConfirm_Password.LabelText = "Confirm_Password"
		Me.txtConfirm_Password.LabelVisible = true
		Me.txtConfirm_Password.LabelWidth = 100
		Me.txtConfirm_Password.Location = New System.Drawing.Point(344, 113)
		Me.txtConfirm_Password.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtConfirm_Password.MarkForeColor = System.Drawing.Color.Red
		Me.txtConfirm_Password.MarkText = ""
		Me.txtConfirm_Password.MarkWidth = 9
		Me.txtConfirm_Password.MaxLength = 0
		Me.txtConfirm_Password.MaxValue = 0!
		Me.txtConfirm_Password.MinValue = 0!
		Me.txtConfirm_Password.Name = "txtConfirm_Password"
		Me.txtConfirm_Password.NoteBorderColor = System.Drawing.Color.Gray
		Me.txtConfirm_Password.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtConfirm_Password.NoteForeColor = System.Drawing.Color.Black
		Me.txtConfirm_Password.NoteLeftIndent = 2
		Me.txtConfirm_Password.NoteText = ""
		Me.txtConfirm_Password.NoteVisible = false
		Me.txtConfirm_Password.NoteWidth = 50
		Me.txtConfirm_Password.Size = New System.Drawing.Size(307, 24)
		Me.txtConfirm_Password.TabIndex = 17
		Me.txtConfirm_Password.TextFormat = ""
		Me.txtConfirm_Password.TextMultiLine = false
		Me.txtConfirm_Password.TextWidth = 200
		'
		'txtPeriodOfValidity
		'
		Me.txtPeriodOfValidity.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtPeriodOfValidity.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtPeriodOfValidity.ColumnSepWidth = CType(1,Byte)
		Me.txtPeriodOfValidity.EditorAutoSize = true
		Me.txtPeriodOfValidity.EditorBackColor = System.Drawing.Color.White
		Me.txtPeriodOfValidity.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtPeriodOfValidity.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPeriodOfValidity.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtPeriodOfValidity.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtPeriodOfValidity.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtPeriodOfValidity.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtPeriodOfValidity.EditorForeColor = System.Drawing.Color.Black
		Me.txtPeriodOfValidity.EditorLocked = false
		Me.txtPeriodOfValidity.EditorMultiLine = false
		Me.txtPeriodOfValidity.EditorText = ""
		Me.txtPeriodOfValidity.EditorType = CType(3,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtPeriodOfValidity.EditorValue = CType(0,Decimal)
		Me.txtPeriodOfValidity.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtPeriodOfValidity.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtPeriodOfValidity.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtPeriodOfValidity.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPeriodOfValidity.LabelForeColor = System.Drawing.Color.Black
		Me.txtPeriodOfValidity.LabelText = "txtPeriodOfValidity"
		Me.txtPeriodOfValidity.LabelVisible = true
		Me.txtPeriodOfValidity.LabelWidth = 100
		Me.txtPeriodOfValidity.Location = New System.Drawing.Point(344, 333)
		Me.txtPeriodOfValidity.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtPeriodOfValidity.MarkForeColor = System.Drawing.Color.Red
		Me.txtPeriodOfValidity.MarkText = ""
		Me.txtPeriodOfValidity.MarkWidth = 9
		Me.txtPeriodOfValidity.MaxLength = 0
		Me.txtPeriodOfValidity.MaxValue = 0!
		Me.txtPeriodOfValidity.MinValue = 0!
		Me.txtPeriodOfValidity.Name = "txtPeriodOfValidity"
		Me.txtPeriodOfValidity.NoteBorderColor = System.Drawing.Color.Gray
		Me.txtPeriodOfValidity.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPeriodOfValidity.NoteForeColor = System.Drawing.Color.Black
		Me.txtPeriodOfValidity.NoteLeftIndent = 2
		Me.txtPeriodOfValidity.NoteText = "Note"
		Me.txtPeriodOfValidity.NoteVisible = false
		Me.txtPeriodOfValidity.NoteWidth = 50
		Me.txtPeriodOfValidity.Size = New System.Drawing.Size(202, 24)
		Me.txtPeriodOfValidity.TabIndex = 2
		Me.txtPeriodOfValidity.TextFormat = ""
		Me.txtPeriodOfValidity.TextMultiLine = false
		Me.txtPeriodOfValidity.TextWidth = 200
		'
		'txtPasswordHash
		'
		Me.txtPasswordHash.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtPasswordHash.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtPasswordHash.ColumnSepWidth = CType(1,Byte)
		Me.txtPasswordHash.EditorAutoSize = true
		Me.txtPasswordHash.EditorBackColor = System.Drawing.Color.White
		Me.txtPasswordHash.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtPasswordHash.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPasswordHash.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtPasswordHash.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtPasswordHash.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtPasswordHash.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtPasswordHash.EditorForeColor = System.Drawing.Color.Black
		Me.txtPasswordHash.EditorLocked = false
		Me.txtPasswordHash.EditorMultiLine = false
		Me.txtPasswordHash.EditorText = ""
		Me.txtPasswordHash.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtPasswordHash.EditorValue = ""
		Me.txtPasswordHash.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtPasswordHash.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtPasswordHash.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtPasswordHash.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPasswordHash.LabelForeColor = System.Drawing.Color.Black
		Me.txtPasswordHash.LabelText = "PasswordHash"
		Me.txtPasswordHash.LabelVisible = true
		Me.txtPasswordHash.LabelWidth = 120
		Me.txtPasswordHash.Location = New System.Drawing.Point(5, 112)
		Me.txtPasswordHash.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtPasswordHash.MarkForeColor = System.Drawing.Color.Red
		Me.txtPasswordHash.MarkText = ""
		Me.txtPasswordHash.MarkWidth = 9
		Me.txtPasswordHash.MaxLength = 0
		Me.txtPasswordHash.MaxValue = 0!
		Me.txtPasswordHash.MinValue = 0!
		Me.txtPasswordHash.Name = "txtPasswordHash"
		Me.txtPasswordHash.NoteBorderColor = System.Drawing.Color.Gray
		Me.txtPasswordHash.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPasswordHash.NoteForeColor = System.Drawing.Color.Black
		Me.txtPasswordHash.NoteLeftIndent = 2
		Me.txtPasswordHash.NoteText = ""
		Me.txtPasswordHash.NoteVisible = false
		Me.txtPasswordHash.NoteWidth = 50
		Me.txtPasswordHash.Size = New System.Drawing.Size(303, 24)
		Me.txtPasswordHash.TabIndex = 16
		Me.txtPasswordHash.TextFormat = ""
		Me.txtPasswordHash.TextMultiLine = false
		Me.txtPasswordHash.TextWidth = 200
		'
		'chkAutoSendMsg
		'
		Me.chkAutoSendMsg.Location = New System.Drawing.Point(25, 431)
		Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
		Me.chkAutoSendMsg.Size = New System.Drawing.Size(84, 26)
		Me.chkAutoSendMsg.TabIndex = 100
		Me.chkAutoSendMsg.TabStop = false
		Me.chkAutoSendMsg.Text = "发送短信"
		Me.chkAutoSendMsg.UseVisualStyleBackColor = true
		'
		'txtSalesPersonWorkerID
		'
		Me.txtSalesPersonWorkerID.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtSalesPersonWorkerID.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtSalesPersonWorkerID.ColumnSepWidth = CType(1,Byte)
		Me.txtSalesPersonWorkerID.EditorAutoSize = true
		Me.txtSalesPersonWorkerID.EditorBackColor = System.Drawing.Color.White
		Me.txtSalesPersonWorkerID.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtSalesPersonWorkerID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtSalesPersonWorkerID.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtSalesPersonWorkerID.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtSalesPersonWorkerID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtSalesPersonWorkerID.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtSalesPersonWorkerID.EditorForeColor = System.Drawing.Color.Black
		Me.txtSalesPersonWorkerID.EditorLocked = false
		Me.txtSalesPersonWorkerID.EditorMultiLine = false
		Me.txtSalesPersonWorkerID.EditorText = ""
		Me.txtSalesPersonWorkerID.EditorType = CType(1,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtSalesPersonWorkerID.EditorValue = ""
		Me.txtSalesPersonWorkerID.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtSalesPersonWorkerID.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtSalesPersonWorkerID.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtSalesPersonWorkerID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtSalesPersonWorkerID.LabelForeColor = System.Drawing.Color.Black
		Me.txtSalesPersonWorkerID.LabelText = "SalesPersonWorkerID"
		Me.txtSalesPersonWorkerID.LabelVisible = true
		Me.txtSalesPersonWorkerID.LabelWidth = 120
		Me.txtSalesPersonWorkerID.Location = New System.Drawing.Point(6, 237)
		Me.txtSalesPersonWorkerID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtSalesPersonWorkerID.NoteVisible = false
		Me.txtSalesPersonWorkerID.NoteWidth = 50
		Me.txtSalesPersonWorkerID.Size = New System.Drawing.Size(303, 24)
		Me.txtSalesPersonWorkerID.TabIndex = 165
		Me.txtSalesPersonWorkerID.TextFormat = ""
		Me.txtSalesPersonWorkerID.TextMultiLine = false
		Me.txtSalesPersonWorkerID.TextWidth = 200
		'
		'txtIntroducerID
		'
		Me.txtIntroducerID.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtIntroducerID.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtIntroducerID.ColumnSepWidth = CType(1,Byte)
		Me.txtIntroducerID.EditorAutoSize = true
		Me.txtIntroducerID.EditorBackColor = System.Drawing.Color.White
		Me.txtIntroducerID.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtIntroducerID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtIntroducerID.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtIntroducerID.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtIntroducerID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtIntroducerID.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtIntroducerID.EditorForeColor = System.Drawing.Color.Black
		Me.txtIntroducerID.EditorLocked = false
		Me.txtIntroducerID.EditorMultiLine = false
		Me.txtIntroducerID.EditorText = ""
		Me.txtIntroducerID.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtIntroducerID.EditorValue = ""
		Me.txtIntroducerID.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtIntroducerID.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtIntroducerID.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtIntroducerID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtIntroducerID.LabelForeColor = System.Drawing.Color.Black
		Me.txtIntroducerID.LabelText = "推荐人"
		Me.txtIntroducerID.LabelVisible = true
		Me.txtIntroducerID.LabelWidth = 100
		Me.txtIntroducerID.Location = New System.Drawing.Point(487, 431)
		Me.txtIntroducerID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtIntroducerID.MarkForeColor = System.Drawing.Color.Red
		Me.txtIntroducerID.MarkText = ""
		Me.txtIntroducerID.MarkWidth = 9
		Me.txtIntroducerID.MaxLength = 0
		Me.txtIntroducerID.MaxValue = 0!
		Me.txtIntroducerID.MinValue = 0!
		Me.txtIntroducerID.Name = "txtIntroducerID"
		Me.txtIntroducerID.NoteBorderColor = System.Drawing.Color.Gray
		Me.txtIntroducerID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtIntroducerID.NoteForeColor = System.Drawing.Color.Black
		Me.txtIntroducerID.NoteLeftIndent = 2
		Me.txtIntroducerID.NoteText = ""
		Me.txtIntroducerID.NoteVisible = false
		Me.txtIntroducerID.NoteWidth = 50
		Me.txtIntroducerID.Size = New System.Drawing.Size(161, 24)
		Me.txtIntroducerID.TabIndex = 163
		Me.txtIntroducerID.TabStop = false
		Me.txtIntroducerID.TextFormat = ""
		Me.txtIntroducerID.TextMultiLine = false
		Me.txtIntroducerID.TextWidth = 200
		Me.txtIntroducerID.Visible = false
		'
		'Label1
		'
		Me.Label1.AutoSize = true
		Me.Label1.Location = New System.Drawing.Point(16, 146)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(55, 13)
		Me.Label1.TabIndex = 161
		Me.Label1.Text = "推荐人："
		'
		'txtIntroducerCardNo
		'
		Me.txtIntroducerCardNo.BackColor = System.Drawing.Color.White
		Me.txtIntroducerCardNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtIntroducerCardNo.DisabledForeColor = System.Drawing.Color.Black
		Me.txtIntroducerCardNo.Key = Nothing
		Me.txtIntroducerCardNo.Location = New System.Drawing.Point(137, 142)
		Me.txtIntroducerCardNo.MaxLength = 32767
		Me.txtIntroducerCardNo.Name = "txtIntroducerCardNo"
		Me.txtIntroducerCardNo.Size = New System.Drawing.Size(169, 24)
		Me.txtIntroducerCardNo.TabIndex = 6
		Me.txtIntroducerCardNo.VisibleOfHistoryButton = false
		Me.txtIntroducerCardNo.VisibleOfSearchButton = true
		'
		'txtState
		'
		Me.txtState.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtState.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtState.ColumnSepWidth = CType(1,Byte)
		Me.txtState.EditorAutoSize = true
		Me.txtState.EditorBackColor = System.Drawing.Color.White
		Me.txtState.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtState.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtState.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtState.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtState.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtState.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtState.EditorForeColor = System.Drawing.Color.Black
		Me.txtState.EditorLocked = false
		Me.txtState.EditorMultiLine = false
		Me.txtState.EditorText = ""
		Me.txtState.EditorType = CType(1,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtState.EditorValue = ""
		Me.txtState.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtState.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtState.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtState.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtState.LabelForeColor = System.Drawing.Color.Black
		Me.txtState.LabelText = "State"
		Me.txtState.LabelVisible = true
		Me.txtState.LabelWidth = 120
		Me.txtState.Location = New System.Drawing.Point(5, 172)
		Me.txtState.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtState.MarkForeColor = System.Drawing.Color.Red
		Me.txtState.MarkText = ""
		Me.txtState.MarkWidth = 9
		Me.txtState.MaxLength = 0
		Me.txtState.MaxValue = 0!
		Me.txtState.MinValue = 0!
		Me.txtState.Name = "txtState"
		Me.txtState.NoteBorderColor = System.Drawing.Color.Gray
		Me.txtState.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtState.NoteForeColor = System.Drawing.Color.Black
		Me.txtState.NoteLeftIndent = 2
		Me.txtState.NoteText = ""
		Me.txtState.NoteVisible = false
		Me.txtState.NoteWidth = 50
		Me.txtState.Size = New System.Drawing.Size(304, 24)
		Me.txtState.TabIndex = 13
		Me.txtState.TextFormat = ""
		Me.txtState.TextMultiLine = false
		Me.txtState.TextWidth = 200
		'
		'txtIntroducerName
		'
		Me.txtIntroducerName.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtIntroducerName.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtIntroducerName.ColumnSepWidth = CType(1,Byte)
		Me.txtIntroducerName.EditorAutoSize = true
		Me.txtIntroducerName.EditorBackColor = System.Drawing.Color.White
		Me.txtIntroducerName.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtIntroducerName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtIntroducerName.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtIntroducerName.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtIntroducerName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtIntroducerName.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtIntroducerName.EditorForeColor = System.Drawing.Color.Black
		Me.txtIntroducerName.EditorLocked = false
		Me.txtIntroducerName.EditorMultiLine = false
		Me.txtIntroducerName.EditorText = ""
		Me.txtIntroducerName.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtIntroducerName.EditorValue = ""
		Me.txtIntroducerName.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtIntroducerName.Enabled = false
		Me.txtIntroducerName.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtIntroducerName.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtIntroducerName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtIntroducerName.LabelForeColor = System.Drawing.Color.Black
		Me.txtIntroducerName.LabelText = "推荐人姓名："
		Me.txtIntroducerName.LabelVisible = true
		Me.txtIntroducerName.LabelWidth = 100
		Me.txtIntroducerName.Location = New System.Drawing.Point(344, 144)
		Me.txtIntroducerName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtIntroducerName.NoteVisible = false
		Me.txtIntroducerName.NoteWidth = 50
		Me.txtIntroducerName.Size = New System.Drawing.Size(308, 24)
		Me.txtIntroducerName.TabIndex = 7
		Me.txtIntroducerName.TextFormat = ""
		Me.txtIntroducerName.TextMultiLine = false
		Me.txtIntroducerName.TextWidth = 200
		'
		'txtAddressLine4
		'
		Me.txtAddressLine4.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtAddressLine4.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtAddressLine4.ColumnSepWidth = CType(1,Byte)
		Me.txtAddressLine4.EditorAutoSize = true
		Me.txtAddressLine4.EditorBackColor = System.Drawing.Color.White
		Me.txtAddressLine4.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine4.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtAddressLine4.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtAddressLine4.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine4.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtAddressLine4.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtAddressLine4.EditorForeColor = System.Drawing.Color.Black
		Me.txtAddressLine4.EditorLocked = false
		Me.txtAddressLine4.EditorMultiLine = false
		Me.txtAddressLine4.EditorText = ""
		Me.txtAddressLine4.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtAddressLine4.EditorValue = ""
		Me.txtAddressLine4.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtAddressLine4.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtAddressLine4.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtAddressLine4.LabelForeColor = System.Drawing.Color.Black
		Me.txtAddressLine4.LabelText = "txtAddressLine4"
		Me.txtAddressLine4.LabelVisible = true
		Me.txtAddressLine4.LabelWidth = 100
		Me.txtAddressLine4.Location = New System.Drawing.Point(344, 270)
		Me.txtAddressLine4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtAddressLine4.NoteVisible = false
		Me.txtAddressLine4.NoteWidth = 50
		Me.txtAddressLine4.Size = New System.Drawing.Size(307, 24)
		Me.txtAddressLine4.TabIndex = 17
		Me.txtAddressLine4.TextFormat = ""
		Me.txtAddressLine4.TextMultiLine = false
		Me.txtAddressLine4.TextWidth = 200
		'
		'txtPostalCode
		'
		Me.txtPostalCode.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtPostalCode.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtPostalCode.ColumnSepWidth = CType(1,Byte)
		Me.txtPostalCode.EditorAutoSize = true
		Me.txtPostalCode.EditorBackColor = System.Drawing.Color.White
		Me.txtPostalCode.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtPostalCode.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPostalCode.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtPostalCode.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtPostalCode.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtPostalCode.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtPostalCode.EditorForeColor = System.Drawing.Color.Black
		Me.txtPostalCode.EditorLocked = false
		Me.txtPostalCode.EditorMultiLine = false
		Me.txtPostalCode.EditorText = ""
		Me.txtPostalCode.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtPostalCode.EditorValue = ""
		Me.txtPostalCode.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtPostalCode.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtPostalCode.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtPostalCode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPostalCode.LabelForeColor = System.Drawing.Color.Black
		Me.txtPostalCode.LabelText = "txtPostalCode"
		Me.txtPostalCode.LabelVisible = true
		Me.txtPostalCode.LabelWidth = 120
		Me.txtPostalCode.Location = New System.Drawing.Point(6, 335)
		Me.txtPostalCode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtPostalCode.NoteVisible = false
		Me.txtPostalCode.NoteWidth = 50
		Me.txtPostalCode.Size = New System.Drawing.Size(303, 24)
		Me.txtPostalCode.TabIndex = 18
		Me.txtPostalCode.TextFormat = ""
		Me.txtPostalCode.TextMultiLine = false
		Me.txtPostalCode.TextWidth = 200
		'
		'txtSex
		'
		Me.txtSex.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtSex.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtSex.ColumnSepWidth = CType(1,Byte)
		Me.txtSex.EditorAutoSize = true
		Me.txtSex.EditorBackColor = System.Drawing.Color.White
		Me.txtSex.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtSex.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtSex.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtSex.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtSex.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtSex.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtSex.EditorForeColor = System.Drawing.Color.Black
		Me.txtSex.EditorLocked = false
		Me.txtSex.EditorMultiLine = false
		Me.txtSex.EditorText = ""
		Me.txtSex.EditorType = CType(1,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtSex.EditorValue = ""
		Me.txtSex.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtSex.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtSex.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtSex.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtSex.LabelForeColor = System.Drawing.Color.Black
		Me.txtSex.LabelText = "txtSex"
		Me.txtSex.LabelVisible = true
		Me.txtSex.LabelWidth = 100
		Me.txtSex.Location = New System.Drawing.Point(344, 81)
		Me.txtSex.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtSex.NoteVisible = false
		Me.txtSex.NoteWidth = 50
		Me.txtSex.Size = New System.Drawing.Size(308, 24)
		Me.txtSex.TabIndex = 3
		Me.txtSex.TextFormat = ""
		Me.txtSex.TextMultiLine = false
		Me.txtSex.TextWidth = 200
		'
		'txtCut_Off_Date
		'
		Me.txtCut_Off_Date.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtCut_Off_Date.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtCut_Off_Date.ColumnSepWidth = CType(1,Byte)
		Me.txtCut_Off_Date.EditorAutoSize = true
		Me.txtCut_Off_Date.EditorBackColor = System.Drawing.Color.White
		Me.txtCut_Off_Date.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtCut_Off_Date.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtCut_Off_Date.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtCut_Off_Date.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtCut_Off_Date.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtCut_Off_Date.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtCut_Off_Date.EditorForeColor = System.Drawing.Color.Black
		Me.txtCut_Off_Date.EditorLocked = false
		Me.txtCut_Off_Date.EditorMultiLine = false
		Me.txtCut_Off_Date.EditorText = ""
		Me.txtCut_Off_Date.EditorType = CType(4,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtCut_Off_Date.EditorValue = New Date(2012, 11, 25, 18, 44, 20, 93)
		Me.txtCut_Off_Date.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtCut_Off_Date.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtCut_Off_Date.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtCut_Off_Date.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtCut_Off_Date.LabelForeColor = System.Drawing.Color.Black
		Me.txtCut_Off_Date.LabelText = "txtCut_Off_Date"
		Me.txtCut_Off_Date.LabelVisible = true
		Me.txtCut_Off_Date.LabelWidth = 100
		Me.txtCut_Off_Date.Location = New System.Drawing.Point(344, 364)
		Me.txtCut_Off_Date.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtCut_Off_Date.MarkForeColor = System.Drawing.Color.Red
		Me.txtCut_Off_Date.MarkText = ""
		Me.txtCut_Off_Date.MarkWidth = 9
		Me.txtCut_Off_Date.MaxLength = 0
		Me.txtCut_Off_Date.MaxValue = 0!
		Me.txtCut_Off_Date.MinValue = 0!
		Me.txtCut_Off_Date.Name = "txtCut_Off_Date"
		Me.txtCut_Off_Date.NoteBorderColor = System.Drawing.Color.Gray
		Me.txtCut_Off_Date.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtCut_Off_Date.NoteForeColor = System.Drawing.Color.Black
		Me.txtCut_Off_Date.NoteLeftIndent = 2
		Me.txtCut_Off_Date.NoteText = ""
		Me.txtCut_Off_Date.NoteVisible = false
		Me.txtCut_Off_Date.NoteWidth = 50
		Me.txtCut_Off_Date.Size = New System.Drawing.Size(308, 24)
		Me.txtCut_Off_Date.TabIndex = 21
		Me.txtCut_Off_Date.TextFormat = ""
		Me.txtCut_Off_Date.TextMultiLine = false
		Me.txtCut_Off_Date.TextWidth = 200
		'
		'txtMemberNote
		'
		Me.txtMemberNote.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtMemberNote.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtMemberNote.ColumnSepWidth = CType(1,Byte)
		Me.txtMemberNote.EditorAutoSize = true
		Me.txtMemberNote.EditorBackColor = System.Drawing.Color.White
		Me.txtMemberNote.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtMemberNote.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtMemberNote.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtMemberNote.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtMemberNote.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtMemberNote.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtMemberNote.EditorForeColor = System.Drawing.Color.Black
		Me.txtMemberNote.EditorLocked = false
		Me.txtMemberNote.EditorMultiLine = false
		Me.txtMemberNote.EditorText = ""
		Me.txtMemberNote.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtMemberNote.EditorValue = ""
		Me.txtMemberNote.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtMemberNote.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtMemberNote.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtMemberNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtMemberNote.LabelForeColor = System.Drawing.Color.Black
		Me.txtMemberNote.LabelText = "txtMemberNote"
		Me.txtMemberNote.LabelVisible = true
		Me.txtMemberNote.LabelWidth = 120
		Me.txtMemberNote.Location = New System.Drawing.Point(6, 400)
		Me.txtMemberNote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtMemberNote.NoteVisible = false
		Me.txtMemberNote.NoteWidth = 50
		Me.txtMemberNote.Size = New System.Drawing.Size(646, 24)
		Me.txtMemberNote.TabIndex = 22
		Me.txtMemberNote.TextFormat = ""
		Me.txtMemberNote.TextMultiLine = false
		Me.txtMemberNote.TextWidth = 200
		'
		'txtBirthdayType
		'
		Me.txtBirthdayType.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtBirthdayType.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtBirthdayType.ColumnSepWidth = CType(1,Byte)
		Me.txtBirthdayType.EditorAutoSize = true
		Me.txtBirthdayType.EditorBackColor = System.Drawing.Color.White
		Me.txtBirthdayType.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtBirthdayType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtBirthdayType.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtBirthdayType.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtBirthdayType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtBirthdayType.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtBirthdayType.EditorForeColor = System.Drawing.Color.Black
		Me.txtBirthdayType.EditorLocked = false
		Me.txtBirthdayType.EditorMultiLine = false
		Me.txtBirthdayType.EditorText = "农历"
		Me.txtBirthdayType.EditorType = CType(1,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtBirthdayType.EditorValue = ""
		Me.txtBirthdayType.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtBirthdayType.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtBirthdayType.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtBirthdayType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtBirthdayType.LabelForeColor = System.Drawing.Color.Black
		Me.txtBirthdayType.LabelText = "txtBirthdayType"
		Me.txtBirthdayType.LabelVisible = false
		Me.txtBirthdayType.LabelWidth = 100
		Me.txtBirthdayType.Location = New System.Drawing.Point(581, 176)
		Me.txtBirthdayType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtBirthdayType.NoteVisible = false
		Me.txtBirthdayType.NoteWidth = 50
		Me.txtBirthdayType.Size = New System.Drawing.Size(70, 24)
		Me.txtBirthdayType.TabIndex = 134
		Me.txtBirthdayType.TextFormat = ""
		Me.txtBirthdayType.TextMultiLine = false
		Me.txtBirthdayType.TextWidth = 200
		'
		'txtEmailAddress
		'
		Me.txtEmailAddress.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtEmailAddress.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtEmailAddress.ColumnSepWidth = CType(1,Byte)
		Me.txtEmailAddress.EditorAutoSize = true
		Me.txtEmailAddress.EditorBackColor = System.Drawing.Color.White
		Me.txtEmailAddress.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtEmailAddress.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtEmailAddress.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtEmailAddress.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtEmailAddress.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtEmailAddress.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtEmailAddress.EditorForeColor = System.Drawing.Color.Black
		Me.txtEmailAddress.EditorLocked = false
		Me.txtEmailAddress.EditorMultiLine = false
		Me.txtEmailAddress.EditorText = ""
		Me.txtEmailAddress.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtEmailAddress.EditorValue = ""
		Me.txtEmailAddress.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtEmailAddress.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtEmailAddress.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtEmailAddress.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtEmailAddress.LabelForeColor = System.Drawing.Color.Black
		Me.txtEmailAddress.LabelText = "txtEmailAddress"
		Me.txtEmailAddress.LabelVisible = true
		Me.txtEmailAddress.LabelWidth = 100
		Me.txtEmailAddress.Location = New System.Drawing.Point(344, 301)
		Me.txtEmailAddress.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtEmailAddress.NoteVisible = false
		Me.txtEmailAddress.NoteWidth = 50
		Me.txtEmailAddress.Size = New System.Drawing.Size(307, 24)
		Me.txtEmailAddress.TabIndex = 19
		Me.txtEmailAddress.TextFormat = ""
		Me.txtEmailAddress.TextMultiLine = false
		Me.txtEmailAddress.TextWidth = 200
		'
		'txtPhoneNo
		'
		Me.txtPhoneNo.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtPhoneNo.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtPhoneNo.ColumnSepWidth = CType(1,Byte)
		Me.txtPhoneNo.EditorAutoSize = true
		Me.txtPhoneNo.EditorBackColor = System.Drawing.Color.White
		Me.txtPhoneNo.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtPhoneNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPhoneNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtPhoneNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtPhoneNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtPhoneNo.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtPhoneNo.EditorForeColor = System.Drawing.Color.Black
		Me.txtPhoneNo.EditorLocked = false
		Me.txtPhoneNo.EditorMultiLine = false
		Me.txtPhoneNo.EditorText = ""
		Me.txtPhoneNo.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtPhoneNo.EditorValue = ""
		Me.txtPhoneNo.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtPhoneNo.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtPhoneNo.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtPhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtPhoneNo.LabelForeColor = System.Drawing.Color.Black
		Me.txtPhoneNo.LabelText = "txtPhoneNo"
		Me.txtPhoneNo.LabelVisible = true
		Me.txtPhoneNo.LabelWidth = 100
		Me.txtPhoneNo.Location = New System.Drawing.Point(344, 207)
		Me.txtPhoneNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtPhoneNo.NoteVisible = false
		Me.txtPhoneNo.NoteWidth = 50
		Me.txtPhoneNo.Size = New System.Drawing.Size(307, 24)
		Me.txtPhoneNo.TabIndex = 10
		Me.txtPhoneNo.TextFormat = ""
		Me.txtPhoneNo.TextMultiLine = false
		Me.txtPhoneNo.TextWidth = 200
		'
		'txtBirthday
		'
		Me.txtBirthday.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtBirthday.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtBirthday.ColumnSepWidth = CType(1,Byte)
		Me.txtBirthday.EditorAutoSize = true
		Me.txtBirthday.EditorBackColor = System.Drawing.Color.White
		Me.txtBirthday.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtBirthday.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtBirthday.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtBirthday.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtBirthday.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtBirthday.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtBirthday.EditorForeColor = System.Drawing.Color.Black
		Me.txtBirthday.EditorLocked = false
		Me.txtBirthday.EditorMultiLine = false
		Me.txtBirthday.EditorText = ""
		Me.txtBirthday.EditorType = CType(4,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtBirthday.EditorValue = New Date(2012, 11, 25, 18, 46, 15, 281)
		Me.txtBirthday.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtBirthday.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtBirthday.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtBirthday.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtBirthday.LabelForeColor = System.Drawing.Color.Black
		Me.txtBirthday.LabelText = "txtBirthday"
		Me.txtBirthday.LabelVisible = true
		Me.txtBirthday.LabelWidth = 100
		Me.txtBirthday.Location = New System.Drawing.Point(344, 176)
		Me.txtBirthday.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtBirthday.NoteVisible = false
		Me.txtBirthday.NoteWidth = 50
		Me.txtBirthday.Size = New System.Drawing.Size(231, 24)
		Me.txtBirthday.TabIndex = 9
		Me.txtBirthday.TextFormat = ""
		Me.txtBirthday.TextMultiLine = false
		Me.txtBirthday.TextWidth = 200
		'
		'txtMobilePhoneNo
		'
		Me.txtMobilePhoneNo.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtMobilePhoneNo.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtMobilePhoneNo.ColumnSepWidth = CType(1,Byte)
		Me.txtMobilePhoneNo.EditorAutoSize = true
		Me.txtMobilePhoneNo.EditorBackColor = System.Drawing.Color.White
		Me.txtMobilePhoneNo.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtMobilePhoneNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtMobilePhoneNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtMobilePhoneNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtMobilePhoneNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtMobilePhoneNo.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtMobilePhoneNo.EditorForeColor = System.Drawing.Color.Black
		Me.txtMobilePhoneNo.EditorLocked = false
		Me.txtMobilePhoneNo.EditorMultiLine = false
		Me.txtMobilePhoneNo.EditorText = ""
		Me.txtMobilePhoneNo.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtMobilePhoneNo.EditorValue = ""
		Me.txtMobilePhoneNo.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtMobilePhoneNo.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtMobilePhoneNo.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtMobilePhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtMobilePhoneNo.LabelForeColor = System.Drawing.Color.Black
		Me.txtMobilePhoneNo.LabelText = "txtMobilePhoneNo"
		Me.txtMobilePhoneNo.LabelVisible = true
		Me.txtMobilePhoneNo.LabelWidth = 120
		Me.txtMobilePhoneNo.Location = New System.Drawing.Point(6, 205)
		Me.txtMobilePhoneNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtMobilePhoneNo.NoteVisible = false
		Me.txtMobilePhoneNo.NoteWidth = 50
		Me.txtMobilePhoneNo.Size = New System.Drawing.Size(302, 24)
		Me.txtMobilePhoneNo.TabIndex = 11
		Me.txtMobilePhoneNo.TextFormat = ""
		Me.txtMobilePhoneNo.TextMultiLine = false
		Me.txtMobilePhoneNo.TextWidth = 200
		'
		'txtCardNo
		'
		Me.txtCardNo.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtCardNo.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtCardNo.ColumnSepWidth = CType(1,Byte)
		Me.txtCardNo.EditorAutoSize = true
		Me.txtCardNo.EditorBackColor = System.Drawing.Color.White
		Me.txtCardNo.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtCardNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtCardNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtCardNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtCardNo.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtCardNo.EditorForeColor = System.Drawing.Color.Black
		Me.txtCardNo.EditorLocked = false
		Me.txtCardNo.EditorMultiLine = false
		Me.txtCardNo.EditorText = ""
		Me.txtCardNo.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtCardNo.EditorValue = ""
		Me.txtCardNo.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtCardNo.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtCardNo.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtCardNo.LabelForeColor = System.Drawing.Color.Black
		Me.txtCardNo.LabelText = "txtCardNo"
		Me.txtCardNo.LabelVisible = true
		Me.txtCardNo.LabelWidth = 120
		Me.txtCardNo.Location = New System.Drawing.Point(5, 18)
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
		Me.txtCardNo.NoteText = ""
		Me.txtCardNo.NoteVisible = false
		Me.txtCardNo.NoteWidth = 50
		Me.txtCardNo.Size = New System.Drawing.Size(303, 24)
		Me.txtCardNo.TabIndex = 0
		Me.txtCardNo.TextFormat = ""
		Me.txtCardNo.TextMultiLine = false
		Me.txtCardNo.TextWidth = 200
		'
		'txtQQ
		'
		Me.txtQQ.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtQQ.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtQQ.ColumnSepWidth = CType(1,Byte)
		Me.txtQQ.EditorAutoSize = true
		Me.txtQQ.EditorBackColor = System.Drawing.Color.White
		Me.txtQQ.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtQQ.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtQQ.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtQQ.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtQQ.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtQQ.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtQQ.EditorForeColor = System.Drawing.Color.Black
		Me.txtQQ.EditorLocked = false
		Me.txtQQ.EditorMultiLine = false
		Me.txtQQ.EditorText = ""
		Me.txtQQ.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtQQ.EditorValue = ""
		Me.txtQQ.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtQQ.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtQQ.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtQQ.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtQQ.LabelForeColor = System.Drawing.Color.Black
		Me.txtQQ.LabelText = "txtQQ"
		Me.txtQQ.LabelVisible = true
		Me.txtQQ.LabelWidth = 120
		Me.txtQQ.Location = New System.Drawing.Point(6, 367)
		Me.txtQQ.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtQQ.NoteVisible = false
		Me.txtQQ.NoteWidth = 50
		Me.txtQQ.Size = New System.Drawing.Size(303, 24)
		Me.txtQQ.TabIndex = 20
		Me.txtQQ.TextFormat = ""
		Me.txtQQ.TextMultiLine = false
		Me.txtQQ.TextWidth = 200
		'
		'txtwkidno
		'
		Me.txtwkidno.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtwkidno.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtwkidno.ColumnSepWidth = CType(1,Byte)
		Me.txtwkidno.EditorAutoSize = true
		Me.txtwkidno.EditorBackColor = System.Drawing.Color.White
		Me.txtwkidno.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtwkidno.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtwkidno.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtwkidno.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtwkidno.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtwkidno.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtwkidno.EditorForeColor = System.Drawing.Color.Black
		Me.txtwkidno.EditorLocked = false
		Me.txtwkidno.EditorMultiLine = false
		Me.txtwkidno.EditorText = ""
		Me.txtwkidno.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtwkidno.EditorValue = ""
		Me.txtwkidno.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtwkidno.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtwkidno.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtwkidno.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtwkidno.LabelForeColor = System.Drawing.Color.Black
		Me.txtwkidno.LabelText = "txtwkidno"
		Me.txtwkidno.LabelVisible = true
		Me.txtwkidno.LabelWidth = 100
		Me.txtwkidno.Location = New System.Drawing.Point(344, 50)
		Me.txtwkidno.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtwkidno.NoteVisible = false
		Me.txtwkidno.NoteWidth = 50
		Me.txtwkidno.Size = New System.Drawing.Size(307, 24)
		Me.txtwkidno.TabIndex = 8
		Me.txtwkidno.TextFormat = ""
		Me.txtwkidno.TextMultiLine = false
		Me.txtwkidno.TextWidth = 200
		'
		'txtMemberGradeID
		'
		Me.txtMemberGradeID.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtMemberGradeID.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtMemberGradeID.ColumnSepWidth = CType(1,Byte)
		Me.txtMemberGradeID.EditorAutoSize = true
		Me.txtMemberGradeID.EditorBackColor = System.Drawing.Color.White
		Me.txtMemberGradeID.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtMemberGradeID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtMemberGradeID.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtMemberGradeID.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtMemberGradeID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtMemberGradeID.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtMemberGradeID.EditorForeColor = System.Drawing.Color.Black
		Me.txtMemberGradeID.EditorLocked = false
		Me.txtMemberGradeID.EditorMultiLine = false
		Me.txtMemberGradeID.EditorText = ""
		Me.txtMemberGradeID.EditorType = CType(1,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtMemberGradeID.EditorValue = ""
		Me.txtMemberGradeID.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtMemberGradeID.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtMemberGradeID.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtMemberGradeID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtMemberGradeID.LabelForeColor = System.Drawing.Color.Black
		Me.txtMemberGradeID.LabelText = "txtMemberGradeID"
		Me.txtMemberGradeID.LabelVisible = true
		Me.txtMemberGradeID.LabelWidth = 120
		Me.txtMemberGradeID.Location = New System.Drawing.Point(4, 81)
		Me.txtMemberGradeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtMemberGradeID.NoteVisible = false
		Me.txtMemberGradeID.NoteWidth = 50
		Me.txtMemberGradeID.Size = New System.Drawing.Size(303, 24)
		Me.txtMemberGradeID.TabIndex = 2
		Me.txtMemberGradeID.TextFormat = ""
		Me.txtMemberGradeID.TextMultiLine = false
		Me.txtMemberGradeID.TextWidth = 200
		'
		'txtMemberName
		'
		Me.txtMemberName.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtMemberName.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtMemberName.ColumnSepWidth = CType(1,Byte)
		Me.txtMemberName.EditorAutoSize = true
		Me.txtMemberName.EditorBackColor = System.Drawing.Color.White
		Me.txtMemberName.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtMemberName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtMemberName.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtMemberName.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtMemberName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtMemberName.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtMemberName.EditorForeColor = System.Drawing.Color.Black
		Me.txtMemberName.EditorLocked = false
		Me.txtMemberName.EditorMultiLine = false
		Me.txtMemberName.EditorText = ""
		Me.txtMemberName.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtMemberName.EditorValue = ""
		Me.txtMemberName.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtMemberName.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtMemberName.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtMemberName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtMemberName.LabelForeColor = System.Drawing.Color.Black
		Me.txtMemberName.LabelText = "txtMemberName"
		Me.txtMemberName.LabelVisible = true
		Me.txtMemberName.LabelWidth = 100
		Me.txtMemberName.Location = New System.Drawing.Point(344, 18)
		Me.txtMemberName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtMemberName.NoteVisible = false
		Me.txtMemberName.NoteWidth = 50
		Me.txtMemberName.Size = New System.Drawing.Size(307, 24)
		Me.txtMemberName.TabIndex = 1
		Me.txtMemberName.TextFormat = ""
		Me.txtMemberName.TextMultiLine = false
		Me.txtMemberName.TextWidth = 200
		'
		'txtAddressLine1
		'
		Me.txtAddressLine1.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtAddressLine1.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtAddressLine1.ColumnSepWidth = CType(1,Byte)
		Me.txtAddressLine1.EditorAutoSize = true
		Me.txtAddressLine1.EditorBackColor = System.Drawing.Color.White
		Me.txtAddressLine1.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtAddressLine1.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtAddressLine1.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtAddressLine1.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtAddressLine1.EditorForeColor = System.Drawing.Color.Black
		Me.txtAddressLine1.EditorLocked = false
		Me.txtAddressLine1.EditorMultiLine = false
		Me.txtAddressLine1.EditorText = ""
		Me.txtAddressLine1.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtAddressLine1.EditorValue = ""
		Me.txtAddressLine1.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtAddressLine1.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtAddressLine1.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtAddressLine1.LabelForeColor = System.Drawing.Color.Black
		Me.txtAddressLine1.LabelText = "txtAddressLine1"
		Me.txtAddressLine1.LabelVisible = true
		Me.txtAddressLine1.LabelWidth = 120
		Me.txtAddressLine1.Location = New System.Drawing.Point(6, 270)
		Me.txtAddressLine1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtAddressLine1.NoteVisible = false
		Me.txtAddressLine1.NoteWidth = 50
		Me.txtAddressLine1.Size = New System.Drawing.Size(303, 24)
		Me.txtAddressLine1.TabIndex = 14
		Me.txtAddressLine1.TextFormat = ""
		Me.txtAddressLine1.TextMultiLine = false
		Me.txtAddressLine1.TextWidth = 200
		'
		'txtAddressLine3
		'
		Me.txtAddressLine3.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtAddressLine3.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtAddressLine3.ColumnSepWidth = CType(1,Byte)
		Me.txtAddressLine3.EditorAutoSize = true
		Me.txtAddressLine3.EditorBackColor = System.Drawing.Color.White
		Me.txtAddressLine3.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine3.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtAddressLine3.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtAddressLine3.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine3.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtAddressLine3.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtAddressLine3.EditorForeColor = System.Drawing.Color.Black
		Me.txtAddressLine3.EditorLocked = false
		Me.txtAddressLine3.EditorMultiLine = false
		Me.txtAddressLine3.EditorText = ""
		Me.txtAddressLine3.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtAddressLine3.EditorValue = ""
		Me.txtAddressLine3.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtAddressLine3.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtAddressLine3.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtAddressLine3.LabelForeColor = System.Drawing.Color.Black
		Me.txtAddressLine3.LabelText = "txtAddressLine3"
		Me.txtAddressLine3.LabelVisible = true
		Me.txtAddressLine3.LabelWidth = 120
		Me.txtAddressLine3.Location = New System.Drawing.Point(6, 302)
		Me.txtAddressLine3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtAddressLine3.NoteVisible = false
		Me.txtAddressLine3.NoteWidth = 50
		Me.txtAddressLine3.Size = New System.Drawing.Size(303, 24)
		Me.txtAddressLine3.TabIndex = 16
		Me.txtAddressLine3.TextFormat = ""
		Me.txtAddressLine3.TextMultiLine = false
		Me.txtAddressLine3.TextWidth = 200
		'
		'txtAddressLine2
		'
		Me.txtAddressLine2.AutoSizeOption = CType(0,lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
		Me.txtAddressLine2.CharCase = CType(0,lbDataAccessHelper.lbnDataAccess.lbeCharCase)
		Me.txtAddressLine2.ColumnSepWidth = CType(1,Byte)
		Me.txtAddressLine2.EditorAutoSize = true
		Me.txtAddressLine2.EditorBackColor = System.Drawing.Color.White
		Me.txtAddressLine2.EditorBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtAddressLine2.EditorDisabledBackColor = System.Drawing.Color.LightGray
		Me.txtAddressLine2.EditorDisabledBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
		Me.txtAddressLine2.EditorDisabledForeColor = System.Drawing.Color.Black
		Me.txtAddressLine2.EditorForeColor = System.Drawing.Color.Black
		Me.txtAddressLine2.EditorLocked = false
		Me.txtAddressLine2.EditorMultiLine = false
		Me.txtAddressLine2.EditorText = ""
		Me.txtAddressLine2.EditorType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorType)
		Me.txtAddressLine2.EditorValue = ""
		Me.txtAddressLine2.EditorValueType = CType(0,lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
		Me.txtAddressLine2.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtAddressLine2.LabelBorderColor = System.Drawing.Color.Gray
		Me.txtAddressLine2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
		Me.txtAddressLine2.LabelForeColor = System.Drawing.Color.Black
		Me.txtAddressLine2.LabelText = "txtAddressLine2"
		Me.txtAddressLine2.LabelVisible = true
		Me.txtAddressLine2.LabelWidth = 100
		Me.txtAddressLine2.Location = New System.Drawing.Point(344, 238)
		Me.txtAddressLine2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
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
		Me.txtAddressLine2.NoteVisible = false
		Me.txtAddressLine2.NoteWidth = 50
		Me.txtAddressLine2.Size = New System.Drawing.Size(307, 24)
		Me.txtAddressLine2.TabIndex = 15
		Me.txtAddressLine2.TextFormat = ""
		Me.txtAddressLine2.TextMultiLine = false
		Me.txtAddressLine2.TextWidth = 200
		'
		'TabPage2
		'
		Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
		Me.TabPage2.Location = New System.Drawing.Point(4, 22)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Size = New System.Drawing.Size(867, 465)
		Me.TabPage2.TabIndex = 2
		Me.TabPage2.Text = "扩展信息"
		'
		'TableLayoutPanel2
		'
		Me.TableLayoutPanel2.ColumnCount = 3
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
		Me.TableLayoutPanel2.Controls.Add(Me.AC, 0, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 1, 0)
		Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 491)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.RowCount = 1
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
		Me.TableLayoutPanel2.Size = New System.Drawing.Size(875, 50)
		Me.TableLayoutPanel2.TabIndex = 24
		'
		'AC
		'
		Me.AC.Location = New System.Drawing.Point(3, 3)
		Me.AC.Name = "AC"
		Me.AC.OnlyOneButtonMode = true
		Me.AC.Size = New System.Drawing.Size(72, 43)
		Me.AC.TabIndex = 100
		Me.AC.TabStop = false
		Me.AC.Visible = false
		'
		'btnSave
		'
		Me.btnSave.Location = New System.Drawing.Point(396, 3)
		Me.btnSave.Name = "btnSave"
		Me.btnSave.Size = New System.Drawing.Size(83, 34)
		Me.btnSave.TabIndex = 101
		Me.btnSave.Text = "保存(F5)"
		Me.btnSave.UseVisualStyleBackColor = true
		'
		'frmMemberSign
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(875, 541)
		Me.Controls.Add(Me.TabControl1)
		Me.Controls.Add(Me.TableLayoutPanel2)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = true
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "frmMemberSign"
		Me.ShowInTaskbar = false
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "会员登记"
		Me.TabControl1.ResumeLayout(false)
		Me.TabPage1.ResumeLayout(false)
		Me.TabPage1.PerformLayout
		Me.TableLayoutPanel2.ResumeLayout(false)
		Me.ResumeLayout(false)

	End Sub
End Class
