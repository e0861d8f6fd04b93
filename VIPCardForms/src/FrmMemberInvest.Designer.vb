<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberInvest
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
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtRuleDesc = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtRuleName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredValueAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnStore = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnGetCard = New System.Windows.Forms.Button
        Me.txtSalesWorkerNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlMemberInfo1 = New VIPCardForms.CtlMemberInfo
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtRuleDesc)
        Me.TabPage1.Controls.Add(Me.txtRuleName)
        Me.TabPage1.Controls.Add(Me.txtStoredValueAmount)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(727, 130)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "购买理财产品"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtRuleDesc
        '
        Me.txtRuleDesc.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRuleDesc.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRuleDesc.ColumnSepWidth = CType(1, Byte)
        Me.txtRuleDesc.EditorAutoSize = True
        Me.txtRuleDesc.EditorBackColor = System.Drawing.Color.White
        Me.txtRuleDesc.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtRuleDesc.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleDesc.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtRuleDesc.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtRuleDesc.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRuleDesc.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtRuleDesc.EditorForeColor = System.Drawing.Color.Red
        Me.txtRuleDesc.EditorLocked = True
        Me.txtRuleDesc.EditorMultiLine = False
        Me.txtRuleDesc.EditorText = ""
        Me.txtRuleDesc.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Label
        Me.txtRuleDesc.EditorValue = ""
        Me.txtRuleDesc.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRuleDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuleDesc.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtRuleDesc.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleDesc.LabelForeColor = System.Drawing.Color.Black
        Me.txtRuleDesc.LabelText = "理财产品说明："
        Me.txtRuleDesc.LabelVisible = True
        Me.txtRuleDesc.LabelWidth = 100
        Me.txtRuleDesc.Location = New System.Drawing.Point(23, 88)
        Me.txtRuleDesc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtRuleDesc.MarkForeColor = System.Drawing.Color.Red
        Me.txtRuleDesc.MarkText = ""
        Me.txtRuleDesc.MarkWidth = 9
        Me.txtRuleDesc.MaxLength = 0
        Me.txtRuleDesc.MaxValue = 0!
        Me.txtRuleDesc.MinValue = 0!
        Me.txtRuleDesc.Name = "txtRuleDesc"
        Me.txtRuleDesc.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtRuleDesc.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleDesc.NoteForeColor = System.Drawing.Color.Black
        Me.txtRuleDesc.NoteLeftIndent = 2
        Me.txtRuleDesc.NoteText = ""
        Me.txtRuleDesc.NoteVisible = False
        Me.txtRuleDesc.NoteWidth = 50
        Me.txtRuleDesc.Size = New System.Drawing.Size(677, 25)
        Me.txtRuleDesc.TabIndex = 2
        Me.txtRuleDesc.TabStop = False
        Me.txtRuleDesc.TextFormat = ""
        Me.txtRuleDesc.TextMultiLine = False
        Me.txtRuleDesc.TextWidth = 200
        '
        'txtRuleName
        '
        Me.txtRuleName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRuleName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRuleName.ColumnSepWidth = CType(1, Byte)
        Me.txtRuleName.EditorAutoSize = True
        Me.txtRuleName.EditorBackColor = System.Drawing.Color.White
        Me.txtRuleName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtRuleName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleName.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtRuleName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtRuleName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRuleName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtRuleName.EditorForeColor = System.Drawing.Color.Black
        Me.txtRuleName.EditorLocked = False
        Me.txtRuleName.EditorMultiLine = False
        Me.txtRuleName.EditorText = ""
        Me.txtRuleName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtRuleName.EditorValue = ""
        Me.txtRuleName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRuleName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRuleName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtRuleName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleName.LabelForeColor = System.Drawing.Color.Black
        Me.txtRuleName.LabelText = "RuleName"
        Me.txtRuleName.LabelVisible = True
        Me.txtRuleName.LabelWidth = 100
        Me.txtRuleName.Location = New System.Drawing.Point(23, 57)
        Me.txtRuleName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtRuleName.MarkForeColor = System.Drawing.Color.Red
        Me.txtRuleName.MarkText = ""
        Me.txtRuleName.MarkWidth = 9
        Me.txtRuleName.MaxLength = 0
        Me.txtRuleName.MaxValue = 0!
        Me.txtRuleName.MinValue = 0!
        Me.txtRuleName.Name = "txtRuleName"
        Me.txtRuleName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtRuleName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleName.NoteForeColor = System.Drawing.Color.Black
        Me.txtRuleName.NoteLeftIndent = 2
        Me.txtRuleName.NoteText = ""
        Me.txtRuleName.NoteVisible = False
        Me.txtRuleName.NoteWidth = 50
        Me.txtRuleName.Size = New System.Drawing.Size(677, 24)
        Me.txtRuleName.TabIndex = 1
        Me.txtRuleName.TextFormat = ""
        Me.txtRuleName.TextMultiLine = False
        Me.txtRuleName.TextWidth = 200
        '
        'txtStoredValueAmount
        '
        Me.txtStoredValueAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredValueAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValueAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValueAmount.EditorAutoSize = True
        Me.txtStoredValueAmount.EditorBackColor = System.Drawing.Color.White
        Me.txtStoredValueAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtStoredValueAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.EditorLocked = False
        Me.txtStoredValueAmount.EditorMultiLine = False
        Me.txtStoredValueAmount.EditorText = ""
        Me.txtStoredValueAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredValueAmount.EditorValue = ""
        Me.txtStoredValueAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.Number
        Me.txtStoredValueAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredValueAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.LabelText = "投资金额："
        Me.txtStoredValueAmount.LabelVisible = True
        Me.txtStoredValueAmount.LabelWidth = 100
        Me.txtStoredValueAmount.Location = New System.Drawing.Point(23, 22)
        Me.txtStoredValueAmount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredValueAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.MarkText = ""
        Me.txtStoredValueAmount.MarkWidth = 9
        Me.txtStoredValueAmount.MaxLength = 0
        Me.txtStoredValueAmount.MaxValue = 0!
        Me.txtStoredValueAmount.MinValue = 0!
        Me.txtStoredValueAmount.Name = "txtStoredValueAmount"
        Me.txtStoredValueAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.NoteLeftIndent = 2
        Me.txtStoredValueAmount.NoteText = "元"
        Me.txtStoredValueAmount.NoteVisible = True
        Me.txtStoredValueAmount.NoteWidth = 110
        Me.txtStoredValueAmount.Size = New System.Drawing.Size(505, 24)
        Me.txtStoredValueAmount.TabIndex = 0
        Me.txtStoredValueAmount.TextFormat = ""
        Me.txtStoredValueAmount.TextMultiLine = False
        Me.txtStoredValueAmount.TextWidth = 200
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnStore, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSalesWorkerNo, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoPrint, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 165)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(735, 36)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(4, 3)
        Me.chkAutoSendMsg.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(76, 30)
        Me.chkAutoSendMsg.TabIndex = 10
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnExit.CausesValidation = False
        Me.btnExit.Location = New System.Drawing.Point(651, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 29)
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "退出(Esc)"
        '
        'btnStore
        '
        Me.btnStore.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStore.Location = New System.Drawing.Point(563, 3)
        Me.btnStore.Name = "btnStore"
        Me.btnStore.Size = New System.Drawing.Size(80, 29)
        Me.btnStore.TabIndex = 8
        Me.btnStore.Text = "购买(F3)"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(475, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 29)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "打印(F2)"
        '
        'btnGetCard
        '
        Me.btnGetCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetCard.Location = New System.Drawing.Point(387, 3)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(80, 29)
        Me.btnGetCard.TabIndex = 6
        Me.btnGetCard.Text = "读卡(F1)"
        '
        'txtSalesWorkerNo
        '
        Me.txtSalesWorkerNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSalesWorkerNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSalesWorkerNo.ColumnSepWidth = CType(1, Byte)
        Me.txtSalesWorkerNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSalesWorkerNo.EditorAutoSize = False
        Me.txtSalesWorkerNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSalesWorkerNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesWorkerNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtSalesWorkerNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSalesWorkerNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.EditorLocked = False
        Me.txtSalesWorkerNo.EditorMultiLine = False
        Me.txtSalesWorkerNo.EditorText = ""
        Me.txtSalesWorkerNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtSalesWorkerNo.EditorValue = ""
        Me.txtSalesWorkerNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSalesWorkerNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalesWorkerNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesWorkerNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.LabelText = "选择员工："
        Me.txtSalesWorkerNo.LabelVisible = True
        Me.txtSalesWorkerNo.LabelWidth = 65
        Me.txtSalesWorkerNo.Location = New System.Drawing.Point(195, 3)
        Me.txtSalesWorkerNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSalesWorkerNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtSalesWorkerNo.MarkText = ""
        Me.txtSalesWorkerNo.MarkWidth = 9
        Me.txtSalesWorkerNo.MaxLength = 0
        Me.txtSalesWorkerNo.MaxValue = 0!
        Me.txtSalesWorkerNo.MinValue = 0!
        Me.txtSalesWorkerNo.Name = "txtSalesWorkerNo"
        Me.txtSalesWorkerNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesWorkerNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.NoteLeftIndent = 2
        Me.txtSalesWorkerNo.NoteText = "Note"
        Me.txtSalesWorkerNo.NoteVisible = False
        Me.txtSalesWorkerNo.NoteWidth = 50
        Me.txtSalesWorkerNo.Size = New System.Drawing.Size(184, 30)
        Me.txtSalesWorkerNo.TabIndex = 5
        Me.txtSalesWorkerNo.TextFormat = ""
        Me.txtSalesWorkerNo.TextMultiLine = False
        Me.txtSalesWorkerNo.TextWidth = 100
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoPrint.Location = New System.Drawing.Point(87, 3)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(101, 30)
        Me.chkAutoPrint.TabIndex = 4
        Me.chkAutoPrint.TabStop = False
        Me.chkAutoPrint.Text = "自动打印小票"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(735, 156)
        Me.TabControl1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CtlMemberInfo1, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(741, 308)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.BackgroudText = "请先刷卡选择会员......"
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(3, 207)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(735, 98)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = False
        '
        'frmMemberInvest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 308)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberInvest"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMemberInvest"
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnStore As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents txtSalesWorkerNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlMemberInfo1 As VIPCardForms.CtlMemberInfo
    Friend WithEvents txtStoredValueAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRuleName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRuleDesc As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
