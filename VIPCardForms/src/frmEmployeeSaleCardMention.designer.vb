<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeSaleCardMention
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
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMemberGradeID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPosiID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMentionType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMentionValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtState = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 225)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(361, 47)
        Me.TableLayoutPanel2.TabIndex = 118
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(144, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 41)
        Me.AC.TabIndex = 100
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.normal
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
        Me.txtShopID.Location = New System.Drawing.Point(27, 60)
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
        Me.txtShopID.TabIndex = 102
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtMemberGradeID
        '
        Me.txtMemberGradeID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGradeID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.normal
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
        Me.txtMemberGradeID.LabelWidth = 100
        Me.txtMemberGradeID.Location = New System.Drawing.Point(28, 23)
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
        Me.txtMemberGradeID.TabIndex = 103
        Me.txtMemberGradeID.TextFormat = ""
        Me.txtMemberGradeID.TextMultiLine = False
        Me.txtMemberGradeID.TextWidth = 200
        '
        'txtPosiID
        '
        Me.txtPosiID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPosiID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.normal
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
        Me.txtPosiID.Size = New System.Drawing.Size(284, 24)
        Me.txtPosiID.TabIndex = 104
        Me.txtPosiID.TextFormat = ""
        Me.txtPosiID.TextMultiLine = False
        Me.txtPosiID.TextWidth = 200
        '
        'txtMentionType
        '
        Me.txtMentionType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtMentionType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.normal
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
        Me.txtMentionType.Location = New System.Drawing.Point(251, 134)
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
        Me.txtMentionType.TabIndex = 119
        Me.txtMentionType.TextFormat = ""
        Me.txtMentionType.TextMultiLine = False
        Me.txtMentionType.TextWidth = 200
        '
        'txtMentionValue
        '
        Me.txtMentionValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMentionValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.normal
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
        Me.txtMentionValue.Location = New System.Drawing.Point(28, 134)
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
        Me.txtMentionValue.Size = New System.Drawing.Size(218, 24)
        Me.txtMentionValue.TabIndex = 120
        Me.txtMentionValue.TextFormat = ""
        Me.txtMentionValue.TextMultiLine = False
        Me.txtMentionValue.TextWidth = 200
        '
        'txtState
        '
        Me.txtState.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtState.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.normal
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
        Me.txtState.Location = New System.Drawing.Point(28, 169)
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
        Me.txtState.Size = New System.Drawing.Size(321, 24)
        Me.txtState.TabIndex = 121
        Me.txtState.TextFormat = ""
        Me.txtState.TextMultiLine = False
        Me.txtState.TextWidth = 200
        '
        'frmEmployeeSaleCardMention
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 272)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtMentionType)
        Me.Controls.Add(Me.txtMentionValue)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtShopID)
        Me.Controls.Add(Me.txtMemberGradeID)
        Me.Controls.Add(Me.txtPosiID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmployeeSaleCardMention"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "售卡提成设置"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberGradeID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPosiID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtState As lbDataAccessHelper.lbnDataAccess.CtlTextEditor

End Class
