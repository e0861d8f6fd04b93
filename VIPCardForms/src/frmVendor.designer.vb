<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendor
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtTaxNumber = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtBankName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtVendorName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCreditRating = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPostalCode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtActiveFlag = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtVendorNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtdboWebServiceURL = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtEmailAddress = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtContactName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMobilePhoneNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAccountNumber = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQQ = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAddressLine1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(645, 427)
        Me.TabControl1.TabIndex = 127
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.txtTaxNumber)
        Me.TabPage1.Controls.Add(Me.txtBankName)
        Me.TabPage1.Controls.Add(Me.txtVendorName)
        Me.TabPage1.Controls.Add(Me.txtAddressLine4)
        Me.TabPage1.Controls.Add(Me.txtCreditRating)
        Me.TabPage1.Controls.Add(Me.txtPostalCode)
        Me.TabPage1.Controls.Add(Me.txtActiveFlag)
        Me.TabPage1.Controls.Add(Me.txtVendorNote)
        Me.TabPage1.Controls.Add(Me.txtdboWebServiceURL)
        Me.TabPage1.Controls.Add(Me.txtAddressLine3)
        Me.TabPage1.Controls.Add(Me.txtEmailAddress)
        Me.TabPage1.Controls.Add(Me.txtContactName)
        Me.TabPage1.Controls.Add(Me.txtPhoneNo)
        Me.TabPage1.Controls.Add(Me.txtAddressLine2)
        Me.TabPage1.Controls.Add(Me.txtMobilePhoneNo)
        Me.TabPage1.Controls.Add(Me.txtAccountNumber)
        Me.TabPage1.Controls.Add(Me.txtQQ)
        Me.TabPage1.Controls.Add(Me.txtAddressLine1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(637, 401)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本信息"
        '
        'txtTaxNumber
        '
        Me.txtTaxNumber.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTaxNumber.EditorForeColor = System.Drawing.Color.Black
        Me.txtTaxNumber.EditorLocked = False
        Me.txtTaxNumber.EditorMultiLine = False
        Me.txtTaxNumber.EditorText = ""
        Me.txtTaxNumber.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTaxNumber.EditorValue = ""
        Me.txtTaxNumber.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTaxNumber.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaxNumber.LabelForeColor = System.Drawing.Color.Black
        Me.txtTaxNumber.LabelText = "TaxNumber"
        Me.txtTaxNumber.LabelVisible = True
        Me.txtTaxNumber.LabelWidth = 100
        Me.txtTaxNumber.Location = New System.Drawing.Point(9, 85)
        Me.txtTaxNumber.MarkForeColor = System.Drawing.Color.Red
        Me.txtTaxNumber.MarkText = ""
        Me.txtTaxNumber.MarkWidth = 9
        Me.txtTaxNumber.MaxLength = 0
        Me.txtTaxNumber.Name = "txtTaxNumber"
        Me.txtTaxNumber.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaxNumber.NoteForeColor = System.Drawing.Color.Black
        Me.txtTaxNumber.NoteLeftIndent = 2
        Me.txtTaxNumber.NoteText = ""
        Me.txtTaxNumber.NoteVisible = False
        Me.txtTaxNumber.NoteWidth = 50
        Me.txtTaxNumber.Size = New System.Drawing.Size(287, 27)
        Me.txtTaxNumber.TabIndex = 147
        Me.txtTaxNumber.TextFormat = ""
        Me.txtTaxNumber.TextMultiLine = False
        Me.txtTaxNumber.TextWidth = 200
        '
        'txtBankName
        '
        Me.txtBankName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtBankName.EditorForeColor = System.Drawing.Color.Black
        Me.txtBankName.EditorLocked = False
        Me.txtBankName.EditorMultiLine = False
        Me.txtBankName.EditorText = ""
        Me.txtBankName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtBankName.EditorValue = ""
        Me.txtBankName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtBankName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBankName.LabelForeColor = System.Drawing.Color.Black
        Me.txtBankName.LabelText = "BankName"
        Me.txtBankName.LabelVisible = True
        Me.txtBankName.LabelWidth = 100
        Me.txtBankName.Location = New System.Drawing.Point(328, 52)
        Me.txtBankName.MarkForeColor = System.Drawing.Color.Red
        Me.txtBankName.MarkText = ""
        Me.txtBankName.MarkWidth = 9
        Me.txtBankName.MaxLength = 0
        Me.txtBankName.Name = "txtBankName"
        Me.txtBankName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtBankName.NoteForeColor = System.Drawing.Color.Black
        Me.txtBankName.NoteLeftIndent = 2
        Me.txtBankName.NoteText = ""
        Me.txtBankName.NoteVisible = False
        Me.txtBankName.NoteWidth = 50
        Me.txtBankName.Size = New System.Drawing.Size(287, 27)
        Me.txtBankName.TabIndex = 146
        Me.txtBankName.TextFormat = ""
        Me.txtBankName.TextMultiLine = False
        Me.txtBankName.TextWidth = 200
        '
        'txtVendorName
        '
        Me.txtVendorName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtVendorName.EditorForeColor = System.Drawing.Color.Black
        Me.txtVendorName.EditorLocked = False
        Me.txtVendorName.EditorMultiLine = False
        Me.txtVendorName.EditorText = ""
        Me.txtVendorName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtVendorName.EditorValue = ""
        Me.txtVendorName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtVendorName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorName.LabelForeColor = System.Drawing.Color.Black
        Me.txtVendorName.LabelText = "txtVendorName"
        Me.txtVendorName.LabelVisible = True
        Me.txtVendorName.LabelWidth = 100
        Me.txtVendorName.Location = New System.Drawing.Point(9, 20)
        Me.txtVendorName.MarkForeColor = System.Drawing.Color.Red
        Me.txtVendorName.MarkText = ""
        Me.txtVendorName.MarkWidth = 9
        Me.txtVendorName.MaxLength = 0
        Me.txtVendorName.Name = "txtVendorName"
        Me.txtVendorName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorName.NoteForeColor = System.Drawing.Color.Black
        Me.txtVendorName.NoteLeftIndent = 2
        Me.txtVendorName.NoteText = ""
        Me.txtVendorName.NoteVisible = False
        Me.txtVendorName.NoteWidth = 50
        Me.txtVendorName.Size = New System.Drawing.Size(287, 27)
        Me.txtVendorName.TabIndex = 129
        Me.txtVendorName.TextFormat = ""
        Me.txtVendorName.TextMultiLine = False
        Me.txtVendorName.TextWidth = 200
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine4.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.EditorLocked = False
        Me.txtAddressLine4.EditorMultiLine = False
        Me.txtAddressLine4.EditorText = ""
        Me.txtAddressLine4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine4.EditorValue = ""
        Me.txtAddressLine4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAddressLine4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.LabelText = "txtAddressLine4"
        Me.txtAddressLine4.LabelVisible = True
        Me.txtAddressLine4.LabelWidth = 100
        Me.txtAddressLine4.Location = New System.Drawing.Point(9, 148)
        Me.txtAddressLine4.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine4.MarkText = ""
        Me.txtAddressLine4.MarkWidth = 9
        Me.txtAddressLine4.MaxLength = 0
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine4.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine4.NoteLeftIndent = 2
        Me.txtAddressLine4.NoteText = ""
        Me.txtAddressLine4.NoteVisible = False
        Me.txtAddressLine4.NoteWidth = 50
        Me.txtAddressLine4.Size = New System.Drawing.Size(287, 27)
        Me.txtAddressLine4.TabIndex = 135
        Me.txtAddressLine4.TextFormat = ""
        Me.txtAddressLine4.TextMultiLine = False
        Me.txtAddressLine4.TextWidth = 200
        '
        'txtCreditRating
        '
        Me.txtCreditRating.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCreditRating.EditorForeColor = System.Drawing.Color.Black
        Me.txtCreditRating.EditorLocked = False
        Me.txtCreditRating.EditorMultiLine = False
        Me.txtCreditRating.EditorText = ""
        Me.txtCreditRating.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtCreditRating.EditorValue = ""
        Me.txtCreditRating.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCreditRating.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCreditRating.LabelForeColor = System.Drawing.Color.Black
        Me.txtCreditRating.LabelText = "txtCreditRating"
        Me.txtCreditRating.LabelVisible = True
        Me.txtCreditRating.LabelWidth = 100
        Me.txtCreditRating.Location = New System.Drawing.Point(9, 244)
        Me.txtCreditRating.MarkForeColor = System.Drawing.Color.Red
        Me.txtCreditRating.MarkText = ""
        Me.txtCreditRating.MarkWidth = 9
        Me.txtCreditRating.MaxLength = 0
        Me.txtCreditRating.Name = "txtCreditRating"
        Me.txtCreditRating.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCreditRating.NoteForeColor = System.Drawing.Color.Black
        Me.txtCreditRating.NoteLeftIndent = 2
        Me.txtCreditRating.NoteText = ""
        Me.txtCreditRating.NoteVisible = False
        Me.txtCreditRating.NoteWidth = 50
        Me.txtCreditRating.Size = New System.Drawing.Size(287, 27)
        Me.txtCreditRating.TabIndex = 142
        Me.txtCreditRating.TextFormat = ""
        Me.txtCreditRating.TextMultiLine = False
        Me.txtCreditRating.TextWidth = 200
        '
        'txtPostalCode
        '
        Me.txtPostalCode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPostalCode.EditorForeColor = System.Drawing.Color.Black
        Me.txtPostalCode.EditorLocked = False
        Me.txtPostalCode.EditorMultiLine = False
        Me.txtPostalCode.EditorText = ""
        Me.txtPostalCode.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPostalCode.EditorValue = ""
        Me.txtPostalCode.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPostalCode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPostalCode.LabelForeColor = System.Drawing.Color.Black
        Me.txtPostalCode.LabelText = "txtPostalCode"
        Me.txtPostalCode.LabelVisible = True
        Me.txtPostalCode.LabelWidth = 100
        Me.txtPostalCode.Location = New System.Drawing.Point(328, 148)
        Me.txtPostalCode.MarkForeColor = System.Drawing.Color.Red
        Me.txtPostalCode.MarkText = ""
        Me.txtPostalCode.MarkWidth = 9
        Me.txtPostalCode.MaxLength = 0
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPostalCode.NoteForeColor = System.Drawing.Color.Black
        Me.txtPostalCode.NoteLeftIndent = 2
        Me.txtPostalCode.NoteText = ""
        Me.txtPostalCode.NoteVisible = False
        Me.txtPostalCode.NoteWidth = 50
        Me.txtPostalCode.Size = New System.Drawing.Size(287, 27)
        Me.txtPostalCode.TabIndex = 136
        Me.txtPostalCode.TextFormat = ""
        Me.txtPostalCode.TextMultiLine = False
        Me.txtPostalCode.TextWidth = 200
        '
        'txtActiveFlag
        '
        Me.txtActiveFlag.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtActiveFlag.EditorForeColor = System.Drawing.Color.Black
        Me.txtActiveFlag.EditorLocked = False
        Me.txtActiveFlag.EditorMultiLine = False
        Me.txtActiveFlag.EditorText = ""
        Me.txtActiveFlag.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtActiveFlag.EditorValue = ""
        Me.txtActiveFlag.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtActiveFlag.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtActiveFlag.LabelForeColor = System.Drawing.Color.Black
        Me.txtActiveFlag.LabelText = "txtActiveFlag"
        Me.txtActiveFlag.LabelVisible = True
        Me.txtActiveFlag.LabelWidth = 100
        Me.txtActiveFlag.Location = New System.Drawing.Point(328, 244)
        Me.txtActiveFlag.MarkForeColor = System.Drawing.Color.Red
        Me.txtActiveFlag.MarkText = ""
        Me.txtActiveFlag.MarkWidth = 9
        Me.txtActiveFlag.MaxLength = 0
        Me.txtActiveFlag.Name = "txtActiveFlag"
        Me.txtActiveFlag.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtActiveFlag.NoteForeColor = System.Drawing.Color.Black
        Me.txtActiveFlag.NoteLeftIndent = 2
        Me.txtActiveFlag.NoteText = ""
        Me.txtActiveFlag.NoteVisible = False
        Me.txtActiveFlag.NoteWidth = 50
        Me.txtActiveFlag.Size = New System.Drawing.Size(287, 27)
        Me.txtActiveFlag.TabIndex = 144
        Me.txtActiveFlag.TextFormat = ""
        Me.txtActiveFlag.TextMultiLine = False
        Me.txtActiveFlag.TextWidth = 200
        '
        'txtVendorNote
        '
        Me.txtVendorNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtVendorNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtVendorNote.EditorLocked = False
        Me.txtVendorNote.EditorMultiLine = False
        Me.txtVendorNote.EditorText = ""
        Me.txtVendorNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtVendorNote.EditorValue = ""
        Me.txtVendorNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtVendorNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtVendorNote.LabelText = "VendorNote"
        Me.txtVendorNote.LabelVisible = True
        Me.txtVendorNote.LabelWidth = 100
        Me.txtVendorNote.Location = New System.Drawing.Point(9, 277)
        Me.txtVendorNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtVendorNote.MarkText = ""
        Me.txtVendorNote.MarkWidth = 9
        Me.txtVendorNote.MaxLength = 0
        Me.txtVendorNote.Name = "txtVendorNote"
        Me.txtVendorNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtVendorNote.NoteLeftIndent = 2
        Me.txtVendorNote.NoteText = ""
        Me.txtVendorNote.NoteVisible = False
        Me.txtVendorNote.NoteWidth = 50
        Me.txtVendorNote.Size = New System.Drawing.Size(609, 27)
        Me.txtVendorNote.TabIndex = 137
        Me.txtVendorNote.TextFormat = ""
        Me.txtVendorNote.TextMultiLine = False
        Me.txtVendorNote.TextWidth = 200
        '
        'txtdboWebServiceURL
        '
        Me.txtdboWebServiceURL.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtdboWebServiceURL.EditorForeColor = System.Drawing.Color.Black
        Me.txtdboWebServiceURL.EditorLocked = False
        Me.txtdboWebServiceURL.EditorMultiLine = True
        Me.txtdboWebServiceURL.EditorText = ""
        Me.txtdboWebServiceURL.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtdboWebServiceURL.EditorValue = ""
        Me.txtdboWebServiceURL.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtdboWebServiceURL.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtdboWebServiceURL.LabelForeColor = System.Drawing.Color.Black
        Me.txtdboWebServiceURL.LabelText = "txtdboWebServiceURL"
        Me.txtdboWebServiceURL.LabelVisible = True
        Me.txtdboWebServiceURL.LabelWidth = 100
        Me.txtdboWebServiceURL.Location = New System.Drawing.Point(9, 306)
        Me.txtdboWebServiceURL.MarkForeColor = System.Drawing.Color.Red
        Me.txtdboWebServiceURL.MarkText = ""
        Me.txtdboWebServiceURL.MarkWidth = 9
        Me.txtdboWebServiceURL.MaxLength = 0
        Me.txtdboWebServiceURL.Name = "txtdboWebServiceURL"
        Me.txtdboWebServiceURL.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtdboWebServiceURL.NoteForeColor = System.Drawing.Color.Black
        Me.txtdboWebServiceURL.NoteLeftIndent = 2
        Me.txtdboWebServiceURL.NoteText = ""
        Me.txtdboWebServiceURL.NoteVisible = False
        Me.txtdboWebServiceURL.NoteWidth = 50
        Me.txtdboWebServiceURL.Size = New System.Drawing.Size(609, 83)
        Me.txtdboWebServiceURL.TabIndex = 145
        Me.txtdboWebServiceURL.TextFormat = ""
        Me.txtdboWebServiceURL.TextMultiLine = False
        Me.txtdboWebServiceURL.TextWidth = 200
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine3.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.EditorLocked = False
        Me.txtAddressLine3.EditorMultiLine = False
        Me.txtAddressLine3.EditorText = ""
        Me.txtAddressLine3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine3.EditorValue = ""
        Me.txtAddressLine3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAddressLine3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.LabelText = "txtAddressLine3"
        Me.txtAddressLine3.LabelVisible = True
        Me.txtAddressLine3.LabelWidth = 100
        Me.txtAddressLine3.Location = New System.Drawing.Point(328, 116)
        Me.txtAddressLine3.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine3.MarkText = ""
        Me.txtAddressLine3.MarkWidth = 9
        Me.txtAddressLine3.MaxLength = 0
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine3.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine3.NoteLeftIndent = 2
        Me.txtAddressLine3.NoteText = ""
        Me.txtAddressLine3.NoteVisible = False
        Me.txtAddressLine3.NoteWidth = 50
        Me.txtAddressLine3.Size = New System.Drawing.Size(287, 27)
        Me.txtAddressLine3.TabIndex = 134
        Me.txtAddressLine3.TextFormat = ""
        Me.txtAddressLine3.TextMultiLine = False
        Me.txtAddressLine3.TextWidth = 200
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEmailAddress.EditorForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.EditorLocked = False
        Me.txtEmailAddress.EditorMultiLine = False
        Me.txtEmailAddress.EditorText = ""
        Me.txtEmailAddress.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtEmailAddress.EditorValue = ""
        Me.txtEmailAddress.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtEmailAddress.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEmailAddress.LabelForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.LabelText = "txtEmailAddress"
        Me.txtEmailAddress.LabelVisible = True
        Me.txtEmailAddress.LabelWidth = 100
        Me.txtEmailAddress.Location = New System.Drawing.Point(9, 180)
        Me.txtEmailAddress.MarkForeColor = System.Drawing.Color.Red
        Me.txtEmailAddress.MarkText = ""
        Me.txtEmailAddress.MarkWidth = 9
        Me.txtEmailAddress.MaxLength = 0
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEmailAddress.NoteForeColor = System.Drawing.Color.Black
        Me.txtEmailAddress.NoteLeftIndent = 2
        Me.txtEmailAddress.NoteText = ""
        Me.txtEmailAddress.NoteVisible = False
        Me.txtEmailAddress.NoteWidth = 50
        Me.txtEmailAddress.Size = New System.Drawing.Size(287, 27)
        Me.txtEmailAddress.TabIndex = 138
        Me.txtEmailAddress.TextFormat = ""
        Me.txtEmailAddress.TextMultiLine = False
        Me.txtEmailAddress.TextWidth = 200
        '
        'txtContactName
        '
        Me.txtContactName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtContactName.EditorForeColor = System.Drawing.Color.Black
        Me.txtContactName.EditorLocked = False
        Me.txtContactName.EditorMultiLine = False
        Me.txtContactName.EditorText = ""
        Me.txtContactName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtContactName.EditorValue = ""
        Me.txtContactName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtContactName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactName.LabelForeColor = System.Drawing.Color.Black
        Me.txtContactName.LabelText = "txtContactName"
        Me.txtContactName.LabelVisible = True
        Me.txtContactName.LabelWidth = 100
        Me.txtContactName.Location = New System.Drawing.Point(328, 20)
        Me.txtContactName.MarkForeColor = System.Drawing.Color.Red
        Me.txtContactName.MarkText = ""
        Me.txtContactName.MarkWidth = 9
        Me.txtContactName.MaxLength = 0
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtContactName.NoteForeColor = System.Drawing.Color.Black
        Me.txtContactName.NoteLeftIndent = 2
        Me.txtContactName.NoteText = ""
        Me.txtContactName.NoteVisible = False
        Me.txtContactName.NoteWidth = 50
        Me.txtContactName.Size = New System.Drawing.Size(287, 27)
        Me.txtContactName.TabIndex = 130
        Me.txtContactName.TextFormat = ""
        Me.txtContactName.TextMultiLine = False
        Me.txtContactName.TextWidth = 200
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPhoneNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.EditorLocked = False
        Me.txtPhoneNo.EditorMultiLine = False
        Me.txtPhoneNo.EditorText = ""
        Me.txtPhoneNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPhoneNo.EditorValue = ""
        Me.txtPhoneNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.LabelText = "txtPhoneNo"
        Me.txtPhoneNo.LabelVisible = True
        Me.txtPhoneNo.LabelWidth = 100
        Me.txtPhoneNo.Location = New System.Drawing.Point(328, 180)
        Me.txtPhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtPhoneNo.MarkText = ""
        Me.txtPhoneNo.MarkWidth = 9
        Me.txtPhoneNo.MaxLength = 0
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtPhoneNo.NoteLeftIndent = 2
        Me.txtPhoneNo.NoteText = ""
        Me.txtPhoneNo.NoteVisible = False
        Me.txtPhoneNo.NoteWidth = 50
        Me.txtPhoneNo.Size = New System.Drawing.Size(287, 27)
        Me.txtPhoneNo.TabIndex = 139
        Me.txtPhoneNo.TextFormat = ""
        Me.txtPhoneNo.TextMultiLine = False
        Me.txtPhoneNo.TextWidth = 200
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine2.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.EditorLocked = False
        Me.txtAddressLine2.EditorMultiLine = False
        Me.txtAddressLine2.EditorText = ""
        Me.txtAddressLine2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine2.EditorValue = ""
        Me.txtAddressLine2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAddressLine2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.LabelText = "txtAddressLine2"
        Me.txtAddressLine2.LabelVisible = True
        Me.txtAddressLine2.LabelWidth = 100
        Me.txtAddressLine2.Location = New System.Drawing.Point(9, 116)
        Me.txtAddressLine2.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine2.MarkText = ""
        Me.txtAddressLine2.MarkWidth = 9
        Me.txtAddressLine2.MaxLength = 0
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine2.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine2.NoteLeftIndent = 2
        Me.txtAddressLine2.NoteText = ""
        Me.txtAddressLine2.NoteVisible = False
        Me.txtAddressLine2.NoteWidth = 50
        Me.txtAddressLine2.Size = New System.Drawing.Size(287, 27)
        Me.txtAddressLine2.TabIndex = 133
        Me.txtAddressLine2.TextFormat = ""
        Me.txtAddressLine2.TextMultiLine = False
        Me.txtAddressLine2.TextWidth = 200
        '
        'txtMobilePhoneNo
        '
        Me.txtMobilePhoneNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMobilePhoneNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.EditorLocked = False
        Me.txtMobilePhoneNo.EditorMultiLine = False
        Me.txtMobilePhoneNo.EditorText = ""
        Me.txtMobilePhoneNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMobilePhoneNo.EditorValue = ""
        Me.txtMobilePhoneNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMobilePhoneNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMobilePhoneNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.LabelText = "txtMobilePhoneNo"
        Me.txtMobilePhoneNo.LabelVisible = True
        Me.txtMobilePhoneNo.LabelWidth = 100
        Me.txtMobilePhoneNo.Location = New System.Drawing.Point(9, 212)
        Me.txtMobilePhoneNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtMobilePhoneNo.MarkText = ""
        Me.txtMobilePhoneNo.MarkWidth = 9
        Me.txtMobilePhoneNo.MaxLength = 0
        Me.txtMobilePhoneNo.Name = "txtMobilePhoneNo"
        Me.txtMobilePhoneNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMobilePhoneNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtMobilePhoneNo.NoteLeftIndent = 2
        Me.txtMobilePhoneNo.NoteText = ""
        Me.txtMobilePhoneNo.NoteVisible = False
        Me.txtMobilePhoneNo.NoteWidth = 50
        Me.txtMobilePhoneNo.Size = New System.Drawing.Size(287, 27)
        Me.txtMobilePhoneNo.TabIndex = 140
        Me.txtMobilePhoneNo.TextFormat = ""
        Me.txtMobilePhoneNo.TextMultiLine = False
        Me.txtMobilePhoneNo.TextWidth = 200
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAccountNumber.EditorForeColor = System.Drawing.Color.Black
        Me.txtAccountNumber.EditorLocked = False
        Me.txtAccountNumber.EditorMultiLine = False
        Me.txtAccountNumber.EditorText = ""
        Me.txtAccountNumber.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAccountNumber.EditorValue = ""
        Me.txtAccountNumber.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAccountNumber.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAccountNumber.LabelForeColor = System.Drawing.Color.Black
        Me.txtAccountNumber.LabelText = "txtAccountNumber"
        Me.txtAccountNumber.LabelVisible = True
        Me.txtAccountNumber.LabelWidth = 100
        Me.txtAccountNumber.Location = New System.Drawing.Point(9, 52)
        Me.txtAccountNumber.MarkForeColor = System.Drawing.Color.Red
        Me.txtAccountNumber.MarkText = ""
        Me.txtAccountNumber.MarkWidth = 9
        Me.txtAccountNumber.MaxLength = 0
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAccountNumber.NoteForeColor = System.Drawing.Color.Black
        Me.txtAccountNumber.NoteLeftIndent = 2
        Me.txtAccountNumber.NoteText = ""
        Me.txtAccountNumber.NoteVisible = False
        Me.txtAccountNumber.NoteWidth = 50
        Me.txtAccountNumber.Size = New System.Drawing.Size(287, 27)
        Me.txtAccountNumber.TabIndex = 131
        Me.txtAccountNumber.TextFormat = ""
        Me.txtAccountNumber.TextMultiLine = False
        Me.txtAccountNumber.TextWidth = 200
        '
        'txtQQ
        '
        Me.txtQQ.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQQ.EditorForeColor = System.Drawing.Color.Black
        Me.txtQQ.EditorLocked = False
        Me.txtQQ.EditorMultiLine = False
        Me.txtQQ.EditorText = ""
        Me.txtQQ.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQQ.EditorValue = ""
        Me.txtQQ.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtQQ.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQQ.LabelForeColor = System.Drawing.Color.Black
        Me.txtQQ.LabelText = "txtQQ"
        Me.txtQQ.LabelVisible = True
        Me.txtQQ.LabelWidth = 100
        Me.txtQQ.Location = New System.Drawing.Point(328, 212)
        Me.txtQQ.MarkForeColor = System.Drawing.Color.Red
        Me.txtQQ.MarkText = ""
        Me.txtQQ.MarkWidth = 9
        Me.txtQQ.MaxLength = 0
        Me.txtQQ.Name = "txtQQ"
        Me.txtQQ.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQQ.NoteForeColor = System.Drawing.Color.Black
        Me.txtQQ.NoteLeftIndent = 2
        Me.txtQQ.NoteText = ""
        Me.txtQQ.NoteVisible = False
        Me.txtQQ.NoteWidth = 50
        Me.txtQQ.Size = New System.Drawing.Size(287, 27)
        Me.txtQQ.TabIndex = 141
        Me.txtQQ.TextFormat = ""
        Me.txtQQ.TextMultiLine = False
        Me.txtQQ.TextWidth = 200
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAddressLine1.EditorForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.EditorLocked = False
        Me.txtAddressLine1.EditorMultiLine = False
        Me.txtAddressLine1.EditorText = ""
        Me.txtAddressLine1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAddressLine1.EditorValue = ""
        Me.txtAddressLine1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAddressLine1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.LabelForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.LabelText = "txtAddressLine1"
        Me.txtAddressLine1.LabelVisible = True
        Me.txtAddressLine1.LabelWidth = 100
        Me.txtAddressLine1.Location = New System.Drawing.Point(328, 85)
        Me.txtAddressLine1.MarkForeColor = System.Drawing.Color.Red
        Me.txtAddressLine1.MarkText = ""
        Me.txtAddressLine1.MarkWidth = 9
        Me.txtAddressLine1.MaxLength = 0
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAddressLine1.NoteForeColor = System.Drawing.Color.Black
        Me.txtAddressLine1.NoteLeftIndent = 2
        Me.txtAddressLine1.NoteText = ""
        Me.txtAddressLine1.NoteVisible = False
        Me.txtAddressLine1.NoteWidth = 50
        Me.txtAddressLine1.Size = New System.Drawing.Size(287, 27)
        Me.txtAddressLine1.TabIndex = 132
        Me.txtAddressLine1.TextFormat = ""
        Me.txtAddressLine1.TextMultiLine = False
        Me.txtAddressLine1.TextWidth = 200
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 455)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(667, 51)
        Me.TableLayoutPanel2.TabIndex = 126
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(297, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 45)
        Me.AC.TabIndex = 100
        '
        'frmVendor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(667, 506)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVendor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "供货商信息"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtVendorName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtContactName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAccountNumber As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPostalCode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtVendorNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEmailAddress As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMobilePhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQQ As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCreditRating As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtActiveFlag As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtdboWebServiceURL As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTaxNumber As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtBankName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
