<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductSet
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
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.grdHeader = New beldeLio.NetGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdDetail = New beldeLio.NetGrid
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAllowScore = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAllowDiscount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtSalePrice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShortCut = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCategoryID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtUnitID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ctlSelectedShops = New lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
        Me.txtAllowLimitShop = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.grdHeader, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(253, 609)
        Me.TableLayoutPanel5.TabIndex = 14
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
        Me.grdHeader.EditMode = beldeLio.Enums.NetGridEditMode.EditProgrammatically
        Me.grdHeader.EnableTreeView = False
        Me.grdHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grdHeader.GridID = "NetGrid2"
        Me.grdHeader.ImageList = Nothing
        Me.grdHeader.Location = New System.Drawing.Point(1, 25)
        Me.grdHeader.Margin = New System.Windows.Forms.Padding(1)
        Me.grdHeader.Name = "grdHeader"
        Me.grdHeader.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdHeader.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdHeader.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grdHeader.ShowTreeLines = False
        Me.grdHeader.ShowTreeNodeImage = False
        Me.grdHeader.Size = New System.Drawing.Size(251, 583)
        Me.grdHeader.StopValidateGrid = False
        Me.grdHeader.TabIndex = 18
        Me.grdHeader.Zoom = 1.0!
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "请选择套餐"
        '
        'grdDetail
        '
        Me.grdDetail.AllowDrop = True
        Me.grdDetail.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdDetail.CurrentColumnIndex = -1
        Me.grdDetail.CurrentRowIndex = -1
        Me.grdDetail.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.EditMode = beldeLio.Enums.NetGridEditMode.EditProgrammatically
        Me.grdDetail.EnableTreeView = False
        Me.grdDetail.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdDetail.GridID = "NetGrid2"
        Me.grdDetail.ImageList = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(1, 370)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grdDetail.ShowTreeLines = False
        Me.grdDetail.ShowTreeNodeImage = False
        Me.grdDetail.Size = New System.Drawing.Size(734, 232)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 10
        Me.grdDetail.Zoom = 1.0!
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox3, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.grdDetail, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.txtProductNote, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 4
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 199.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(736, 603)
        Me.TableLayoutPanel6.TabIndex = 16
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtProductCode, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtProductName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAllowScore, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAllowDiscount, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtSalePrice, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtShortCut, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCategoryID, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtUnitID, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(730, 131)
        Me.TableLayoutPanel2.TabIndex = 15
        '
        'txtProductCode
        '
        Me.txtProductCode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductCode.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Upper
        Me.txtProductCode.ColumnSepWidth = CType(1, Byte)
        Me.txtProductCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProductCode.EditorAutoSize = True
        Me.txtProductCode.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProductCode.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtProductCode.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProductCode.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProductCode.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtProductCode.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProductCode.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtProductCode.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductCode.EditorLocked = False
        Me.txtProductCode.EditorMultiLine = False
        Me.txtProductCode.EditorText = ""
        Me.txtProductCode.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductCode.EditorValue = ""
        Me.txtProductCode.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtProductCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProductCode.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtProductCode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductCode.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductCode.LabelText = "txtProductCode"
        Me.txtProductCode.LabelVisible = True
        Me.txtProductCode.LabelWidth = 100
        Me.txtProductCode.Location = New System.Drawing.Point(4, 3)
        Me.txtProductCode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtProductCode.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductCode.MarkText = ""
        Me.txtProductCode.MarkWidth = 9
        Me.txtProductCode.MaxLength = 0
        Me.txtProductCode.MaxValue = 0.0!
        Me.txtProductCode.MinValue = 0.0!
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtProductCode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductCode.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductCode.NoteLeftIndent = 2
        Me.txtProductCode.NoteText = ""
        Me.txtProductCode.NoteVisible = False
        Me.txtProductCode.NoteWidth = 50
        Me.txtProductCode.Size = New System.Drawing.Size(357, 24)
        Me.txtProductCode.TabIndex = 108
        Me.txtProductCode.TextFormat = ""
        Me.txtProductCode.TextMultiLine = False
        Me.txtProductCode.TextWidth = 200
        '
        'txtProductName
        '
        Me.txtProductName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductName.ColumnSepWidth = CType(1, Byte)
        Me.txtProductName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProductName.EditorAutoSize = True
        Me.txtProductName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProductName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtProductName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProductName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProductName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtProductName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProductName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtProductName.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductName.EditorLocked = False
        Me.txtProductName.EditorMultiLine = False
        Me.txtProductName.EditorText = ""
        Me.txtProductName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductName.EditorValue = ""
        Me.txtProductName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtProductName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProductName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtProductName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductName.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductName.LabelText = "ProductName"
        Me.txtProductName.LabelVisible = True
        Me.txtProductName.LabelWidth = 100
        Me.txtProductName.Location = New System.Drawing.Point(369, 3)
        Me.txtProductName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtProductName.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductName.MarkText = ""
        Me.txtProductName.MarkWidth = 9
        Me.txtProductName.MaxLength = 0
        Me.txtProductName.MaxValue = 0.0!
        Me.txtProductName.MinValue = 0.0!
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtProductName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductName.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductName.NoteLeftIndent = 2
        Me.txtProductName.NoteText = "Note"
        Me.txtProductName.NoteVisible = False
        Me.txtProductName.NoteWidth = 50
        Me.txtProductName.Size = New System.Drawing.Size(357, 24)
        Me.txtProductName.TabIndex = 15
        Me.txtProductName.TextFormat = ""
        Me.txtProductName.TextMultiLine = False
        Me.txtProductName.TextWidth = 120
        '
        'txtAllowScore
        '
        Me.txtAllowScore.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAllowScore.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowScore.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowScore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAllowScore.EditorAutoSize = True
        Me.txtAllowScore.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowScore.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowScore.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowScore.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowScore.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowScore.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowScore.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowScore.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowScore.EditorLocked = False
        Me.txtAllowScore.EditorMultiLine = False
        Me.txtAllowScore.EditorText = ""
        Me.txtAllowScore.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtAllowScore.EditorValue = ""
        Me.txtAllowScore.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAllowScore.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowScore.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowScore.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowScore.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowScore.LabelText = "AllowScore"
        Me.txtAllowScore.LabelVisible = True
        Me.txtAllowScore.LabelWidth = 100
        Me.txtAllowScore.Location = New System.Drawing.Point(369, 67)
        Me.txtAllowScore.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowScore.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowScore.MarkText = ""
        Me.txtAllowScore.MarkWidth = 9
        Me.txtAllowScore.MaxLength = 0
        Me.txtAllowScore.MaxValue = 0.0!
        Me.txtAllowScore.MinValue = 0.0!
        Me.txtAllowScore.Name = "txtAllowScore"
        Me.txtAllowScore.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowScore.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowScore.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowScore.NoteLeftIndent = 2
        Me.txtAllowScore.NoteText = "Note"
        Me.txtAllowScore.NoteVisible = False
        Me.txtAllowScore.NoteWidth = 50
        Me.txtAllowScore.Size = New System.Drawing.Size(357, 24)
        Me.txtAllowScore.TabIndex = 14
        Me.txtAllowScore.TextFormat = ""
        Me.txtAllowScore.TextMultiLine = False
        Me.txtAllowScore.TextWidth = 120
        '
        'txtAllowDiscount
        '
        Me.txtAllowDiscount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAllowDiscount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowDiscount.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowDiscount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAllowDiscount.EditorAutoSize = True
        Me.txtAllowDiscount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowDiscount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowDiscount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowDiscount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowDiscount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowDiscount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowDiscount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowDiscount.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowDiscount.EditorLocked = False
        Me.txtAllowDiscount.EditorMultiLine = False
        Me.txtAllowDiscount.EditorText = ""
        Me.txtAllowDiscount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtAllowDiscount.EditorValue = ""
        Me.txtAllowDiscount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAllowDiscount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowDiscount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowDiscount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowDiscount.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowDiscount.LabelText = "AllowDiscount"
        Me.txtAllowDiscount.LabelVisible = True
        Me.txtAllowDiscount.LabelWidth = 100
        Me.txtAllowDiscount.Location = New System.Drawing.Point(4, 67)
        Me.txtAllowDiscount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowDiscount.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowDiscount.MarkText = ""
        Me.txtAllowDiscount.MarkWidth = 9
        Me.txtAllowDiscount.MaxLength = 0
        Me.txtAllowDiscount.MaxValue = 0.0!
        Me.txtAllowDiscount.MinValue = 0.0!
        Me.txtAllowDiscount.Name = "txtAllowDiscount"
        Me.txtAllowDiscount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowDiscount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowDiscount.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowDiscount.NoteLeftIndent = 2
        Me.txtAllowDiscount.NoteText = "Note"
        Me.txtAllowDiscount.NoteVisible = False
        Me.txtAllowDiscount.NoteWidth = 50
        Me.txtAllowDiscount.Size = New System.Drawing.Size(357, 24)
        Me.txtAllowDiscount.TabIndex = 13
        Me.txtAllowDiscount.TextFormat = ""
        Me.txtAllowDiscount.TextMultiLine = False
        Me.txtAllowDiscount.TextWidth = 120
        '
        'txtSalePrice
        '
        Me.txtSalePrice.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSalePrice.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSalePrice.ColumnSepWidth = CType(1, Byte)
        Me.txtSalePrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSalePrice.EditorAutoSize = True
        Me.txtSalePrice.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSalePrice.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSalePrice.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSalePrice.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSalePrice.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSalePrice.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSalePrice.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSalePrice.EditorForeColor = System.Drawing.Color.Black
        Me.txtSalePrice.EditorLocked = False
        Me.txtSalePrice.EditorMultiLine = False
        Me.txtSalePrice.EditorText = ""
        Me.txtSalePrice.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSalePrice.EditorValue = ""
        Me.txtSalePrice.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSalePrice.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalePrice.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSalePrice.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePrice.LabelForeColor = System.Drawing.Color.Black
        Me.txtSalePrice.LabelText = "SalePrice"
        Me.txtSalePrice.LabelVisible = True
        Me.txtSalePrice.LabelWidth = 100
        Me.txtSalePrice.Location = New System.Drawing.Point(369, 99)
        Me.txtSalePrice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSalePrice.MarkForeColor = System.Drawing.Color.Red
        Me.txtSalePrice.MarkText = ""
        Me.txtSalePrice.MarkWidth = 9
        Me.txtSalePrice.MaxLength = 0
        Me.txtSalePrice.MaxValue = 0.0!
        Me.txtSalePrice.MinValue = 0.0!
        Me.txtSalePrice.Name = "txtSalePrice"
        Me.txtSalePrice.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSalePrice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalePrice.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalePrice.NoteLeftIndent = 2
        Me.txtSalePrice.NoteText = "Note"
        Me.txtSalePrice.NoteVisible = False
        Me.txtSalePrice.NoteWidth = 50
        Me.txtSalePrice.Size = New System.Drawing.Size(357, 24)
        Me.txtSalePrice.TabIndex = 16
        Me.txtSalePrice.TextFormat = ""
        Me.txtSalePrice.TextMultiLine = False
        Me.txtSalePrice.TextWidth = 120
        '
        'txtShortCut
        '
        Me.txtShortCut.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShortCut.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShortCut.ColumnSepWidth = CType(1, Byte)
        Me.txtShortCut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShortCut.EditorAutoSize = True
        Me.txtShortCut.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShortCut.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShortCut.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShortCut.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShortCut.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShortCut.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShortCut.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShortCut.EditorForeColor = System.Drawing.Color.Black
        Me.txtShortCut.EditorLocked = False
        Me.txtShortCut.EditorMultiLine = False
        Me.txtShortCut.EditorText = ""
        Me.txtShortCut.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtShortCut.EditorValue = ""
        Me.txtShortCut.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShortCut.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShortCut.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShortCut.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShortCut.LabelForeColor = System.Drawing.Color.Black
        Me.txtShortCut.LabelText = "txtShortCut"
        Me.txtShortCut.LabelVisible = True
        Me.txtShortCut.LabelWidth = 100
        Me.txtShortCut.Location = New System.Drawing.Point(369, 35)
        Me.txtShortCut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShortCut.MarkForeColor = System.Drawing.Color.Red
        Me.txtShortCut.MarkText = ""
        Me.txtShortCut.MarkWidth = 9
        Me.txtShortCut.MaxLength = 0
        Me.txtShortCut.MaxValue = 0.0!
        Me.txtShortCut.MinValue = 0.0!
        Me.txtShortCut.Name = "txtShortCut"
        Me.txtShortCut.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShortCut.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShortCut.NoteForeColor = System.Drawing.Color.Black
        Me.txtShortCut.NoteLeftIndent = 2
        Me.txtShortCut.NoteText = ""
        Me.txtShortCut.NoteVisible = False
        Me.txtShortCut.NoteWidth = 50
        Me.txtShortCut.Size = New System.Drawing.Size(357, 24)
        Me.txtShortCut.TabIndex = 109
        Me.txtShortCut.TextFormat = ""
        Me.txtShortCut.TextMultiLine = False
        Me.txtShortCut.TextWidth = 200
        '
        'txtCategoryID
        '
        Me.txtCategoryID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCategoryID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCategoryID.ColumnSepWidth = CType(1, Byte)
        Me.txtCategoryID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCategoryID.EditorAutoSize = True
        Me.txtCategoryID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCategoryID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCategoryID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCategoryID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCategoryID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCategoryID.EditorForeColor = System.Drawing.Color.Black
        Me.txtCategoryID.EditorLocked = False
        Me.txtCategoryID.EditorMultiLine = False
        Me.txtCategoryID.EditorText = ""
        Me.txtCategoryID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtCategoryID.EditorValue = ""
        Me.txtCategoryID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCategoryID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategoryID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryID.LabelForeColor = System.Drawing.Color.Black
        Me.txtCategoryID.LabelText = "txtCategoryID"
        Me.txtCategoryID.LabelVisible = True
        Me.txtCategoryID.LabelWidth = 100
        Me.txtCategoryID.Location = New System.Drawing.Point(4, 35)
        Me.txtCategoryID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCategoryID.MarkForeColor = System.Drawing.Color.Red
        Me.txtCategoryID.MarkText = ""
        Me.txtCategoryID.MarkWidth = 9
        Me.txtCategoryID.MaxLength = 0
        Me.txtCategoryID.MaxValue = 0.0!
        Me.txtCategoryID.MinValue = 0.0!
        Me.txtCategoryID.Name = "txtCategoryID"
        Me.txtCategoryID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryID.NoteForeColor = System.Drawing.Color.Black
        Me.txtCategoryID.NoteLeftIndent = 2
        Me.txtCategoryID.NoteText = ""
        Me.txtCategoryID.NoteVisible = False
        Me.txtCategoryID.NoteWidth = 50
        Me.txtCategoryID.Size = New System.Drawing.Size(357, 24)
        Me.txtCategoryID.TabIndex = 5
        Me.txtCategoryID.TextFormat = ""
        Me.txtCategoryID.TextMultiLine = False
        Me.txtCategoryID.TextWidth = 200
        '
        'txtUnitID
        '
        Me.txtUnitID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtUnitID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtUnitID.ColumnSepWidth = CType(1, Byte)
        Me.txtUnitID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUnitID.EditorAutoSize = True
        Me.txtUnitID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtUnitID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtUnitID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtUnitID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtUnitID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtUnitID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtUnitID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtUnitID.EditorForeColor = System.Drawing.Color.Black
        Me.txtUnitID.EditorLocked = False
        Me.txtUnitID.EditorMultiLine = False
        Me.txtUnitID.EditorText = ""
        Me.txtUnitID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtUnitID.EditorValue = ""
        Me.txtUnitID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtUnitID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnitID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtUnitID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnitID.LabelForeColor = System.Drawing.Color.Black
        Me.txtUnitID.LabelText = "txtUnitID"
        Me.txtUnitID.LabelVisible = True
        Me.txtUnitID.LabelWidth = 100
        Me.txtUnitID.Location = New System.Drawing.Point(4, 99)
        Me.txtUnitID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtUnitID.MarkForeColor = System.Drawing.Color.Red
        Me.txtUnitID.MarkText = ""
        Me.txtUnitID.MarkWidth = 9
        Me.txtUnitID.MaxLength = 0
        Me.txtUnitID.MaxValue = 0.0!
        Me.txtUnitID.MinValue = 0.0!
        Me.txtUnitID.Name = "txtUnitID"
        Me.txtUnitID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtUnitID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnitID.NoteForeColor = System.Drawing.Color.Black
        Me.txtUnitID.NoteLeftIndent = 2
        Me.txtUnitID.NoteText = ""
        Me.txtUnitID.NoteVisible = False
        Me.txtUnitID.NoteWidth = 50
        Me.txtUnitID.Size = New System.Drawing.Size(357, 24)
        Me.txtUnitID.TabIndex = 110
        Me.txtUnitID.TextFormat = ""
        Me.txtUnitID.TextMultiLine = False
        Me.txtUnitID.TextWidth = 200
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ctlSelectedShops)
        Me.GroupBox3.Controls.Add(Me.txtAllowLimitShop)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 173)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(730, 193)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        '
        'ctlSelectedShops
        '
        Me.ctlSelectedShops.BtnMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeBtnMode.AddAndRemove
        Me.ctlSelectedShops.DataChanged = False
        Me.ctlSelectedShops.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ctlSelectedShops.EditorValue = ""
        Me.ctlSelectedShops.LabelHeight = 25
        Me.ctlSelectedShops.LabelHeightMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeLabelHeightMode.Fixed
        Me.ctlSelectedShops.LabelText = "项目"
        Me.ctlSelectedShops.Location = New System.Drawing.Point(3, 22)
        Me.ctlSelectedShops.Name = "ctlSelectedShops"
        Me.ctlSelectedShops.Size = New System.Drawing.Size(724, 168)
        Me.ctlSelectedShops.TabIndex = 2
        '
        'txtAllowLimitShop
        '
        Me.txtAllowLimitShop.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtAllowLimitShop.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowLimitShop.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowLimitShop.EditorAutoSize = True
        Me.txtAllowLimitShop.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowLimitShop.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowLimitShop.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowLimitShop.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowLimitShop.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowLimitShop.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowLimitShop.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowLimitShop.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowLimitShop.EditorLocked = False
        Me.txtAllowLimitShop.EditorMultiLine = False
        Me.txtAllowLimitShop.EditorText = "AllowLimitShop"
        Me.txtAllowLimitShop.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAllowLimitShop.EditorValue = 0
        Me.txtAllowLimitShop.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAllowLimitShop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowLimitShop.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowLimitShop.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowLimitShop.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowLimitShop.LabelText = ""
        Me.txtAllowLimitShop.LabelVisible = True
        Me.txtAllowLimitShop.LabelWidth = 100
        Me.txtAllowLimitShop.Location = New System.Drawing.Point(13, -4)
        Me.txtAllowLimitShop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowLimitShop.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowLimitShop.MarkText = ""
        Me.txtAllowLimitShop.MarkWidth = 9
        Me.txtAllowLimitShop.MaxLength = 0
        Me.txtAllowLimitShop.MaxValue = 0.0!
        Me.txtAllowLimitShop.MinValue = 0.0!
        Me.txtAllowLimitShop.Name = "txtAllowLimitShop"
        Me.txtAllowLimitShop.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowLimitShop.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowLimitShop.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowLimitShop.NoteLeftIndent = 2
        Me.txtAllowLimitShop.NoteText = "Note"
        Me.txtAllowLimitShop.NoteVisible = True
        Me.txtAllowLimitShop.NoteWidth = 50
        Me.txtAllowLimitShop.Size = New System.Drawing.Size(128, 26)
        Me.txtAllowLimitShop.TabIndex = 1
        Me.txtAllowLimitShop.TextFormat = ""
        Me.txtAllowLimitShop.TextMultiLine = False
        Me.txtAllowLimitShop.TextWidth = 200
        '
        'txtProductNote
        '
        Me.txtProductNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductNote.ColumnSepWidth = CType(1, Byte)
        Me.txtProductNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProductNote.EditorAutoSize = True
        Me.txtProductNote.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProductNote.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtProductNote.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProductNote.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProductNote.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtProductNote.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProductNote.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtProductNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductNote.EditorLocked = False
        Me.txtProductNote.EditorMultiLine = False
        Me.txtProductNote.EditorText = ""
        Me.txtProductNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductNote.EditorValue = ""
        Me.txtProductNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtProductNote.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProductNote.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtProductNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductNote.LabelText = "ProductNote"
        Me.txtProductNote.LabelVisible = True
        Me.txtProductNote.LabelWidth = 100
        Me.txtProductNote.Location = New System.Drawing.Point(4, 138)
        Me.txtProductNote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtProductNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductNote.MarkText = ""
        Me.txtProductNote.MarkWidth = 9
        Me.txtProductNote.MaxLength = 0
        Me.txtProductNote.MaxValue = 0.0!
        Me.txtProductNote.MinValue = 0.0!
        Me.txtProductNote.Name = "txtProductNote"
        Me.txtProductNote.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtProductNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductNote.NoteLeftIndent = 2
        Me.txtProductNote.NoteText = "Note"
        Me.txtProductNote.NoteVisible = False
        Me.txtProductNote.NoteWidth = 50
        Me.txtProductNote.Size = New System.Drawing.Size(728, 24)
        Me.txtProductNote.TabIndex = 16
        Me.txtProductNote.TextFormat = ""
        Me.txtProductNote.TextMultiLine = False
        Me.txtProductNote.TextWidth = 120
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 257.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 30)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1003, 615)
        Me.TableLayoutPanel3.TabIndex = 18
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(258, 3)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(742, 609)
        Me.TableLayoutPanel4.TabIndex = 13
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
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1003, 30)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.BackColor = System.Drawing.Color.Transparent
        Me.CtlToolBar1.ButtonImageSizeType = VIPCardLibrary.Enums.lbeButtonImageSizeType.prSmall
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(1019, 24)
        Me.CtlToolBar1.TabIndex = 0
        '
        'frmProductSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1003, 645)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProductSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "套餐设置"
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAllowLimitShop As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSalePrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAllowScore As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAllowDiscount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents ctlSelectedShops As lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
    Friend WithEvents grdHeader As beldeLio.NetGrid
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShortCut As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCategoryID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtUnitID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor

End Class
