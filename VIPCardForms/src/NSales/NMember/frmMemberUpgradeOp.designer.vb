Namespace NSales.NMember
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberUpgradeOp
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.grd = New beldeLio.NetGrid()
        Me.txtStoredScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMemberName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAccTotalScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(220, 326)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 32)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(79, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(79, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'grd
        '
        Me.grd.AllowDrop = True
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd.CurrentColumnIndex = -1
        Me.grd.CurrentRowIndex = -1
        Me.grd.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(24, 95)
        Me.grd.Margin = New System.Windows.Forms.Padding(1)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(557, 215)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 175
        Me.grd.Zoom = 1.0!
        '
        'txtStoredScoreQty
        '
        Me.txtStoredScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredScoreQty.EditorForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQty.EditorLocked = True
        Me.txtStoredScoreQty.EditorMultiLine = False
        Me.txtStoredScoreQty.EditorText = ""
        Me.txtStoredScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredScoreQty.EditorValue = ""
        Me.txtStoredScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.LabelText = "可用积分："
        Me.txtStoredScoreQty.LabelVisible = True
        Me.txtStoredScoreQty.LabelWidth = 90
        Me.txtStoredScoreQty.Location = New System.Drawing.Point(315, 57)
        Me.txtStoredScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQty.MarkText = ""
        Me.txtStoredScoreQty.MarkWidth = 9
        Me.txtStoredScoreQty.MaxLength = 0
        Me.txtStoredScoreQty.MaxValue = 0!
        Me.txtStoredScoreQty.MinValue = 0!
        Me.txtStoredScoreQty.Name = "txtStoredScoreQty"
        Me.txtStoredScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.NoteLeftIndent = 2
        Me.txtStoredScoreQty.NoteText = ""
        Me.txtStoredScoreQty.NoteVisible = False
        Me.txtStoredScoreQty.NoteWidth = 50
        Me.txtStoredScoreQty.Size = New System.Drawing.Size(266, 34)
        Me.txtStoredScoreQty.TabIndex = 174
        Me.txtStoredScoreQty.TextFormat = ""
        Me.txtStoredScoreQty.TextMultiLine = False
        Me.txtStoredScoreQty.TextWidth = 200
        '
        'txtMemberName
        '
        Me.txtMemberName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberName.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberName.EditorLocked = True
        Me.txtMemberName.EditorMultiLine = False
        Me.txtMemberName.EditorText = ""
        Me.txtMemberName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMemberName.EditorValue = ""
        Me.txtMemberName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberName.LabelText = "会员名称："
        Me.txtMemberName.LabelVisible = True
        Me.txtMemberName.LabelWidth = 90
        Me.txtMemberName.Location = New System.Drawing.Point(315, 17)
        Me.txtMemberName.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberName.MarkText = ""
        Me.txtMemberName.MarkWidth = 9
        Me.txtMemberName.MaxLength = 0
        Me.txtMemberName.MaxValue = 0!
        Me.txtMemberName.MinValue = 0!
        Me.txtMemberName.Name = "txtMemberName"
        Me.txtMemberName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberName.NoteLeftIndent = 2
        Me.txtMemberName.NoteText = ""
        Me.txtMemberName.NoteVisible = False
        Me.txtMemberName.NoteWidth = 50
        Me.txtMemberName.Size = New System.Drawing.Size(266, 34)
        Me.txtMemberName.TabIndex = 173
        Me.txtMemberName.TextFormat = ""
        Me.txtMemberName.TextMultiLine = False
        Me.txtMemberName.TextWidth = 200
        '
        'txtCardNo
        '
        Me.txtCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo.EditorLocked = True
        Me.txtCardNo.EditorMultiLine = False
        Me.txtCardNo.EditorText = ""
        Me.txtCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo.EditorValue = ""
        Me.txtCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo.LabelText = "会员卡号："
        Me.txtCardNo.LabelVisible = True
        Me.txtCardNo.LabelWidth = 90
        Me.txtCardNo.Location = New System.Drawing.Point(15, 17)
        Me.txtCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo.MarkText = ""
        Me.txtCardNo.MarkWidth = 9
        Me.txtCardNo.MaxLength = 0
        Me.txtCardNo.MaxValue = 0!
        Me.txtCardNo.MinValue = 0!
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo.NoteLeftIndent = 2
        Me.txtCardNo.NoteText = ""
        Me.txtCardNo.NoteVisible = False
        Me.txtCardNo.NoteWidth = 50
        Me.txtCardNo.Size = New System.Drawing.Size(266, 34)
        Me.txtCardNo.TabIndex = 172
        Me.txtCardNo.TextFormat = ""
        Me.txtCardNo.TextMultiLine = False
        Me.txtCardNo.TextWidth = 200
        '
        'txtAccTotalScoreQty
        '
        Me.txtAccTotalScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAccTotalScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAccTotalScoreQty.EditorForeColor = System.Drawing.Color.Red
        Me.txtAccTotalScoreQty.EditorLocked = True
        Me.txtAccTotalScoreQty.EditorMultiLine = False
        Me.txtAccTotalScoreQty.EditorText = ""
        Me.txtAccTotalScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAccTotalScoreQty.EditorValue = ""
        Me.txtAccTotalScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAccTotalScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAccTotalScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtAccTotalScoreQty.LabelText = "累计积分："
        Me.txtAccTotalScoreQty.LabelVisible = True
        Me.txtAccTotalScoreQty.LabelWidth = 90
        Me.txtAccTotalScoreQty.Location = New System.Drawing.Point(15, 57)
        Me.txtAccTotalScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtAccTotalScoreQty.MarkText = ""
        Me.txtAccTotalScoreQty.MarkWidth = 9
        Me.txtAccTotalScoreQty.MaxLength = 0
        Me.txtAccTotalScoreQty.MaxValue = 0!
        Me.txtAccTotalScoreQty.MinValue = 0!
        Me.txtAccTotalScoreQty.Name = "txtAccTotalScoreQty"
        Me.txtAccTotalScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAccTotalScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtAccTotalScoreQty.NoteLeftIndent = 2
        Me.txtAccTotalScoreQty.NoteText = ""
        Me.txtAccTotalScoreQty.NoteVisible = False
        Me.txtAccTotalScoreQty.NoteWidth = 50
        Me.txtAccTotalScoreQty.Size = New System.Drawing.Size(266, 34)
        Me.txtAccTotalScoreQty.TabIndex = 171
        Me.txtAccTotalScoreQty.TextFormat = ""
        Me.txtAccTotalScoreQty.TextMultiLine = False
        Me.txtAccTotalScoreQty.TextWidth = 200
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(24, 329)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(153, 26)
        Me.chkAutoSendMsg.TabIndex = 176
        Me.chkAutoSendMsg.TabStop = False
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'frmMemberUpgradeOp
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(599, 370)
        Me.Controls.Add(Me.chkAutoSendMsg)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txtStoredScoreQty)
        Me.Controls.Add(Me.txtMemberName)
        Me.Controls.Add(Me.txtCardNo)
        Me.Controls.Add(Me.txtAccTotalScoreQty)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberUpgradeOp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMemberUpgradeOp"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtMemberName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAccTotalScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox

End Class
End Namespace
