<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTranslateShopData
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
        Me.rdoShopOpType2 = New System.Windows.Forms.RadioButton
        Me.txtAdjustData = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopData = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.rdoShopOpType1 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtShopName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtParentShopData = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtParentShopName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rdoShopOpType2
        '
        Me.rdoShopOpType2.AutoSize = True
        Me.rdoShopOpType2.Location = New System.Drawing.Point(255, 18)
        Me.rdoShopOpType2.Name = "rdoShopOpType2"
        Me.rdoShopOpType2.Size = New System.Drawing.Size(47, 16)
        Me.rdoShopOpType2.TabIndex = 1
        Me.rdoShopOpType2.TabStop = True
        Me.rdoShopOpType2.Text = "扣除"
        Me.rdoShopOpType2.UseVisualStyleBackColor = True
        '
        'txtAdjustData
        '
        Me.txtAdjustData.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustData.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAdjustData.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAdjustData.ColumnSepWidth = CType(1, Byte)
        Me.txtAdjustData.EditorAutoSize = True
        Me.txtAdjustData.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAdjustData.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAdjustData.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAdjustData.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtAdjustData.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAdjustData.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAdjustData.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtAdjustData.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustData.EditorLocked = False
        Me.txtAdjustData.EditorMultiLine = False
        Me.txtAdjustData.EditorText = ""
        Me.txtAdjustData.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAdjustData.EditorValue = ""
        Me.txtAdjustData.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtAdjustData.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdjustData.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAdjustData.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustData.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustData.LabelText = "积分数量："
        Me.txtAdjustData.LabelVisible = True
        Me.txtAdjustData.LabelWidth = 145
        Me.txtAdjustData.Location = New System.Drawing.Point(25, 184)
        Me.txtAdjustData.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAdjustData.MarkForeColor = System.Drawing.Color.Red
        Me.txtAdjustData.MarkText = ""
        Me.txtAdjustData.MarkWidth = 11
        Me.txtAdjustData.MaxLength = 0
        Me.txtAdjustData.MaxValue = 0.0!
        Me.txtAdjustData.MinValue = 0.0!
        Me.txtAdjustData.Name = "txtAdjustData"
        Me.txtAdjustData.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAdjustData.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAdjustData.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustData.NoteLeftIndent = 2
        Me.txtAdjustData.NoteText = ""
        Me.txtAdjustData.NoteVisible = True
        Me.txtAdjustData.NoteWidth = 90
        Me.txtAdjustData.Size = New System.Drawing.Size(362, 24)
        Me.txtAdjustData.TabIndex = 10
        Me.txtAdjustData.TextFormat = ""
        Me.txtAdjustData.TextMultiLine = False
        Me.txtAdjustData.TextWidth = 180
        '
        'txtShopData
        '
        Me.txtShopData.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopData.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopData.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopData.ColumnSepWidth = CType(1, Byte)
        Me.txtShopData.EditorAutoSize = True
        Me.txtShopData.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopData.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopData.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopData.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopData.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopData.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopData.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopData.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopData.EditorLocked = False
        Me.txtShopData.EditorMultiLine = False
        Me.txtShopData.EditorText = ""
        Me.txtShopData.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtShopData.EditorValue = ""
        Me.txtShopData.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopData.Enabled = False
        Me.txtShopData.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopData.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopData.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopData.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopData.LabelText = "店面剩余积分数量："
        Me.txtShopData.LabelVisible = True
        Me.txtShopData.LabelWidth = 145
        Me.txtShopData.Location = New System.Drawing.Point(25, 94)
        Me.txtShopData.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopData.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopData.MarkText = ""
        Me.txtShopData.MarkWidth = 11
        Me.txtShopData.MaxLength = 0
        Me.txtShopData.MaxValue = 0.0!
        Me.txtShopData.MinValue = 0.0!
        Me.txtShopData.Name = "txtShopData"
        Me.txtShopData.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopData.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopData.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopData.NoteLeftIndent = 2
        Me.txtShopData.NoteText = ""
        Me.txtShopData.NoteVisible = False
        Me.txtShopData.NoteWidth = 50
        Me.txtShopData.Size = New System.Drawing.Size(362, 24)
        Me.txtShopData.TabIndex = 9
        Me.txtShopData.TextFormat = ""
        Me.txtShopData.TextMultiLine = False
        Me.txtShopData.TextWidth = 180
        '
        'rdoShopOpType1
        '
        Me.rdoShopOpType1.AutoSize = True
        Me.rdoShopOpType1.Location = New System.Drawing.Point(115, 18)
        Me.rdoShopOpType1.Name = "rdoShopOpType1"
        Me.rdoShopOpType1.Size = New System.Drawing.Size(47, 16)
        Me.rdoShopOpType1.TabIndex = 0
        Me.rdoShopOpType1.TabStop = True
        Me.rdoShopOpType1.Text = "增加"
        Me.rdoShopOpType1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoShopOpType2)
        Me.GroupBox1.Controls.Add(Me.rdoShopOpType1)
        Me.GroupBox1.Location = New System.Drawing.Point(38, 127)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(349, 51)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "操作类型"
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(76, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(127, 246)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(164, 32)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(85, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(76, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'txtShopName
        '
        Me.txtShopName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopName.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopName.ColumnSepWidth = CType(1, Byte)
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
        Me.txtShopName.Enabled = False
        Me.txtShopName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopName.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopName.LabelText = "店面名称："
        Me.txtShopName.LabelVisible = True
        Me.txtShopName.LabelWidth = 145
        Me.txtShopName.Location = New System.Drawing.Point(25, 66)
        Me.txtShopName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopName.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopName.MarkText = ""
        Me.txtShopName.MarkWidth = 11
        Me.txtShopName.MaxLength = 0
        Me.txtShopName.MaxValue = 0.0!
        Me.txtShopName.MinValue = 0.0!
        Me.txtShopName.Name = "txtShopName"
        Me.txtShopName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopName.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopName.NoteLeftIndent = 2
        Me.txtShopName.NoteText = ""
        Me.txtShopName.NoteVisible = False
        Me.txtShopName.NoteWidth = 50
        Me.txtShopName.Size = New System.Drawing.Size(362, 24)
        Me.txtShopName.TabIndex = 7
        Me.txtShopName.TextFormat = ""
        Me.txtShopName.TextMultiLine = False
        Me.txtShopName.TextWidth = 180
        '
        'txtParentShopData
        '
        Me.txtParentShopData.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtParentShopData.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtParentShopData.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtParentShopData.ColumnSepWidth = CType(1, Byte)
        Me.txtParentShopData.EditorAutoSize = True
        Me.txtParentShopData.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtParentShopData.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopData.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtParentShopData.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtParentShopData.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopData.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtParentShopData.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtParentShopData.EditorForeColor = System.Drawing.Color.Black
        Me.txtParentShopData.EditorLocked = False
        Me.txtParentShopData.EditorMultiLine = False
        Me.txtParentShopData.EditorText = ""
        Me.txtParentShopData.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtParentShopData.EditorValue = ""
        Me.txtParentShopData.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtParentShopData.Enabled = False
        Me.txtParentShopData.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParentShopData.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopData.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtParentShopData.LabelForeColor = System.Drawing.Color.Black
        Me.txtParentShopData.LabelText = "所属商盟剩余积分数量："
        Me.txtParentShopData.LabelVisible = True
        Me.txtParentShopData.LabelWidth = 145
        Me.txtParentShopData.Location = New System.Drawing.Point(25, 39)
        Me.txtParentShopData.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtParentShopData.MarkForeColor = System.Drawing.Color.Red
        Me.txtParentShopData.MarkText = ""
        Me.txtParentShopData.MarkWidth = 11
        Me.txtParentShopData.MaxLength = 0
        Me.txtParentShopData.MaxValue = 0.0!
        Me.txtParentShopData.MinValue = 0.0!
        Me.txtParentShopData.Name = "txtParentShopData"
        Me.txtParentShopData.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopData.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtParentShopData.NoteForeColor = System.Drawing.Color.Black
        Me.txtParentShopData.NoteLeftIndent = 2
        Me.txtParentShopData.NoteText = ""
        Me.txtParentShopData.NoteVisible = False
        Me.txtParentShopData.NoteWidth = 50
        Me.txtParentShopData.Size = New System.Drawing.Size(362, 24)
        Me.txtParentShopData.TabIndex = 12
        Me.txtParentShopData.TextFormat = ""
        Me.txtParentShopData.TextMultiLine = False
        Me.txtParentShopData.TextWidth = 180
        '
        'txtParentShopName
        '
        Me.txtParentShopName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtParentShopName.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtParentShopName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtParentShopName.ColumnSepWidth = CType(1, Byte)
        Me.txtParentShopName.EditorAutoSize = True
        Me.txtParentShopName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtParentShopName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtParentShopName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtParentShopName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtParentShopName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtParentShopName.EditorForeColor = System.Drawing.Color.Black
        Me.txtParentShopName.EditorLocked = False
        Me.txtParentShopName.EditorMultiLine = False
        Me.txtParentShopName.EditorText = ""
        Me.txtParentShopName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtParentShopName.EditorValue = ""
        Me.txtParentShopName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtParentShopName.Enabled = False
        Me.txtParentShopName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParentShopName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtParentShopName.LabelForeColor = System.Drawing.Color.Black
        Me.txtParentShopName.LabelText = "上级店面名称："
        Me.txtParentShopName.LabelVisible = True
        Me.txtParentShopName.LabelWidth = 145
        Me.txtParentShopName.Location = New System.Drawing.Point(25, 11)
        Me.txtParentShopName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtParentShopName.MarkForeColor = System.Drawing.Color.Red
        Me.txtParentShopName.MarkText = ""
        Me.txtParentShopName.MarkWidth = 11
        Me.txtParentShopName.MaxLength = 0
        Me.txtParentShopName.MaxValue = 0.0!
        Me.txtParentShopName.MinValue = 0.0!
        Me.txtParentShopName.Name = "txtParentShopName"
        Me.txtParentShopName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtParentShopName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtParentShopName.NoteForeColor = System.Drawing.Color.Black
        Me.txtParentShopName.NoteLeftIndent = 2
        Me.txtParentShopName.NoteText = ""
        Me.txtParentShopName.NoteVisible = False
        Me.txtParentShopName.NoteWidth = 50
        Me.txtParentShopName.Size = New System.Drawing.Size(362, 24)
        Me.txtParentShopName.TabIndex = 11
        Me.txtParentShopName.TextFormat = ""
        Me.txtParentShopName.TextMultiLine = False
        Me.txtParentShopName.TextWidth = 180
        '
        'txtNote
        '
        Me.txtNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtNote.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtNote.ColumnSepWidth = CType(1, Byte)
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
        Me.txtNote.EditorMultiLine = False
        Me.txtNote.EditorText = ""
        Me.txtNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtNote.EditorValue = ""
        Me.txtNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtNote.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtNote.LabelText = "备注："
        Me.txtNote.LabelVisible = True
        Me.txtNote.LabelWidth = 145
        Me.txtNote.Location = New System.Drawing.Point(25, 212)
        Me.txtNote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtNote.MarkText = ""
        Me.txtNote.MarkWidth = 11
        Me.txtNote.MaxLength = 0
        Me.txtNote.MaxValue = 0.0!
        Me.txtNote.MinValue = 0.0!
        Me.txtNote.Name = "txtNote"
        Me.txtNote.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtNote.NoteLeftIndent = 2
        Me.txtNote.NoteText = ""
        Me.txtNote.NoteVisible = False
        Me.txtNote.NoteWidth = 50
        Me.txtNote.Size = New System.Drawing.Size(362, 24)
        Me.txtNote.TabIndex = 13
        Me.txtNote.TextFormat = ""
        Me.txtNote.TextMultiLine = False
        Me.txtNote.TextWidth = 180
        '
        'frmTranslateShopData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 289)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.txtParentShopData)
        Me.Controls.Add(Me.txtParentShopName)
        Me.Controls.Add(Me.txtAdjustData)
        Me.Controls.Add(Me.txtShopData)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.txtShopName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTranslateShopData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "店面积分管理"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rdoShopOpType2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtAdjustData As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopData As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents rdoShopOpType1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtShopName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtParentShopData As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtParentShopName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
