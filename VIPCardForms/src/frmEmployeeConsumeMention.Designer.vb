<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeConsumeMention
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtState = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch
        Me.CtlTextEditor1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.txtProductName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtApplyToOtherProduct = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtApplyToSameCategoryProduct = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMemberGradeID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPosiID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCashMentionValue2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCashMentionType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCashMentionValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2.SuspendLayout()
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 193)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(662, 45)
        Me.TableLayoutPanel2.TabIndex = 100
        '
        'txtState
        '
        Me.txtState.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtState.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtState.ColumnSepWidth = CType(1, Byte)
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
        Me.txtState.LabelText = "txtState"
        Me.txtState.LabelVisible = True
        Me.txtState.LabelWidth = 100
        Me.txtState.Location = New System.Drawing.Point(12, 123)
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
        Me.txtState.NoteForeColor = System.Drawing.Color.Maroon
        Me.txtState.NoteLeftIndent = 2
        Me.txtState.NoteText = "正常时，提成才生效"
        Me.txtState.NoteVisible = True
        Me.txtState.NoteWidth = 120
        Me.txtState.Size = New System.Drawing.Size(316, 24)
        Me.txtState.TabIndex = 180
        Me.txtState.TextFormat = ""
        Me.txtState.TextMultiLine = False
        Me.txtState.TextWidth = 200
        '
        'txtProductCode
        '
        Me.txtProductCode.BackColor = System.Drawing.Color.White
        Me.txtProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProductCode.DisabledForeColor = System.Drawing.Color.Black
        Me.txtProductCode.Key = Nothing
        Me.txtProductCode.Location = New System.Drawing.Point(123, 24)
        Me.txtProductCode.MaxLength = 32767
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(173, 27)
        Me.txtProductCode.TabIndex = 174
        Me.txtProductCode.VisibleOfHistoryButton = False
        Me.txtProductCode.VisibleOfSearchButton = True
        '
        'CtlTextEditor1
        '
        Me.CtlTextEditor1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Width
        Me.CtlTextEditor1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.CtlTextEditor1.ColumnSepWidth = CType(1, Byte)
        Me.CtlTextEditor1.EditorAutoSize = True
        Me.CtlTextEditor1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.CtlTextEditor1.EditorBorderColor = System.Drawing.Color.Gray
        Me.CtlTextEditor1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.CtlTextEditor1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.CtlTextEditor1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.CtlTextEditor1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.CtlTextEditor1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.EditorForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.EditorLocked = False
        Me.CtlTextEditor1.EditorMultiLine = False
        Me.CtlTextEditor1.EditorText = "项目代码："
        Me.CtlTextEditor1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Label
        Me.CtlTextEditor1.EditorValue = "项目代码："
        Me.CtlTextEditor1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.CtlTextEditor1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtlTextEditor1.LabelBorderColor = System.Drawing.Color.Gray
        Me.CtlTextEditor1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.CtlTextEditor1.LabelForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.LabelText = "项目代码："
        Me.CtlTextEditor1.LabelVisible = True
        Me.CtlTextEditor1.LabelWidth = 80
        Me.CtlTextEditor1.Location = New System.Drawing.Point(12, 26)
        Me.CtlTextEditor1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlTextEditor1.MarkForeColor = System.Drawing.Color.Red
        Me.CtlTextEditor1.MarkText = "*"
        Me.CtlTextEditor1.MarkWidth = 9
        Me.CtlTextEditor1.MaxLength = 0
        Me.CtlTextEditor1.MaxValue = 0!
        Me.CtlTextEditor1.MinValue = 0!
        Me.CtlTextEditor1.Name = "CtlTextEditor1"
        Me.CtlTextEditor1.NoteBorderColor = System.Drawing.Color.Gray
        Me.CtlTextEditor1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.CtlTextEditor1.NoteForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.NoteLeftIndent = 2
        Me.CtlTextEditor1.NoteText = ""
        Me.CtlTextEditor1.NoteVisible = False
        Me.CtlTextEditor1.NoteWidth = 50
        Me.CtlTextEditor1.Size = New System.Drawing.Size(85, 25)
        Me.CtlTextEditor1.TabIndex = 175
        Me.CtlTextEditor1.TextFormat = ""
        Me.CtlTextEditor1.TextMultiLine = False
        Me.CtlTextEditor1.TextWidth = 0
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(295, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 39)
        Me.AC.TabIndex = 100
        '
        'txtProductName
        '
        Me.txtProductName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductName.ColumnSepWidth = CType(1, Byte)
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
        Me.txtProductName.LabelText = "txtProductName"
        Me.txtProductName.LabelVisible = True
        Me.txtProductName.LabelWidth = 110
        Me.txtProductName.Location = New System.Drawing.Point(352, 24)
        Me.txtProductName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtProductName.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductName.MarkText = "*"
        Me.txtProductName.MarkWidth = 9
        Me.txtProductName.MaxLength = 0
        Me.txtProductName.MaxValue = 0!
        Me.txtProductName.MinValue = 0!
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtProductName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductName.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductName.NoteLeftIndent = 2
        Me.txtProductName.NoteText = ""
        Me.txtProductName.NoteVisible = False
        Me.txtProductName.NoteWidth = 50
        Me.txtProductName.Size = New System.Drawing.Size(284, 24)
        Me.txtProductName.TabIndex = 16
        Me.txtProductName.TextFormat = ""
        Me.txtProductName.TextMultiLine = False
        Me.txtProductName.TextWidth = 200
        '
        'txtApplyToOtherProduct
        '
        Me.txtApplyToOtherProduct.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtApplyToOtherProduct.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtApplyToOtherProduct.ColumnSepWidth = CType(1, Byte)
        Me.txtApplyToOtherProduct.EditorAutoSize = True
        Me.txtApplyToOtherProduct.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtApplyToOtherProduct.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtApplyToOtherProduct.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtApplyToOtherProduct.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtApplyToOtherProduct.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtApplyToOtherProduct.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtApplyToOtherProduct.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtApplyToOtherProduct.EditorForeColor = System.Drawing.Color.Black
        Me.txtApplyToOtherProduct.EditorLocked = False
        Me.txtApplyToOtherProduct.EditorMultiLine = False
        Me.txtApplyToOtherProduct.EditorText = "txtApplyToOtherProduct"
        Me.txtApplyToOtherProduct.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtApplyToOtherProduct.EditorValue = 0
        Me.txtApplyToOtherProduct.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtApplyToOtherProduct.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApplyToOtherProduct.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtApplyToOtherProduct.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtApplyToOtherProduct.LabelForeColor = System.Drawing.Color.Black
        Me.txtApplyToOtherProduct.LabelText = ""
        Me.txtApplyToOtherProduct.LabelVisible = True
        Me.txtApplyToOtherProduct.LabelWidth = 100
        Me.txtApplyToOtherProduct.Location = New System.Drawing.Point(29, 154)
        Me.txtApplyToOtherProduct.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtApplyToOtherProduct.MarkForeColor = System.Drawing.Color.Red
        Me.txtApplyToOtherProduct.MarkText = ""
        Me.txtApplyToOtherProduct.MarkWidth = 9
        Me.txtApplyToOtherProduct.MaxLength = 0
        Me.txtApplyToOtherProduct.MaxValue = 0!
        Me.txtApplyToOtherProduct.MinValue = 0!
        Me.txtApplyToOtherProduct.Name = "txtApplyToOtherProduct"
        Me.txtApplyToOtherProduct.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtApplyToOtherProduct.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtApplyToOtherProduct.NoteForeColor = System.Drawing.Color.Black
        Me.txtApplyToOtherProduct.NoteLeftIndent = 2
        Me.txtApplyToOtherProduct.NoteText = ""
        Me.txtApplyToOtherProduct.NoteVisible = False
        Me.txtApplyToOtherProduct.NoteWidth = 50
        Me.txtApplyToOtherProduct.Size = New System.Drawing.Size(267, 26)
        Me.txtApplyToOtherProduct.TabIndex = 13
        Me.txtApplyToOtherProduct.TextFormat = ""
        Me.txtApplyToOtherProduct.TextMultiLine = False
        Me.txtApplyToOtherProduct.TextWidth = 200
        '
        'txtApplyToSameCategoryProduct
        '
        Me.txtApplyToSameCategoryProduct.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtApplyToSameCategoryProduct.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtApplyToSameCategoryProduct.ColumnSepWidth = CType(1, Byte)
        Me.txtApplyToSameCategoryProduct.EditorAutoSize = True
        Me.txtApplyToSameCategoryProduct.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtApplyToSameCategoryProduct.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtApplyToSameCategoryProduct.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtApplyToSameCategoryProduct.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtApplyToSameCategoryProduct.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtApplyToSameCategoryProduct.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtApplyToSameCategoryProduct.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtApplyToSameCategoryProduct.EditorForeColor = System.Drawing.Color.Black
        Me.txtApplyToSameCategoryProduct.EditorLocked = False
        Me.txtApplyToSameCategoryProduct.EditorMultiLine = False
        Me.txtApplyToSameCategoryProduct.EditorText = "ApplyToSameCategoryProduct"
        Me.txtApplyToSameCategoryProduct.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtApplyToSameCategoryProduct.EditorValue = 0
        Me.txtApplyToSameCategoryProduct.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtApplyToSameCategoryProduct.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApplyToSameCategoryProduct.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtApplyToSameCategoryProduct.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtApplyToSameCategoryProduct.LabelForeColor = System.Drawing.Color.Black
        Me.txtApplyToSameCategoryProduct.LabelText = ""
        Me.txtApplyToSameCategoryProduct.LabelVisible = True
        Me.txtApplyToSameCategoryProduct.LabelWidth = 100
        Me.txtApplyToSameCategoryProduct.Location = New System.Drawing.Point(365, 154)
        Me.txtApplyToSameCategoryProduct.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtApplyToSameCategoryProduct.MarkForeColor = System.Drawing.Color.Red
        Me.txtApplyToSameCategoryProduct.MarkText = ""
        Me.txtApplyToSameCategoryProduct.MarkWidth = 9
        Me.txtApplyToSameCategoryProduct.MaxLength = 0
        Me.txtApplyToSameCategoryProduct.MaxValue = 0!
        Me.txtApplyToSameCategoryProduct.MinValue = 0!
        Me.txtApplyToSameCategoryProduct.Name = "txtApplyToSameCategoryProduct"
        Me.txtApplyToSameCategoryProduct.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtApplyToSameCategoryProduct.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtApplyToSameCategoryProduct.NoteForeColor = System.Drawing.Color.Black
        Me.txtApplyToSameCategoryProduct.NoteLeftIndent = 2
        Me.txtApplyToSameCategoryProduct.NoteText = ""
        Me.txtApplyToSameCategoryProduct.NoteVisible = False
        Me.txtApplyToSameCategoryProduct.NoteWidth = 50
        Me.txtApplyToSameCategoryProduct.Size = New System.Drawing.Size(257, 26)
        Me.txtApplyToSameCategoryProduct.TabIndex = 14
        Me.txtApplyToSameCategoryProduct.TextFormat = ""
        Me.txtApplyToSameCategoryProduct.TextMultiLine = False
        Me.txtApplyToSameCategoryProduct.TextWidth = 200
        '
        'txtProductID
        '
        Me.txtProductID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductID.ColumnSepWidth = CType(1, Byte)
        Me.txtProductID.EditorAutoSize = True
        Me.txtProductID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProductID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtProductID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProductID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtProductID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtProductID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtProductID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtProductID.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductID.EditorLocked = False
        Me.txtProductID.EditorMultiLine = False
        Me.txtProductID.EditorText = ""
        Me.txtProductID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductID.EditorValue = ""
        Me.txtProductID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtProductID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProductID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtProductID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductID.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductID.LabelText = "txtProductID"
        Me.txtProductID.LabelVisible = True
        Me.txtProductID.LabelWidth = 100
        Me.txtProductID.Location = New System.Drawing.Point(133, 1)
        Me.txtProductID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtProductID.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductID.MarkText = ""
        Me.txtProductID.MarkWidth = 9
        Me.txtProductID.MaxLength = 0
        Me.txtProductID.MaxValue = 0!
        Me.txtProductID.MinValue = 0!
        Me.txtProductID.Name = "txtProductID"
        Me.txtProductID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtProductID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductID.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductID.NoteLeftIndent = 2
        Me.txtProductID.NoteText = ""
        Me.txtProductID.NoteVisible = False
        Me.txtProductID.NoteWidth = 50
        Me.txtProductID.Size = New System.Drawing.Size(137, 24)
        Me.txtProductID.TabIndex = 0
        Me.txtProductID.TextFormat = ""
        Me.txtProductID.TextMultiLine = False
        Me.txtProductID.TextWidth = 200
        Me.txtProductID.Visible = False
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID.ColumnSepWidth = CType(1, Byte)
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
        Me.txtShopID.LabelText = "txtShopID"
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 100
        Me.txtShopID.Location = New System.Drawing.Point(12, 59)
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
        Me.txtShopID.NoteText = ""
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(284, 24)
        Me.txtShopID.TabIndex = 1
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtMemberGradeID
        '
        Me.txtMemberGradeID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGradeID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGradeID.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberGradeID.EditorAutoSize = True
        Me.txtMemberGradeID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberGradeID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGradeID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberGradeID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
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
        Me.txtMemberGradeID.LabelText = "txtMemberGradeID"
        Me.txtMemberGradeID.LabelVisible = True
        Me.txtMemberGradeID.LabelWidth = 110
        Me.txtMemberGradeID.Location = New System.Drawing.Point(352, 56)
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
        Me.txtMemberGradeID.NoteVisible = False
        Me.txtMemberGradeID.NoteWidth = 50
        Me.txtMemberGradeID.Size = New System.Drawing.Size(284, 24)
        Me.txtMemberGradeID.TabIndex = 2
        Me.txtMemberGradeID.TextFormat = ""
        Me.txtMemberGradeID.TextMultiLine = False
        Me.txtMemberGradeID.TextWidth = 200
        '
        'txtPosiID
        '
        Me.txtPosiID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPosiID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPosiID.ColumnSepWidth = CType(1, Byte)
        Me.txtPosiID.EditorAutoSize = True
        Me.txtPosiID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPosiID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPosiID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPosiID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPosiID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPosiID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPosiID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPosiID.EditorForeColor = System.Drawing.Color.Black
        Me.txtPosiID.EditorLocked = False
        Me.txtPosiID.EditorMultiLine = False
        Me.txtPosiID.EditorText = ""
        Me.txtPosiID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtPosiID.EditorValue = ""
        Me.txtPosiID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPosiID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPosiID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPosiID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPosiID.LabelForeColor = System.Drawing.Color.Black
        Me.txtPosiID.LabelText = "txtPosiID"
        Me.txtPosiID.LabelVisible = True
        Me.txtPosiID.LabelWidth = 100
        Me.txtPosiID.Location = New System.Drawing.Point(12, 92)
        Me.txtPosiID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPosiID.MarkForeColor = System.Drawing.Color.Red
        Me.txtPosiID.MarkText = ""
        Me.txtPosiID.MarkWidth = 9
        Me.txtPosiID.MaxLength = 0
        Me.txtPosiID.MaxValue = 0!
        Me.txtPosiID.MinValue = 0!
        Me.txtPosiID.Name = "txtPosiID"
        Me.txtPosiID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPosiID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPosiID.NoteForeColor = System.Drawing.Color.Black
        Me.txtPosiID.NoteLeftIndent = 2
        Me.txtPosiID.NoteText = ""
        Me.txtPosiID.NoteVisible = False
        Me.txtPosiID.NoteWidth = 50
        Me.txtPosiID.Size = New System.Drawing.Size(284, 24)
        Me.txtPosiID.TabIndex = 3
        Me.txtPosiID.TextFormat = ""
        Me.txtPosiID.TextMultiLine = False
        Me.txtPosiID.TextWidth = 200
        '
        'txtCashMentionValue2
        '
        Me.txtCashMentionValue2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCashMentionValue2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCashMentionValue2.ColumnSepWidth = CType(1, Byte)
        Me.txtCashMentionValue2.EditorAutoSize = True
        Me.txtCashMentionValue2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCashMentionValue2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionValue2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCashMentionValue2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCashMentionValue2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionValue2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCashMentionValue2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCashMentionValue2.EditorForeColor = System.Drawing.Color.Black
        Me.txtCashMentionValue2.EditorLocked = False
        Me.txtCashMentionValue2.EditorMultiLine = False
        Me.txtCashMentionValue2.EditorText = ""
        Me.txtCashMentionValue2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCashMentionValue2.EditorValue = ""
        Me.txtCashMentionValue2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCashMentionValue2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashMentionValue2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionValue2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCashMentionValue2.LabelForeColor = System.Drawing.Color.Black
        Me.txtCashMentionValue2.LabelText = "CashMentionValue2"
        Me.txtCashMentionValue2.LabelVisible = True
        Me.txtCashMentionValue2.LabelWidth = 110
        Me.txtCashMentionValue2.Location = New System.Drawing.Point(351, 123)
        Me.txtCashMentionValue2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCashMentionValue2.MarkForeColor = System.Drawing.Color.Red
        Me.txtCashMentionValue2.MarkText = ""
        Me.txtCashMentionValue2.MarkWidth = 9
        Me.txtCashMentionValue2.MaxLength = 0
        Me.txtCashMentionValue2.MaxValue = 0!
        Me.txtCashMentionValue2.MinValue = 0!
        Me.txtCashMentionValue2.Name = "txtCashMentionValue2"
        Me.txtCashMentionValue2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionValue2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCashMentionValue2.NoteForeColor = System.Drawing.Color.Maroon
        Me.txtCashMentionValue2.NoteLeftIndent = 2
        Me.txtCashMentionValue2.NoteText = ""
        Me.txtCashMentionValue2.NoteVisible = False
        Me.txtCashMentionValue2.NoteWidth = 120
        Me.txtCashMentionValue2.Size = New System.Drawing.Size(219, 24)
        Me.txtCashMentionValue2.TabIndex = 4
        Me.txtCashMentionValue2.TextFormat = ""
        Me.txtCashMentionValue2.TextMultiLine = False
        Me.txtCashMentionValue2.TextWidth = 200
        '
        'txtCashMentionType
        '
        Me.txtCashMentionType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtCashMentionType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCashMentionType.ColumnSepWidth = CType(1, Byte)
        Me.txtCashMentionType.EditorAutoSize = True
        Me.txtCashMentionType.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCashMentionType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCashMentionType.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCashMentionType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCashMentionType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCashMentionType.EditorForeColor = System.Drawing.Color.Black
        Me.txtCashMentionType.EditorLocked = False
        Me.txtCashMentionType.EditorMultiLine = False
        Me.txtCashMentionType.EditorText = ""
        Me.txtCashMentionType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtCashMentionType.EditorValue = ""
        Me.txtCashMentionType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCashMentionType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashMentionType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCashMentionType.LabelForeColor = System.Drawing.Color.Black
        Me.txtCashMentionType.LabelText = "txtCashMentionType"
        Me.txtCashMentionType.LabelVisible = True
        Me.txtCashMentionType.LabelWidth = 100
        Me.txtCashMentionType.Location = New System.Drawing.Point(575, 91)
        Me.txtCashMentionType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCashMentionType.MarkForeColor = System.Drawing.Color.Red
        Me.txtCashMentionType.MarkText = ""
        Me.txtCashMentionType.MarkWidth = 9
        Me.txtCashMentionType.MaxLength = 0
        Me.txtCashMentionType.MaxValue = 0!
        Me.txtCashMentionType.MinValue = 0!
        Me.txtCashMentionType.Name = "txtCashMentionType"
        Me.txtCashMentionType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCashMentionType.NoteForeColor = System.Drawing.Color.Black
        Me.txtCashMentionType.NoteLeftIndent = 2
        Me.txtCashMentionType.NoteText = ""
        Me.txtCashMentionType.NoteVisible = False
        Me.txtCashMentionType.NoteWidth = 50
        Me.txtCashMentionType.Size = New System.Drawing.Size(60, 24)
        Me.txtCashMentionType.TabIndex = 5
        Me.txtCashMentionType.TextFormat = ""
        Me.txtCashMentionType.TextMultiLine = False
        Me.txtCashMentionType.TextWidth = 200
        '
        'txtCashMentionValue
        '
        Me.txtCashMentionValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCashMentionValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCashMentionValue.ColumnSepWidth = CType(1, Byte)
        Me.txtCashMentionValue.EditorAutoSize = True
        Me.txtCashMentionValue.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCashMentionValue.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionValue.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCashMentionValue.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCashMentionValue.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionValue.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCashMentionValue.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCashMentionValue.EditorForeColor = System.Drawing.Color.Black
        Me.txtCashMentionValue.EditorLocked = False
        Me.txtCashMentionValue.EditorMultiLine = False
        Me.txtCashMentionValue.EditorText = ""
        Me.txtCashMentionValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCashMentionValue.EditorValue = ""
        Me.txtCashMentionValue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtCashMentionValue.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashMentionValue.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCashMentionValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtCashMentionValue.LabelText = "txtCashMentionValue"
        Me.txtCashMentionValue.LabelVisible = True
        Me.txtCashMentionValue.LabelWidth = 110
        Me.txtCashMentionValue.Location = New System.Drawing.Point(352, 88)
        Me.txtCashMentionValue.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCashMentionValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtCashMentionValue.MarkText = ""
        Me.txtCashMentionValue.MarkWidth = 9
        Me.txtCashMentionValue.MaxLength = 0
        Me.txtCashMentionValue.MaxValue = 0!
        Me.txtCashMentionValue.MinValue = 0!
        Me.txtCashMentionValue.Name = "txtCashMentionValue"
        Me.txtCashMentionValue.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCashMentionValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCashMentionValue.NoteForeColor = System.Drawing.Color.Black
        Me.txtCashMentionValue.NoteLeftIndent = 2
        Me.txtCashMentionValue.NoteText = ""
        Me.txtCashMentionValue.NoteVisible = False
        Me.txtCashMentionValue.NoteWidth = 50
        Me.txtCashMentionValue.Size = New System.Drawing.Size(218, 24)
        Me.txtCashMentionValue.TabIndex = 6
        Me.txtCashMentionValue.TextFormat = ""
        Me.txtCashMentionValue.TextMultiLine = False
        Me.txtCashMentionValue.TextWidth = 200
        '
        'frmEmployeeConsumeMention
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(662, 238)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtProductCode)
        Me.Controls.Add(Me.CtlTextEditor1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtProductName)
        Me.Controls.Add(Me.txtApplyToOtherProduct)
        Me.Controls.Add(Me.txtApplyToSameCategoryProduct)
        Me.Controls.Add(Me.txtProductID)
        Me.Controls.Add(Me.txtShopID)
        Me.Controls.Add(Me.txtMemberGradeID)
        Me.Controls.Add(Me.txtPosiID)
        Me.Controls.Add(Me.txtCashMentionValue2)
        Me.Controls.Add(Me.txtCashMentionType)
        Me.Controls.Add(Me.txtCashMentionValue)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmployeeConsumeMention"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "消费提成设置"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtProductID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberGradeID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPosiID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCashMentionValue2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCashMentionType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCashMentionValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtApplyToOtherProduct As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtApplyToSameCategoryProduct As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents CtlTextEditor1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtState As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
