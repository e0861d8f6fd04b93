Namespace NSales.NMember
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberTranMoney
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
        Me.txtOldCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.txtTranCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.txtStoredValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtStoredScore = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.btnGetCard = New System.Windows.Forms.Button()
        Me.txtTranCardInfo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOldCardNo
        '
        Me.txtOldCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOldCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOldCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtOldCardNo.EditorLocked = True
        Me.txtOldCardNo.EditorMultiLine = False
        Me.txtOldCardNo.EditorText = ""
        Me.txtOldCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOldCardNo.EditorValue = ""
        Me.txtOldCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOldCardNo.Enabled = False
        Me.txtOldCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOldCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtOldCardNo.LabelText = "转出卡号："
        Me.txtOldCardNo.LabelVisible = True
        Me.txtOldCardNo.LabelWidth = 100
        Me.txtOldCardNo.Location = New System.Drawing.Point(28, 21)
        Me.txtOldCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtOldCardNo.MarkText = ""
        Me.txtOldCardNo.MarkWidth = 9
        Me.txtOldCardNo.MaxLength = 0
        Me.txtOldCardNo.MaxValue = 0!
        Me.txtOldCardNo.MinValue = 0!
        Me.txtOldCardNo.Name = "txtOldCardNo"
        Me.txtOldCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOldCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtOldCardNo.NoteLeftIndent = 2
        Me.txtOldCardNo.NoteText = ""
        Me.txtOldCardNo.NoteVisible = False
        Me.txtOldCardNo.NoteWidth = 50
        Me.txtOldCardNo.Size = New System.Drawing.Size(287, 25)
        Me.txtOldCardNo.TabIndex = 0
        Me.txtOldCardNo.TextFormat = ""
        Me.txtOldCardNo.TextMultiLine = False
        Me.txtOldCardNo.TextWidth = 200
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(87, 28)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "确定"
        '
        'txtTranCardNo
        '
        Me.txtTranCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTranCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTranCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtTranCardNo.EditorLocked = False
        Me.txtTranCardNo.EditorMultiLine = False
        Me.txtTranCardNo.EditorText = ""
        Me.txtTranCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTranCardNo.EditorValue = ""
        Me.txtTranCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTranCardNo.Enabled = False
        Me.txtTranCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTranCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtTranCardNo.LabelText = "转入卡号："
        Me.txtTranCardNo.LabelVisible = True
        Me.txtTranCardNo.LabelWidth = 100
        Me.txtTranCardNo.Location = New System.Drawing.Point(28, 135)
        Me.txtTranCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtTranCardNo.MarkText = ""
        Me.txtTranCardNo.MarkWidth = 9
        Me.txtTranCardNo.MaxLength = 0
        Me.txtTranCardNo.MaxValue = 0!
        Me.txtTranCardNo.MinValue = 0!
        Me.txtTranCardNo.Name = "txtTranCardNo"
        Me.txtTranCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTranCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtTranCardNo.NoteLeftIndent = 2
        Me.txtTranCardNo.NoteText = ""
        Me.txtTranCardNo.NoteVisible = False
        Me.txtTranCardNo.NoteWidth = 50
        Me.txtTranCardNo.Size = New System.Drawing.Size(287, 25)
        Me.txtTranCardNo.TabIndex = 3
        Me.txtTranCardNo.TextFormat = ""
        Me.txtTranCardNo.TextMultiLine = False
        Me.txtTranCardNo.TextWidth = 200
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(129, 252)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(186, 34)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(96, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(87, 28)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "取消"
        '
        'txtStoredValue
        '
        Me.txtStoredValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtStoredValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValue.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredValue.EditorLocked = False
        Me.txtStoredValue.EditorMultiLine = False
        Me.txtStoredValue.EditorText = ""
        Me.txtStoredValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredValue.EditorValue = ""
        Me.txtStoredValue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtStoredValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValue.LabelText = "转出储值数量："
        Me.txtStoredValue.LabelVisible = True
        Me.txtStoredValue.LabelWidth = 100
        Me.txtStoredValue.Location = New System.Drawing.Point(28, 52)
        Me.txtStoredValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValue.MarkText = ""
        Me.txtStoredValue.MarkWidth = 9
        Me.txtStoredValue.MaxLength = 0
        Me.txtStoredValue.MaxValue = 0!
        Me.txtStoredValue.MinValue = 0!
        Me.txtStoredValue.Name = "txtStoredValue"
        Me.txtStoredValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValue.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtStoredValue.NoteLeftIndent = 2
        Me.txtStoredValue.NoteText = ""
        Me.txtStoredValue.NoteVisible = True
        Me.txtStoredValue.NoteWidth = 50
        Me.txtStoredValue.Size = New System.Drawing.Size(369, 25)
        Me.txtStoredValue.TabIndex = 1
        Me.txtStoredValue.TextFormat = ""
        Me.txtStoredValue.TextMultiLine = False
        Me.txtStoredValue.TextWidth = 130
        '
        'txtStoredScore
        '
        Me.txtStoredScore.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtStoredScore.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredScore.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredScore.EditorLocked = False
        Me.txtStoredScore.EditorMultiLine = False
        Me.txtStoredScore.EditorText = ""
        Me.txtStoredScore.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredScore.EditorValue = ""
        Me.txtStoredScore.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtStoredScore.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScore.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScore.LabelText = "转出积分数量："
        Me.txtStoredScore.LabelVisible = True
        Me.txtStoredScore.LabelWidth = 100
        Me.txtStoredScore.Location = New System.Drawing.Point(28, 83)
        Me.txtStoredScore.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredScore.MarkText = ""
        Me.txtStoredScore.MarkWidth = 9
        Me.txtStoredScore.MaxLength = 0
        Me.txtStoredScore.MaxValue = 0!
        Me.txtStoredScore.MinValue = 0!
        Me.txtStoredScore.Name = "txtStoredScore"
        Me.txtStoredScore.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScore.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtStoredScore.NoteLeftIndent = 2
        Me.txtStoredScore.NoteText = ""
        Me.txtStoredScore.NoteVisible = True
        Me.txtStoredScore.NoteWidth = 50
        Me.txtStoredScore.Size = New System.Drawing.Size(369, 25)
        Me.txtStoredScore.TabIndex = 2
        Me.txtStoredScore.TextFormat = ""
        Me.txtStoredScore.TextMultiLine = False
        Me.txtStoredScore.TextWidth = 130
        '
        'btnGetCard
        '
        Me.btnGetCard.Location = New System.Drawing.Point(321, 135)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(63, 26)
        Me.btnGetCard.TabIndex = 4
        Me.btnGetCard.TabStop = False
        Me.btnGetCard.Text = "读卡(F1)"
        Me.btnGetCard.UseVisualStyleBackColor = True
        '
        'txtTranCardInfo
        '
        Me.txtTranCardInfo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTranCardInfo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTranCardInfo.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTranCardInfo.EditorLocked = True
        Me.txtTranCardInfo.EditorMultiLine = False
        Me.txtTranCardInfo.EditorText = ""
        Me.txtTranCardInfo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTranCardInfo.EditorValue = ""
        Me.txtTranCardInfo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTranCardInfo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTranCardInfo.LabelForeColor = System.Drawing.Color.Black
        Me.txtTranCardInfo.LabelText = "转入卡信息："
        Me.txtTranCardInfo.LabelVisible = True
        Me.txtTranCardInfo.LabelWidth = 100
        Me.txtTranCardInfo.Location = New System.Drawing.Point(28, 166)
        Me.txtTranCardInfo.MarkForeColor = System.Drawing.Color.Red
        Me.txtTranCardInfo.MarkText = ""
        Me.txtTranCardInfo.MarkWidth = 9
        Me.txtTranCardInfo.MaxLength = 0
        Me.txtTranCardInfo.MaxValue = 0!
        Me.txtTranCardInfo.MinValue = 0!
        Me.txtTranCardInfo.Name = "txtTranCardInfo"
        Me.txtTranCardInfo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTranCardInfo.NoteForeColor = System.Drawing.Color.Black
        Me.txtTranCardInfo.NoteLeftIndent = 2
        Me.txtTranCardInfo.NoteText = ""
        Me.txtTranCardInfo.NoteVisible = False
        Me.txtTranCardInfo.NoteWidth = 50
        Me.txtTranCardInfo.Size = New System.Drawing.Size(287, 25)
        Me.txtTranCardInfo.TabIndex = 6
        Me.txtTranCardInfo.TextFormat = ""
        Me.txtTranCardInfo.TextMultiLine = False
        Me.txtTranCardInfo.TextWidth = 200
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(138, 197)
        Me.chkAutoSendMsg.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(113, 28)
        Me.chkAutoSendMsg.TabIndex = 7
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'frmMemberTranMoney
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(427, 302)
        Me.Controls.Add(Me.chkAutoSendMsg)
        Me.Controls.Add(Me.txtTranCardInfo)
        Me.Controls.Add(Me.btnGetCard)
        Me.Controls.Add(Me.txtStoredScore)
        Me.Controls.Add(Me.txtStoredValue)
        Me.Controls.Add(Me.txtOldCardNo)
        Me.Controls.Add(Me.txtTranCardNo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberTranMoney"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "会员转帐"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtOldCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents txtTranCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtStoredValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredScore As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents txtTranCardInfo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox

End Class
End Namespace
