<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeStoreValMention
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
        Me.txtMentionType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMentionValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPosiID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtReceiveMoneyFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtReceiveMoneyTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtState = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMentionType
        '
        Me.txtMentionType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtMentionType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMentionType.ColumnSepWidth = CType(1, Byte)
        Me.txtMentionType.EditorAutoSize = True
        Me.txtMentionType.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMentionType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMentionType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMentionType.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMentionType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMentionType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMentionType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMentionType.EditorForeColor = System.Drawing.Color.Black
        Me.txtMentionType.EditorLocked = False
        Me.txtMentionType.EditorMultiLine = False
        Me.txtMentionType.EditorText = ""
        Me.txtMentionType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMentionType.EditorValue = ""
        Me.txtMentionType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMentionType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMentionType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMentionType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionType.LabelForeColor = System.Drawing.Color.Black
        Me.txtMentionType.LabelText = "txtMentionType"
        Me.txtMentionType.LabelVisible = True
        Me.txtMentionType.LabelWidth = 100
        Me.txtMentionType.Location = New System.Drawing.Point(291, 133)
        Me.txtMentionType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMentionType.MarkForeColor = System.Drawing.Color.Red
        Me.txtMentionType.MarkText = ""
        Me.txtMentionType.MarkWidth = 9
        Me.txtMentionType.MaxLength = 0
        Me.txtMentionType.MaxValue = 0!
        Me.txtMentionType.MinValue = 0!
        Me.txtMentionType.Name = "txtMentionType"
        Me.txtMentionType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMentionType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionType.NoteForeColor = System.Drawing.Color.Black
        Me.txtMentionType.NoteLeftIndent = 2
        Me.txtMentionType.NoteText = ""
        Me.txtMentionType.NoteVisible = False
        Me.txtMentionType.NoteWidth = 50
        Me.txtMentionType.Size = New System.Drawing.Size(60, 24)
        Me.txtMentionType.TabIndex = 125
        Me.txtMentionType.TextFormat = ""
        Me.txtMentionType.TextMultiLine = False
        Me.txtMentionType.TextWidth = 200
        '
        'txtMentionValue
        '
        Me.txtMentionValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMentionValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMentionValue.ColumnSepWidth = CType(1, Byte)
        Me.txtMentionValue.EditorAutoSize = True
        Me.txtMentionValue.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMentionValue.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMentionValue.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMentionValue.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMentionValue.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMentionValue.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMentionValue.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMentionValue.EditorForeColor = System.Drawing.Color.Black
        Me.txtMentionValue.EditorLocked = False
        Me.txtMentionValue.EditorMultiLine = False
        Me.txtMentionValue.EditorText = ""
        Me.txtMentionValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMentionValue.EditorValue = ""
        Me.txtMentionValue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtMentionValue.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMentionValue.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMentionValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtMentionValue.LabelText = "txtMentionValue"
        Me.txtMentionValue.LabelVisible = True
        Me.txtMentionValue.LabelWidth = 100
        Me.txtMentionValue.Location = New System.Drawing.Point(27, 133)
        Me.txtMentionValue.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMentionValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtMentionValue.MarkText = ""
        Me.txtMentionValue.MarkWidth = 9
        Me.txtMentionValue.MaxLength = 0
        Me.txtMentionValue.MaxValue = 0!
        Me.txtMentionValue.MinValue = 0!
        Me.txtMentionValue.Name = "txtMentionValue"
        Me.txtMentionValue.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMentionValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMentionValue.NoteForeColor = System.Drawing.Color.Black
        Me.txtMentionValue.NoteLeftIndent = 2
        Me.txtMentionValue.NoteText = ""
        Me.txtMentionValue.NoteVisible = False
        Me.txtMentionValue.NoteWidth = 50
        Me.txtMentionValue.Size = New System.Drawing.Size(260, 24)
        Me.txtMentionValue.TabIndex = 126
        Me.txtMentionValue.TextFormat = ""
        Me.txtMentionValue.TextMultiLine = False
        Me.txtMentionValue.TextWidth = 200
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 213)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(392, 47)
        Me.TableLayoutPanel2.TabIndex = 124
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(160, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 41)
        Me.AC.TabIndex = 100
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
        Me.txtShopID.Location = New System.Drawing.Point(27, 61)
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
        Me.txtShopID.Size = New System.Drawing.Size(327, 24)
        Me.txtShopID.TabIndex = 121
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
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
        Me.txtPosiID.Location = New System.Drawing.Point(27, 97)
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
        Me.txtPosiID.Size = New System.Drawing.Size(327, 24)
        Me.txtPosiID.TabIndex = 123
        Me.txtPosiID.TextFormat = ""
        Me.txtPosiID.TextMultiLine = False
        Me.txtPosiID.TextWidth = 200
        '
        'txtReceiveMoneyFrom
        '
        Me.txtReceiveMoneyFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtReceiveMoneyFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtReceiveMoneyFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtReceiveMoneyFrom.EditorAutoSize = True
        Me.txtReceiveMoneyFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtReceiveMoneyFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtReceiveMoneyFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtReceiveMoneyFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtReceiveMoneyFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtReceiveMoneyFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtReceiveMoneyFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtReceiveMoneyFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtReceiveMoneyFrom.EditorLocked = False
        Me.txtReceiveMoneyFrom.EditorMultiLine = False
        Me.txtReceiveMoneyFrom.EditorText = ""
        Me.txtReceiveMoneyFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtReceiveMoneyFrom.EditorValue = ""
        Me.txtReceiveMoneyFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtReceiveMoneyFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReceiveMoneyFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtReceiveMoneyFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtReceiveMoneyFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtReceiveMoneyFrom.LabelText = "ReceiveMoneyFrom"
        Me.txtReceiveMoneyFrom.LabelVisible = True
        Me.txtReceiveMoneyFrom.LabelWidth = 100
        Me.txtReceiveMoneyFrom.Location = New System.Drawing.Point(27, 24)
        Me.txtReceiveMoneyFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtReceiveMoneyFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtReceiveMoneyFrom.MarkText = ""
        Me.txtReceiveMoneyFrom.MarkWidth = 9
        Me.txtReceiveMoneyFrom.MaxLength = 0
        Me.txtReceiveMoneyFrom.MaxValue = 0!
        Me.txtReceiveMoneyFrom.MinValue = 0!
        Me.txtReceiveMoneyFrom.Name = "txtReceiveMoneyFrom"
        Me.txtReceiveMoneyFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtReceiveMoneyFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtReceiveMoneyFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtReceiveMoneyFrom.NoteLeftIndent = 2
        Me.txtReceiveMoneyFrom.NoteText = ""
        Me.txtReceiveMoneyFrom.NoteVisible = False
        Me.txtReceiveMoneyFrom.NoteWidth = 50
        Me.txtReceiveMoneyFrom.Size = New System.Drawing.Size(196, 24)
        Me.txtReceiveMoneyFrom.TabIndex = 128
        Me.txtReceiveMoneyFrom.TextFormat = ""
        Me.txtReceiveMoneyFrom.TextMultiLine = False
        Me.txtReceiveMoneyFrom.TextWidth = 200
        '
        'txtReceiveMoneyTo
        '
        Me.txtReceiveMoneyTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtReceiveMoneyTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtReceiveMoneyTo.ColumnSepWidth = CType(1, Byte)
        Me.txtReceiveMoneyTo.EditorAutoSize = True
        Me.txtReceiveMoneyTo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtReceiveMoneyTo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtReceiveMoneyTo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtReceiveMoneyTo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtReceiveMoneyTo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtReceiveMoneyTo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtReceiveMoneyTo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtReceiveMoneyTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtReceiveMoneyTo.EditorLocked = False
        Me.txtReceiveMoneyTo.EditorMultiLine = False
        Me.txtReceiveMoneyTo.EditorText = ""
        Me.txtReceiveMoneyTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtReceiveMoneyTo.EditorValue = ""
        Me.txtReceiveMoneyTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtReceiveMoneyTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReceiveMoneyTo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtReceiveMoneyTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtReceiveMoneyTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtReceiveMoneyTo.LabelText = "ReceiveMoneyTo"
        Me.txtReceiveMoneyTo.LabelVisible = True
        Me.txtReceiveMoneyTo.LabelWidth = 30
        Me.txtReceiveMoneyTo.Location = New System.Drawing.Point(229, 24)
        Me.txtReceiveMoneyTo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtReceiveMoneyTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtReceiveMoneyTo.MarkText = ""
        Me.txtReceiveMoneyTo.MarkWidth = 9
        Me.txtReceiveMoneyTo.MaxLength = 0
        Me.txtReceiveMoneyTo.MaxValue = 0!
        Me.txtReceiveMoneyTo.MinValue = 0!
        Me.txtReceiveMoneyTo.Name = "txtReceiveMoneyTo"
        Me.txtReceiveMoneyTo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtReceiveMoneyTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtReceiveMoneyTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtReceiveMoneyTo.NoteLeftIndent = 2
        Me.txtReceiveMoneyTo.NoteText = ""
        Me.txtReceiveMoneyTo.NoteVisible = False
        Me.txtReceiveMoneyTo.NoteWidth = 50
        Me.txtReceiveMoneyTo.Size = New System.Drawing.Size(125, 24)
        Me.txtReceiveMoneyTo.TabIndex = 129
        Me.txtReceiveMoneyTo.TextFormat = ""
        Me.txtReceiveMoneyTo.TextMultiLine = False
        Me.txtReceiveMoneyTo.TextWidth = 200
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
        Me.txtState.Location = New System.Drawing.Point(27, 167)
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
        Me.txtState.Size = New System.Drawing.Size(327, 24)
        Me.txtState.TabIndex = 130
        Me.txtState.TextFormat = ""
        Me.txtState.TextMultiLine = False
        Me.txtState.TextWidth = 200
        '
        'frmEmployeeStoreValMention
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 260)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtReceiveMoneyTo)
        Me.Controls.Add(Me.txtReceiveMoneyFrom)
        Me.Controls.Add(Me.txtMentionType)
        Me.Controls.Add(Me.txtMentionValue)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtShopID)
        Me.Controls.Add(Me.txtPosiID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmployeeStoreValMention"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "充值充次提成设置"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtMentionType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPosiID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtReceiveMoneyFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtReceiveMoneyTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtState As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
