Imports lbDataAccessHelper.lbnDataAccess

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShop
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtShopOwnerUserID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtParentShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtScoreConsumeModeIfNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAllowSendMsgIfNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPostNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMentionRateForOtherShop = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtContactPerson = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtState = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredValConsumeModeIfNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 383)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(776, 49)
        Me.TableLayoutPanel2.TabIndex = 99
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(352, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 43)
        Me.AC.TabIndex = 100
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(776, 377)
        Me.TabControl1.TabIndex = 8
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.txtNote)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(768, 351)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本信息"
        '
        'txtNote
        '
        Me.txtNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtNote.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtNote.ColumnSepWidth = CType(1, Byte)
        Me.txtNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNote.EditorAutoSize = True
        Me.txtNote.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtNote.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtNote.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtNote.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtNote.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtNote.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtNote.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtNote.EditorLocked = False
        Me.txtNote.EditorMultiLine = True
        Me.txtNote.EditorText = ""
        Me.txtNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtNote.EditorValue = ""
        Me.txtNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtNote.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtNote.LabelText = "txtNote"
        Me.txtNote.LabelVisible = True
        Me.txtNote.LabelWidth = 150
        Me.txtNote.Location = New System.Drawing.Point(3, 282)
        Me.txtNote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtNote.MarkText = ""
        Me.txtNote.MarkWidth = 11
        Me.txtNote.MaxLength = 0
        Me.txtNote.MaxValue = 0
        Me.txtNote.MinValue = 0
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtNote.NoteLeftIndent = 2
        Me.txtNote.NoteText = ""
        Me.txtNote.NoteVisible = False
        Me.txtNote.NoteWidth = 50
        Me.txtNote.Size = New System.Drawing.Size(762, 66)
        Me.txtNote.TabIndex = 7
        Me.txtNote.TextFormat = ""
        Me.txtNote.TextMultiLine = False
        Me.txtNote.TextWidth = 200
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.86523!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.13477!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtShopOwnerUserID, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtParentShopID, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtScoreConsumeModeIfNo, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtShopName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPostNo, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMentionRateForOtherShop, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddressLine4, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddressLine3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddressLine1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtContactPerson, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAddressLine2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtPhoneNo, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtState, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAllowSendMsgIfNo, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStoredValConsumeModeIfNo, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(762, 279)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'txtShopOwnerUserID
        '
        Me.txtShopOwnerUserID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopOwnerUserID.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopOwnerUserID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopOwnerUserID.ColumnSepWidth = CType(1, Byte)
        Me.txtShopOwnerUserID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopOwnerUserID.EditorAutoSize = True
        Me.txtShopOwnerUserID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopOwnerUserID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopOwnerUserID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopOwnerUserID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopOwnerUserID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopOwnerUserID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopOwnerUserID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopOwnerUserID.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopOwnerUserID.EditorLocked = False
        Me.txtShopOwnerUserID.EditorMultiLine = False
        Me.txtShopOwnerUserID.EditorText = ""
        Me.txtShopOwnerUserID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopOwnerUserID.EditorValue = ""
        Me.txtShopOwnerUserID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopOwnerUserID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopOwnerUserID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopOwnerUserID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopOwnerUserID.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopOwnerUserID.LabelText = "ShopOwnerUserID"
        Me.txtShopOwnerUserID.LabelVisible = True
        Me.txtShopOwnerUserID.LabelWidth = 150
        Me.txtShopOwnerUserID.Location = New System.Drawing.Point(383, 38)
        Me.txtShopOwnerUserID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopOwnerUserID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopOwnerUserID.MarkText = ""
        Me.txtShopOwnerUserID.MarkWidth = 11
        Me.txtShopOwnerUserID.MaxLength = 0
        Me.txtShopOwnerUserID.MaxValue = 0
        Me.txtShopOwnerUserID.MinValue = 0
        Me.txtShopOwnerUserID.Name = "txtShopOwnerUserID"
        Me.txtShopOwnerUserID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopOwnerUserID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopOwnerUserID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopOwnerUserID.NoteLeftIndent = 2
        Me.txtShopOwnerUserID.NoteText = ""
        Me.txtShopOwnerUserID.NoteVisible = False
        Me.txtShopOwnerUserID.NoteWidth = 50
        Me.txtShopOwnerUserID.Size = New System.Drawing.Size(375, 24)
        Me.txtShopOwnerUserID.TabIndex = 103
        Me.txtShopOwnerUserID.TextFormat = ""
        Me.txtShopOwnerUserID.TextMultiLine = False
        Me.txtShopOwnerUserID.TextWidth = 180
        '
        'txtParentShopID
        '
        Me.txtParentShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtParentShopID.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtParentShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtParentShopID.ColumnSepWidth = CType(1, Byte)
        Me.txtParentShopID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtParentShopID.EditorAutoSize = True
        Me.txtParentShopID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtParentShopID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtParentShopID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtParentShopID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtParentShopID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtParentShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtParentShopID.EditorLocked = False
        Me.txtParentShopID.EditorMultiLine = False
        Me.txtParentShopID.EditorText = ""
        Me.txtParentShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtParentShopID.EditorValue = ""
        Me.txtParentShopID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtParentShopID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParentShopID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtParentShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtParentShopID.LabelText = "ParentShopID"
        Me.txtParentShopID.LabelVisible = True
        Me.txtParentShopID.LabelWidth = 150
        Me.txtParentShopID.Location = New System.Drawing.Point(4, 38)
        Me.txtParentShopID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtParentShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtParentShopID.MarkText = ""
        Me.txtParentShopID.MarkWidth = 11
        Me.txtParentShopID.MaxLength = 0
        Me.txtParentShopID.MaxValue = 0
        Me.txtParentShopID.MinValue = 0
        Me.txtParentShopID.Name = "txtParentShopID"
        Me.txtParentShopID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtParentShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtParentShopID.NoteLeftIndent = 2
        Me.txtParentShopID.NoteText = ""
        Me.txtParentShopID.NoteVisible = False
        Me.txtParentShopID.NoteWidth = 50
        Me.txtParentShopID.Size = New System.Drawing.Size(371, 24)
        Me.txtParentShopID.TabIndex = 101
        Me.txtParentShopID.TextFormat = ""
        Me.txtParentShopID.TextMultiLine = False
        Me.txtParentShopID.TextWidth = 180
        '
        'txtScoreConsumeModeIfNo
        '
        Me.txtScoreConsumeModeIfNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtScoreConsumeModeIfNo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtScoreConsumeModeIfNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtScoreConsumeModeIfNo.ColumnSepWidth = CType(1, Byte)
        Me.txtScoreConsumeModeIfNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtScoreConsumeModeIfNo.EditorAutoSize = True
        Me.txtScoreConsumeModeIfNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtScoreConsumeModeIfNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtScoreConsumeModeIfNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtScoreConsumeModeIfNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtScoreConsumeModeIfNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtScoreConsumeModeIfNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtScoreConsumeModeIfNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtScoreConsumeModeIfNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtScoreConsumeModeIfNo.EditorLocked = False
        Me.txtScoreConsumeModeIfNo.EditorMultiLine = False
        Me.txtScoreConsumeModeIfNo.EditorText = ""
        Me.txtScoreConsumeModeIfNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtScoreConsumeModeIfNo.EditorValue = ""
        Me.txtScoreConsumeModeIfNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtScoreConsumeModeIfNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScoreConsumeModeIfNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtScoreConsumeModeIfNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreConsumeModeIfNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtScoreConsumeModeIfNo.LabelText = "ScoreConsumeModeIfNo"
        Me.txtScoreConsumeModeIfNo.LabelVisible = True
        Me.txtScoreConsumeModeIfNo.LabelWidth = 150
        Me.txtScoreConsumeModeIfNo.Location = New System.Drawing.Point(383, 213)
        Me.txtScoreConsumeModeIfNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtScoreConsumeModeIfNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtScoreConsumeModeIfNo.MarkText = ""
        Me.txtScoreConsumeModeIfNo.MarkWidth = 11
        Me.txtScoreConsumeModeIfNo.MaxLength = 0
        Me.txtScoreConsumeModeIfNo.MaxValue = 0
        Me.txtScoreConsumeModeIfNo.MinValue = 0
        Me.txtScoreConsumeModeIfNo.Name = "txtScoreConsumeModeIfNo"
        Me.txtScoreConsumeModeIfNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtScoreConsumeModeIfNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreConsumeModeIfNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtScoreConsumeModeIfNo.NoteLeftIndent = 2
        Me.txtScoreConsumeModeIfNo.NoteText = ""
        Me.txtScoreConsumeModeIfNo.NoteVisible = False
        Me.txtScoreConsumeModeIfNo.NoteWidth = 50
        Me.txtScoreConsumeModeIfNo.Size = New System.Drawing.Size(375, 24)
        Me.txtScoreConsumeModeIfNo.TabIndex = 104
        Me.txtScoreConsumeModeIfNo.TextFormat = ""
        Me.txtScoreConsumeModeIfNo.TextMultiLine = False
        Me.txtScoreConsumeModeIfNo.TextWidth = 180
        '
        'txtAllowSendMsgIfNo
        '
        Me.txtAllowSendMsgIfNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAllowSendMsgIfNo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowSendMsgIfNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowSendMsgIfNo.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowSendMsgIfNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAllowSendMsgIfNo.EditorAutoSize = True
        Me.txtAllowSendMsgIfNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowSendMsgIfNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowSendMsgIfNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowSendMsgIfNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowSendMsgIfNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowSendMsgIfNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowSendMsgIfNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowSendMsgIfNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowSendMsgIfNo.EditorLocked = False
        Me.txtAllowSendMsgIfNo.EditorMultiLine = False
        Me.txtAllowSendMsgIfNo.EditorText = ""
        Me.txtAllowSendMsgIfNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtAllowSendMsgIfNo.EditorValue = ""
        Me.txtAllowSendMsgIfNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAllowSendMsgIfNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowSendMsgIfNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowSendMsgIfNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowSendMsgIfNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowSendMsgIfNo.LabelText = "AllowSendMsgIfNo"
        Me.txtAllowSendMsgIfNo.LabelVisible = True
        Me.txtAllowSendMsgIfNo.LabelWidth = 150
        Me.txtAllowSendMsgIfNo.Location = New System.Drawing.Point(4, 248)
        Me.txtAllowSendMsgIfNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowSendMsgIfNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowSendMsgIfNo.MarkText = ""
        Me.txtAllowSendMsgIfNo.MarkWidth = 11
        Me.txtAllowSendMsgIfNo.MaxLength = 0
        Me.txtAllowSendMsgIfNo.MaxValue = 0
        Me.txtAllowSendMsgIfNo.MinValue = 0
        Me.txtAllowSendMsgIfNo.Name = "txtAllowSendMsgIfNo"
        Me.txtAllowSendMsgIfNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowSendMsgIfNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowSendMsgIfNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowSendMsgIfNo.NoteLeftIndent = 2
        Me.txtAllowSendMsgIfNo.NoteText = ""
        Me.txtAllowSendMsgIfNo.NoteVisible = False
        Me.txtAllowSendMsgIfNo.NoteWidth = 50
        Me.txtAllowSendMsgIfNo.Size = New System.Drawing.Size(371, 24)
        Me.txtAllowSendMsgIfNo.TabIndex = 103
        Me.txtAllowSendMsgIfNo.TextFormat = ""
        Me.txtAllowSendMsgIfNo.TextMultiLine = False
        Me.txtAllowSendMsgIfNo.TextWidth = 180
        '
        'txtShopName
        '
        Me.txtShopName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopName.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopName.ColumnSepWidth = CType(1, Byte)
        Me.txtShopName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopName.EditorAutoSize = True
        Me.txtShopName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopName.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopName.EditorLocked = False
        Me.txtShopName.EditorMultiLine = False
        Me.txtShopName.EditorText = ""
        Me.txtShopName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtShopName.EditorValue = ""
        Me.txtShopName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopName.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopName.LabelText = "txtShopName"
        Me.txtShopName.LabelVisible = True
        Me.txtShopName.LabelWidth = 150
        Me.txtShopName.Location = New System.Drawing.Point(4, 3)
        Me.txtShopName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopName.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopName.MarkText = ""
        Me.txtShopName.MarkWidth = 11
        Me.txtShopName.MaxLength = 0
        Me.txtShopName.MaxValue = 0
        Me.txtShopName.MinValue = 0
        Me.txtShopName.Name = "txtShopName"
        Me.txtShopName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopName.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopName.NoteLeftIndent = 2
        Me.txtShopName.NoteText = ""
        Me.txtShopName.NoteVisible = False
        Me.txtShopName.NoteWidth = 50
        Me.txtShopName.Size = New System.Drawing.Size(371, 24)
        Me.txtShopName.TabIndex = 0
        Me.txtShopName.TextFormat = ""
        Me.txtShopName.TextMultiLine = False
        Me.txtShopName.TextWidth = 180
        '
        'txtPostNo
        '
        Me.txtPostNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPostNo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPostNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPostNo.ColumnSepWidth = CType(1, Byte)
        Me.txtPostNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPostNo.EditorAutoSize = True
        Me.txtPostNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPostNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPostNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPostNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPostNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPostNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPostNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPostNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtPostNo.EditorLocked = False
        Me.txtPostNo.EditorMultiLine = False
        Me.txtPostNo.EditorText = ""
        Me.txtPostNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPostNo.EditorValue = ""
        Me.txtPostNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPostNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPostNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPostNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPostNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtPostNo.LabelText = "txtPostNo"
        Me.txtPostNo.LabelVisible = True
        Me.txtPostNo.LabelWidth = 150
        Me.txtPostNo.Location = New System.Drawing.Point(4, 178)
        Me.txtPostNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPostNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtPostNo.MarkText = ""
        Me.txtPostNo.MarkWidth = 11
        Me.txtPostNo.MaxLength = 0
        Me.txtPostNo.MaxValue = 0
        Me.txtPostNo.MinValue = 0
        Me.txtPostNo.Name = "txtPostNo"
        Me.txtPostNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPostNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPostNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtPostNo.NoteLeftIndent = 2
        Me.txtPostNo.NoteText = ""
        Me.txtPostNo.NoteVisible = False
        Me.txtPostNo.NoteWidth = 50
        Me.txtPostNo.Size = New System.Drawing.Size(371, 24)
        Me.txtPostNo.TabIndex = 8
        Me.txtPostNo.TextFormat = ""
        Me.txtPostNo.TextMultiLine = False
        Me.txtPostNo.TextWidth = 180
        '
        'txtMentionRateForOtherShop
        '
        Me.txtMentionRateForOtherShop.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMentionRateForOtherShop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMentionRateForOtherShop.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMentionRateForOtherShop.ColumnSepWidth = CType(1, Byte)
        Me.txtMentionRateForOtherShop.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMentionRateForOtherShop.EditorAutoSize = True
        Me.txtMentionRateForOtherShop.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMentionRateForOtherShop.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMentionRateForOtherShop.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMentionRateForOtherShop.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMentionRateForOtherShop.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMentionRateForOtherShop.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMentionRateForOtherShop.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMentionRateForOtherShop.EditorForeColor = System.Drawing.Color.Black
        Me.txtMentionRateForOtherShop.EditorLocked = False
        Me.txtMentionRateForOtherShop.EditorMultiLine = False
        Me.txtMentionRateForOtherShop.EditorText = ""
        Me.txtMentionRateForOtherShop.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMentionRateForOtherShop.EditorValue = ""
        Me.txtMentionRateForOtherShop.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtMentionRateForOtherShop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMentionRateForOtherShop.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMentionRateForOtherShop.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionRateForOtherShop.LabelForeColor = System.Drawing.Color.Black
        Me.txtMentionRateForOtherShop.LabelText = "MentionRateForOtherShop"
        Me.txtMentionRateForOtherShop.LabelVisible = True
        Me.txtMentionRateForOtherShop.LabelWidth = 150
        Me.txtMentionRateForOtherShop.Location = New System.Drawing.Point(383, 178)
        Me.txtMentionRateForOtherShop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMentionRateForOtherShop.MarkForeColor = System.Drawing.Color.Red
        Me.txtMentionRateForOtherShop.MarkText = ""
        Me.txtMentionRateForOtherShop.MarkWidth = 11
        Me.txtMentionRateForOtherShop.MaxLength = 0
        Me.txtMentionRateForOtherShop.MaxValue = 0
        Me.txtMentionRateForOtherShop.MinValue = 0
        Me.txtMentionRateForOtherShop.Name = "txtMentionRateForOtherShop"
        Me.txtMentionRateForOtherShop.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMentionRateForOtherShop.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionRateForOtherShop.NoteForeColor = System.Drawing.Color.Black
        Me.txtMentionRateForOtherShop.NoteLeftIndent = 2
        Me.txtMentionRateForOtherShop.NoteText = "非本店会员消费返点"
        Me.txtMentionRateForOtherShop.NoteVisible = True
        Me.txtMentionRateForOtherShop.NoteWidth = 130
        Me.txtMentionRateForOtherShop.Size = New System.Drawing.Size(375, 24)
        Me.txtMentionRateForOtherShop.TabIndex = 105
        Me.txtMentionRateForOtherShop.TextFormat = ""
        Me.txtMentionRateForOtherShop.TextMultiLine = False
        Me.txtMentionRateForOtherShop.TextWidth = 180
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine4.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine4.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddressLine4.EditorAutoSize = True
        Me.txtAddressLine4.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine4.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine4.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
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
        Me.txtAddressLine4.LabelWidth = 150
        Me.txtAddressLine4.Location = New System.Drawing.Point(383, 143)
        Me.txtAddressLine4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAddressLine4.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine4.MarkText = ""
        Me.txtAddressLine4.MarkWidth = 11
        Me.txtAddressLine4.MaxLength = 0
        Me.txtAddressLine4.MaxValue = 0
        Me.txtAddressLine4.MinValue = 0
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.NoteLeftIndent = 2
        Me.txtAddressLine4.NoteText = ""
        Me.txtAddressLine4.NoteVisible = False
        Me.txtAddressLine4.NoteWidth = 50
        Me.txtAddressLine4.Size = New System.Drawing.Size(375, 24)
        Me.txtAddressLine4.TabIndex = 6
        Me.txtAddressLine4.TextFormat = ""
        Me.txtAddressLine4.TextMultiLine = False
        Me.txtAddressLine4.TextWidth = 180
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine3.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine3.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddressLine3.EditorAutoSize = True
        Me.txtAddressLine3.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine3.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine3.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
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
        Me.txtAddressLine3.LabelWidth = 150
        Me.txtAddressLine3.Location = New System.Drawing.Point(4, 143)
        Me.txtAddressLine3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAddressLine3.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine3.MarkText = ""
        Me.txtAddressLine3.MarkWidth = 11
        Me.txtAddressLine3.MaxLength = 0
        Me.txtAddressLine3.MaxValue = 0
        Me.txtAddressLine3.MinValue = 0
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.NoteLeftIndent = 2
        Me.txtAddressLine3.NoteText = ""
        Me.txtAddressLine3.NoteVisible = False
        Me.txtAddressLine3.NoteWidth = 50
        Me.txtAddressLine3.Size = New System.Drawing.Size(371, 24)
        Me.txtAddressLine3.TabIndex = 5
        Me.txtAddressLine3.TextFormat = ""
        Me.txtAddressLine3.TextMultiLine = False
        Me.txtAddressLine3.TextWidth = 180
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine1.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddressLine1.EditorAutoSize = True
        Me.txtAddressLine1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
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
        Me.txtAddressLine1.LabelWidth = 150
        Me.txtAddressLine1.Location = New System.Drawing.Point(4, 108)
        Me.txtAddressLine1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAddressLine1.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine1.MarkText = ""
        Me.txtAddressLine1.MarkWidth = 11
        Me.txtAddressLine1.MaxLength = 0
        Me.txtAddressLine1.MaxValue = 0
        Me.txtAddressLine1.MinValue = 0
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.NoteLeftIndent = 2
        Me.txtAddressLine1.NoteText = ""
        Me.txtAddressLine1.NoteVisible = False
        Me.txtAddressLine1.NoteWidth = 50
        Me.txtAddressLine1.Size = New System.Drawing.Size(371, 24)
        Me.txtAddressLine1.TabIndex = 3
        Me.txtAddressLine1.TextFormat = ""
        Me.txtAddressLine1.TextMultiLine = False
        Me.txtAddressLine1.TextWidth = 180
        '
        'txtContactPerson
        '
        Me.txtContactPerson.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtContactPerson.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactPerson.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtContactPerson.ColumnSepWidth = CType(1, Byte)
        Me.txtContactPerson.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtContactPerson.EditorAutoSize = True
        Me.txtContactPerson.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactPerson.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtContactPerson.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactPerson.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtContactPerson.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtContactPerson.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtContactPerson.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtContactPerson.EditorForeColor = System.Drawing.Color.Black
        Me.txtContactPerson.EditorLocked = False
        Me.txtContactPerson.EditorMultiLine = False
        Me.txtContactPerson.EditorText = ""
        Me.txtContactPerson.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtContactPerson.EditorValue = ""
        Me.txtContactPerson.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtContactPerson.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactPerson.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtContactPerson.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactPerson.LabelForeColor = System.Drawing.Color.Black
        Me.txtContactPerson.LabelText = "txtContactPerson"
        Me.txtContactPerson.LabelVisible = True
        Me.txtContactPerson.LabelWidth = 150
        Me.txtContactPerson.Location = New System.Drawing.Point(4, 73)
        Me.txtContactPerson.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtContactPerson.MarkForeColor = System.Drawing.Color.Red
        Me.txtContactPerson.MarkText = ""
        Me.txtContactPerson.MarkWidth = 11
        Me.txtContactPerson.MaxLength = 0
        Me.txtContactPerson.MaxValue = 0
        Me.txtContactPerson.MinValue = 0
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtContactPerson.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactPerson.NoteForeColor = System.Drawing.Color.Black
        Me.txtContactPerson.NoteLeftIndent = 2
        Me.txtContactPerson.NoteText = ""
        Me.txtContactPerson.NoteVisible = False
        Me.txtContactPerson.NoteWidth = 50
        Me.txtContactPerson.Size = New System.Drawing.Size(371, 24)
        Me.txtContactPerson.TabIndex = 1
        Me.txtContactPerson.TextFormat = ""
        Me.txtContactPerson.TextMultiLine = False
        Me.txtContactPerson.TextWidth = 180
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAddressLine2.ColumnSepWidth = CType(1, Byte)
        Me.txtAddressLine2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAddressLine2.EditorAutoSize = True
        Me.txtAddressLine2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAddressLine2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAddressLine2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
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
        Me.txtAddressLine2.LabelWidth = 150
        Me.txtAddressLine2.Location = New System.Drawing.Point(383, 108)
        Me.txtAddressLine2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAddressLine2.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine2.MarkText = ""
        Me.txtAddressLine2.MarkWidth = 11
        Me.txtAddressLine2.MaxLength = 0
        Me.txtAddressLine2.MaxValue = 0
        Me.txtAddressLine2.MinValue = 0
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAddressLine2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.NoteLeftIndent = 2
        Me.txtAddressLine2.NoteText = ""
        Me.txtAddressLine2.NoteVisible = False
        Me.txtAddressLine2.NoteWidth = 50
        Me.txtAddressLine2.Size = New System.Drawing.Size(375, 24)
        Me.txtAddressLine2.TabIndex = 4
        Me.txtAddressLine2.TextFormat = ""
        Me.txtAddressLine2.TextMultiLine = False
        Me.txtAddressLine2.TextWidth = 180
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPhoneNo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPhoneNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPhoneNo.ColumnSepWidth = CType(1, Byte)
        Me.txtPhoneNo.Dock = System.Windows.Forms.DockStyle.Top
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
        Me.txtPhoneNo.LabelWidth = 150
        Me.txtPhoneNo.Location = New System.Drawing.Point(383, 73)
        Me.txtPhoneNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtPhoneNo.MarkText = ""
        Me.txtPhoneNo.MarkWidth = 11
        Me.txtPhoneNo.MaxLength = 0
        Me.txtPhoneNo.MaxValue = 0
        Me.txtPhoneNo.MinValue = 0
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.NoteLeftIndent = 2
        Me.txtPhoneNo.NoteText = ""
        Me.txtPhoneNo.NoteVisible = False
        Me.txtPhoneNo.NoteWidth = 50
        Me.txtPhoneNo.Size = New System.Drawing.Size(375, 24)
        Me.txtPhoneNo.TabIndex = 2
        Me.txtPhoneNo.TextFormat = ""
        Me.txtPhoneNo.TextMultiLine = False
        Me.txtPhoneNo.TextWidth = 180
        '
        'txtState
        '
        Me.txtState.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtState.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtState.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtState.ColumnSepWidth = CType(1, Byte)
        Me.txtState.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtState.EditorAutoSize = True
        Me.txtState.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtState.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtState.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtState.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtState.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtState.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtState.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtState.EditorForeColor = System.Drawing.Color.Black
        Me.txtState.EditorLocked = False
        Me.txtState.EditorMultiLine = False
        Me.txtState.EditorText = ""
        Me.txtState.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtState.EditorValue = ""
        Me.txtState.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtState.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtState.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtState.LabelForeColor = System.Drawing.Color.Black
        Me.txtState.LabelText = "State"
        Me.txtState.LabelVisible = True
        Me.txtState.LabelWidth = 150
        Me.txtState.Location = New System.Drawing.Point(383, 3)
        Me.txtState.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtState.MarkForeColor = System.Drawing.Color.Red
        Me.txtState.MarkText = ""
        Me.txtState.MarkWidth = 11
        Me.txtState.MaxLength = 0
        Me.txtState.MaxValue = 0
        Me.txtState.MinValue = 0
        Me.txtState.Name = "txtState"
        Me.txtState.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtState.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtState.NoteForeColor = System.Drawing.Color.Black
        Me.txtState.NoteLeftIndent = 2
        Me.txtState.NoteText = ""
        Me.txtState.NoteVisible = False
        Me.txtState.NoteWidth = 50
        Me.txtState.Size = New System.Drawing.Size(375, 24)
        Me.txtState.TabIndex = 102
        Me.txtState.TextFormat = ""
        Me.txtState.TextMultiLine = False
        Me.txtState.TextWidth = 180
        '
        'txtStoredValConsumeModeIfNo
        '
        Me.txtStoredValConsumeModeIfNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredValConsumeModeIfNo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValConsumeModeIfNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValConsumeModeIfNo.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValConsumeModeIfNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredValConsumeModeIfNo.EditorAutoSize = True
        Me.txtStoredValConsumeModeIfNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValConsumeModeIfNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValConsumeModeIfNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValConsumeModeIfNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValConsumeModeIfNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValConsumeModeIfNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValConsumeModeIfNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredValConsumeModeIfNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredValConsumeModeIfNo.EditorLocked = False
        Me.txtStoredValConsumeModeIfNo.EditorMultiLine = False
        Me.txtStoredValConsumeModeIfNo.EditorText = ""
        Me.txtStoredValConsumeModeIfNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtStoredValConsumeModeIfNo.EditorValue = ""
        Me.txtStoredValConsumeModeIfNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredValConsumeModeIfNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredValConsumeModeIfNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValConsumeModeIfNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValConsumeModeIfNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValConsumeModeIfNo.LabelText = "StoredValConsumeModeIfNo"
        Me.txtStoredValConsumeModeIfNo.LabelVisible = True
        Me.txtStoredValConsumeModeIfNo.LabelWidth = 150
        Me.txtStoredValConsumeModeIfNo.Location = New System.Drawing.Point(4, 213)
        Me.txtStoredValConsumeModeIfNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredValConsumeModeIfNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValConsumeModeIfNo.MarkText = ""
        Me.txtStoredValConsumeModeIfNo.MarkWidth = 11
        Me.txtStoredValConsumeModeIfNo.MaxLength = 0
        Me.txtStoredValConsumeModeIfNo.MaxValue = 0
        Me.txtStoredValConsumeModeIfNo.MinValue = 0
        Me.txtStoredValConsumeModeIfNo.Name = "txtStoredValConsumeModeIfNo"
        Me.txtStoredValConsumeModeIfNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValConsumeModeIfNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValConsumeModeIfNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValConsumeModeIfNo.NoteLeftIndent = 2
        Me.txtStoredValConsumeModeIfNo.NoteText = ""
        Me.txtStoredValConsumeModeIfNo.NoteVisible = False
        Me.txtStoredValConsumeModeIfNo.NoteWidth = 50
        Me.txtStoredValConsumeModeIfNo.Size = New System.Drawing.Size(371, 24)
        Me.txtStoredValConsumeModeIfNo.TabIndex = 106
        Me.txtStoredValConsumeModeIfNo.TextFormat = ""
        Me.txtStoredValConsumeModeIfNo.TextMultiLine = False
        Me.txtStoredValConsumeModeIfNo.TextWidth = 180
        '
        'frmShop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 432)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShop"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "店铺设置"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtShopName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtContactPerson As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPostNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtParentShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAllowSendMsgIfNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtScoreConsumeModeIfNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionRateForOtherShop As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopOwnerUserID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtState As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredValConsumeModeIfNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
