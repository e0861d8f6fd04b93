<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductCategory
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
        Me.CtlShopSelected = New lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList()
        Me.txtCategoryName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCategoryType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSafetyStockLevel = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCategoryNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAllowShopLimited = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 353)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(649, 42)
        Me.TableLayoutPanel2.TabIndex = 100
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(288, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 36)
        Me.AC.TabIndex = 100
        '
        'CtlShopSelected
        '
        Me.CtlShopSelected.BtnMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeBtnMode.AddAndRemove
        Me.CtlShopSelected.DataChanged = False
        Me.CtlShopSelected.EditorValue = ""
        Me.CtlShopSelected.LabelHeight = 25
        Me.CtlShopSelected.LabelHeightMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeLabelHeightMode.Fixed
        Me.CtlShopSelected.LabelText = "项目"
        Me.CtlShopSelected.Location = New System.Drawing.Point(20, 166)
        Me.CtlShopSelected.Name = "CtlShopSelected"
        Me.CtlShopSelected.Size = New System.Drawing.Size(617, 174)
        Me.CtlShopSelected.TabIndex = 101
        '
        'txtCategoryName
        '
        Me.txtCategoryName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCategoryName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCategoryName.ColumnSepWidth = CType(1, Byte)
        Me.txtCategoryName.EditorAutoSize = True
        Me.txtCategoryName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCategoryName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCategoryName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCategoryName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCategoryName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCategoryName.EditorForeColor = System.Drawing.Color.Black
        Me.txtCategoryName.EditorLocked = False
        Me.txtCategoryName.EditorMultiLine = False
        Me.txtCategoryName.EditorText = ""
        Me.txtCategoryName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCategoryName.EditorValue = ""
        Me.txtCategoryName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCategoryName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategoryName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryName.LabelForeColor = System.Drawing.Color.Black
        Me.txtCategoryName.LabelText = "txtCategoryName"
        Me.txtCategoryName.LabelVisible = True
        Me.txtCategoryName.LabelWidth = 100
        Me.txtCategoryName.Location = New System.Drawing.Point(13, 12)
        Me.txtCategoryName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCategoryName.MarkForeColor = System.Drawing.Color.Red
        Me.txtCategoryName.MarkText = ""
        Me.txtCategoryName.MarkWidth = 9
        Me.txtCategoryName.MaxLength = 0
        Me.txtCategoryName.MaxValue = 0!
        Me.txtCategoryName.MinValue = 0!
        Me.txtCategoryName.Name = "txtCategoryName"
        Me.txtCategoryName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryName.NoteForeColor = System.Drawing.Color.Black
        Me.txtCategoryName.NoteLeftIndent = 2
        Me.txtCategoryName.NoteText = "Note"
        Me.txtCategoryName.NoteVisible = False
        Me.txtCategoryName.NoteWidth = 50
        Me.txtCategoryName.Size = New System.Drawing.Size(623, 24)
        Me.txtCategoryName.TabIndex = 1
        Me.txtCategoryName.TextFormat = ""
        Me.txtCategoryName.TextMultiLine = False
        Me.txtCategoryName.TextWidth = 200
        '
        'txtCategoryType
        '
        Me.txtCategoryType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCategoryType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCategoryType.ColumnSepWidth = CType(1, Byte)
        Me.txtCategoryType.EditorAutoSize = True
        Me.txtCategoryType.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCategoryType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCategoryType.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCategoryType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCategoryType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCategoryType.EditorForeColor = System.Drawing.Color.Black
        Me.txtCategoryType.EditorLocked = False
        Me.txtCategoryType.EditorMultiLine = False
        Me.txtCategoryType.EditorText = ""
        Me.txtCategoryType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtCategoryType.EditorValue = ""
        Me.txtCategoryType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCategoryType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategoryType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryType.LabelForeColor = System.Drawing.Color.Black
        Me.txtCategoryType.LabelText = "txtCategoryType"
        Me.txtCategoryType.LabelVisible = True
        Me.txtCategoryType.LabelWidth = 100
        Me.txtCategoryType.Location = New System.Drawing.Point(13, 44)
        Me.txtCategoryType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCategoryType.MarkForeColor = System.Drawing.Color.Red
        Me.txtCategoryType.MarkText = ""
        Me.txtCategoryType.MarkWidth = 9
        Me.txtCategoryType.MaxLength = 0
        Me.txtCategoryType.MaxValue = 0!
        Me.txtCategoryType.MinValue = 0!
        Me.txtCategoryType.Name = "txtCategoryType"
        Me.txtCategoryType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryType.NoteForeColor = System.Drawing.Color.Black
        Me.txtCategoryType.NoteLeftIndent = 2
        Me.txtCategoryType.NoteText = "Note"
        Me.txtCategoryType.NoteVisible = False
        Me.txtCategoryType.NoteWidth = 50
        Me.txtCategoryType.Size = New System.Drawing.Size(623, 24)
        Me.txtCategoryType.TabIndex = 2
        Me.txtCategoryType.TextFormat = ""
        Me.txtCategoryType.TextMultiLine = False
        Me.txtCategoryType.TextWidth = 200
        '
        'txtSafetyStockLevel
        '
        Me.txtSafetyStockLevel.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSafetyStockLevel.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSafetyStockLevel.ColumnSepWidth = CType(1, Byte)
        Me.txtSafetyStockLevel.EditorAutoSize = True
        Me.txtSafetyStockLevel.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSafetyStockLevel.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSafetyStockLevel.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSafetyStockLevel.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSafetyStockLevel.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSafetyStockLevel.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSafetyStockLevel.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevel.EditorForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevel.EditorLocked = False
        Me.txtSafetyStockLevel.EditorMultiLine = False
        Me.txtSafetyStockLevel.EditorText = ""
        Me.txtSafetyStockLevel.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSafetyStockLevel.EditorValue = ""
        Me.txtSafetyStockLevel.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSafetyStockLevel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSafetyStockLevel.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSafetyStockLevel.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSafetyStockLevel.LabelForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevel.LabelText = "txtSafetyStockLevel"
        Me.txtSafetyStockLevel.LabelVisible = True
        Me.txtSafetyStockLevel.LabelWidth = 100
        Me.txtSafetyStockLevel.Location = New System.Drawing.Point(13, 74)
        Me.txtSafetyStockLevel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSafetyStockLevel.MarkForeColor = System.Drawing.Color.Red
        Me.txtSafetyStockLevel.MarkText = ""
        Me.txtSafetyStockLevel.MarkWidth = 9
        Me.txtSafetyStockLevel.MaxLength = 0
        Me.txtSafetyStockLevel.MaxValue = 0!
        Me.txtSafetyStockLevel.MinValue = 0!
        Me.txtSafetyStockLevel.Name = "txtSafetyStockLevel"
        Me.txtSafetyStockLevel.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSafetyStockLevel.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSafetyStockLevel.NoteForeColor = System.Drawing.Color.Black
        Me.txtSafetyStockLevel.NoteLeftIndent = 2
        Me.txtSafetyStockLevel.NoteText = "Note"
        Me.txtSafetyStockLevel.NoteVisible = False
        Me.txtSafetyStockLevel.NoteWidth = 50
        Me.txtSafetyStockLevel.Size = New System.Drawing.Size(623, 24)
        Me.txtSafetyStockLevel.TabIndex = 3
        Me.txtSafetyStockLevel.TextFormat = ""
        Me.txtSafetyStockLevel.TextMultiLine = False
        Me.txtSafetyStockLevel.TextWidth = 200
        '
        'txtCategoryNote
        '
        Me.txtCategoryNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCategoryNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCategoryNote.ColumnSepWidth = CType(1, Byte)
        Me.txtCategoryNote.EditorAutoSize = True
        Me.txtCategoryNote.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCategoryNote.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryNote.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCategoryNote.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCategoryNote.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryNote.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCategoryNote.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCategoryNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtCategoryNote.EditorLocked = False
        Me.txtCategoryNote.EditorMultiLine = False
        Me.txtCategoryNote.EditorText = ""
        Me.txtCategoryNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCategoryNote.EditorValue = ""
        Me.txtCategoryNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCategoryNote.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategoryNote.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtCategoryNote.LabelText = "txtCategoryNote"
        Me.txtCategoryNote.LabelVisible = True
        Me.txtCategoryNote.LabelWidth = 100
        Me.txtCategoryNote.Location = New System.Drawing.Point(13, 104)
        Me.txtCategoryNote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCategoryNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtCategoryNote.MarkText = ""
        Me.txtCategoryNote.MarkWidth = 9
        Me.txtCategoryNote.MaxLength = 0
        Me.txtCategoryNote.MaxValue = 0!
        Me.txtCategoryNote.MinValue = 0!
        Me.txtCategoryNote.Name = "txtCategoryNote"
        Me.txtCategoryNote.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCategoryNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtCategoryNote.NoteLeftIndent = 2
        Me.txtCategoryNote.NoteText = "Note"
        Me.txtCategoryNote.NoteVisible = False
        Me.txtCategoryNote.NoteWidth = 50
        Me.txtCategoryNote.Size = New System.Drawing.Size(624, 24)
        Me.txtCategoryNote.TabIndex = 4
        Me.txtCategoryNote.TextFormat = ""
        Me.txtCategoryNote.TextMultiLine = False
        Me.txtCategoryNote.TextWidth = 200
        '
        'txtAllowShopLimited
        '
        Me.txtAllowShopLimited.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAllowShopLimited.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAllowShopLimited.ColumnSepWidth = CType(1, Byte)
        Me.txtAllowShopLimited.EditorAutoSize = True
        Me.txtAllowShopLimited.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowShopLimited.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAllowShopLimited.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowShopLimited.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAllowShopLimited.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAllowShopLimited.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAllowShopLimited.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAllowShopLimited.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowShopLimited.EditorLocked = False
        Me.txtAllowShopLimited.EditorMultiLine = False
        Me.txtAllowShopLimited.EditorText = "AllowShopLimited"
        Me.txtAllowShopLimited.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAllowShopLimited.EditorValue = 0
        Me.txtAllowShopLimited.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAllowShopLimited.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAllowShopLimited.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAllowShopLimited.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowShopLimited.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowShopLimited.LabelText = "AllowShopLimited"
        Me.txtAllowShopLimited.LabelVisible = False
        Me.txtAllowShopLimited.LabelWidth = 100
        Me.txtAllowShopLimited.Location = New System.Drawing.Point(13, 134)
        Me.txtAllowShopLimited.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAllowShopLimited.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowShopLimited.MarkText = ""
        Me.txtAllowShopLimited.MarkWidth = 9
        Me.txtAllowShopLimited.MaxLength = 0
        Me.txtAllowShopLimited.MaxValue = 0!
        Me.txtAllowShopLimited.MinValue = 0!
        Me.txtAllowShopLimited.Name = "txtAllowShopLimited"
        Me.txtAllowShopLimited.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAllowShopLimited.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowShopLimited.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowShopLimited.NoteLeftIndent = 2
        Me.txtAllowShopLimited.NoteText = "Note"
        Me.txtAllowShopLimited.NoteVisible = False
        Me.txtAllowShopLimited.NoteWidth = 50
        Me.txtAllowShopLimited.Size = New System.Drawing.Size(296, 26)
        Me.txtAllowShopLimited.TabIndex = 102
        Me.txtAllowShopLimited.TextFormat = ""
        Me.txtAllowShopLimited.TextMultiLine = False
        Me.txtAllowShopLimited.TextWidth = 200
        '
        'frmProductCategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(649, 395)
        Me.Controls.Add(Me.txtAllowShopLimited)
        Me.Controls.Add(Me.CtlShopSelected)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtCategoryName)
        Me.Controls.Add(Me.txtCategoryType)
        Me.Controls.Add(Me.txtSafetyStockLevel)
        Me.Controls.Add(Me.txtCategoryNote)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProductCategory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "产品类别"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCategoryName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCategoryType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSafetyStockLevel As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCategoryNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents CtlShopSelected As lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
    Friend WithEvents txtAllowShopLimited As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
