<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoTasksTime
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
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtRuleStoreValTime = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtServicePlanTime = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtManageFeeTime = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAutoStoreVal = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAutoServicePlan = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAutoManageFee = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(87, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(79, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(354, 174)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(169, 33)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtRuleStoreValTime
        '
        Me.txtRuleStoreValTime.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRuleStoreValTime.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRuleStoreValTime.EditorForeColor = System.Drawing.Color.Black
        Me.txtRuleStoreValTime.EditorLocked = True
        Me.txtRuleStoreValTime.EditorMultiLine = False
        Me.txtRuleStoreValTime.EditorText = ""
        Me.txtRuleStoreValTime.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtRuleStoreValTime.EditorValue = New Date(2013, 9, 11, 13, 49, 14, 768)
        Me.txtRuleStoreValTime.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRuleStoreValTime.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleStoreValTime.LabelForeColor = System.Drawing.Color.Black
        Me.txtRuleStoreValTime.LabelText = "RuleStoreValTime"
        Me.txtRuleStoreValTime.LabelVisible = True
        Me.txtRuleStoreValTime.LabelWidth = 150
        Me.txtRuleStoreValTime.Location = New System.Drawing.Point(32, 26)
        Me.txtRuleStoreValTime.MarkForeColor = System.Drawing.Color.Red
        Me.txtRuleStoreValTime.MarkText = ""
        Me.txtRuleStoreValTime.MarkWidth = 9
        Me.txtRuleStoreValTime.MaxLength = 0
        Me.txtRuleStoreValTime.MaxValue = 0!
        Me.txtRuleStoreValTime.MinValue = 0!
        Me.txtRuleStoreValTime.Name = "txtRuleStoreValTime"
        Me.txtRuleStoreValTime.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleStoreValTime.NoteForeColor = System.Drawing.Color.Black
        Me.txtRuleStoreValTime.NoteLeftIndent = 2
        Me.txtRuleStoreValTime.NoteText = ""
        Me.txtRuleStoreValTime.NoteVisible = False
        Me.txtRuleStoreValTime.NoteWidth = 50
        Me.txtRuleStoreValTime.Size = New System.Drawing.Size(332, 25)
        Me.txtRuleStoreValTime.TabIndex = 16
        Me.txtRuleStoreValTime.TextFormat = ""
        Me.txtRuleStoreValTime.TextMultiLine = False
        Me.txtRuleStoreValTime.TextWidth = 200
        '
        'txtServicePlanTime
        '
        Me.txtServicePlanTime.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtServicePlanTime.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtServicePlanTime.EditorForeColor = System.Drawing.Color.Black
        Me.txtServicePlanTime.EditorLocked = True
        Me.txtServicePlanTime.EditorMultiLine = False
        Me.txtServicePlanTime.EditorText = ""
        Me.txtServicePlanTime.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtServicePlanTime.EditorValue = New Date(2013, 9, 11, 13, 49, 46, 102)
        Me.txtServicePlanTime.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtServicePlanTime.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtServicePlanTime.LabelForeColor = System.Drawing.Color.Black
        Me.txtServicePlanTime.LabelText = "ServicePlanTime"
        Me.txtServicePlanTime.LabelVisible = True
        Me.txtServicePlanTime.LabelWidth = 150
        Me.txtServicePlanTime.Location = New System.Drawing.Point(32, 68)
        Me.txtServicePlanTime.MarkForeColor = System.Drawing.Color.Red
        Me.txtServicePlanTime.MarkText = ""
        Me.txtServicePlanTime.MarkWidth = 9
        Me.txtServicePlanTime.MaxLength = 0
        Me.txtServicePlanTime.MaxValue = 0!
        Me.txtServicePlanTime.MinValue = 0!
        Me.txtServicePlanTime.Name = "txtServicePlanTime"
        Me.txtServicePlanTime.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtServicePlanTime.NoteForeColor = System.Drawing.Color.Black
        Me.txtServicePlanTime.NoteLeftIndent = 2
        Me.txtServicePlanTime.NoteText = ""
        Me.txtServicePlanTime.NoteVisible = False
        Me.txtServicePlanTime.NoteWidth = 50
        Me.txtServicePlanTime.Size = New System.Drawing.Size(332, 25)
        Me.txtServicePlanTime.TabIndex = 17
        Me.txtServicePlanTime.TextFormat = ""
        Me.txtServicePlanTime.TextMultiLine = False
        Me.txtServicePlanTime.TextWidth = 200
        '
        'txtManageFeeTime
        '
        Me.txtManageFeeTime.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtManageFeeTime.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtManageFeeTime.EditorForeColor = System.Drawing.Color.Black
        Me.txtManageFeeTime.EditorLocked = True
        Me.txtManageFeeTime.EditorMultiLine = False
        Me.txtManageFeeTime.EditorText = ""
        Me.txtManageFeeTime.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtManageFeeTime.EditorValue = New Date(2013, 9, 11, 13, 49, 50, 740)
        Me.txtManageFeeTime.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtManageFeeTime.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtManageFeeTime.LabelForeColor = System.Drawing.Color.Black
        Me.txtManageFeeTime.LabelText = "ManageFeeTime"
        Me.txtManageFeeTime.LabelVisible = True
        Me.txtManageFeeTime.LabelWidth = 150
        Me.txtManageFeeTime.Location = New System.Drawing.Point(32, 109)
        Me.txtManageFeeTime.MarkForeColor = System.Drawing.Color.Red
        Me.txtManageFeeTime.MarkText = ""
        Me.txtManageFeeTime.MarkWidth = 9
        Me.txtManageFeeTime.MaxLength = 0
        Me.txtManageFeeTime.MaxValue = 0!
        Me.txtManageFeeTime.MinValue = 0!
        Me.txtManageFeeTime.Name = "txtManageFeeTime"
        Me.txtManageFeeTime.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtManageFeeTime.NoteForeColor = System.Drawing.Color.Black
        Me.txtManageFeeTime.NoteLeftIndent = 2
        Me.txtManageFeeTime.NoteText = ""
        Me.txtManageFeeTime.NoteVisible = False
        Me.txtManageFeeTime.NoteWidth = 50
        Me.txtManageFeeTime.Size = New System.Drawing.Size(332, 25)
        Me.txtManageFeeTime.TabIndex = 18
        Me.txtManageFeeTime.TextFormat = ""
        Me.txtManageFeeTime.TextMultiLine = False
        Me.txtManageFeeTime.TextWidth = 200
        '
        'txtAutoStoreVal
        '
        Me.txtAutoStoreVal.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAutoStoreVal.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAutoStoreVal.EditorForeColor = System.Drawing.Color.Black
        Me.txtAutoStoreVal.EditorLocked = True
        Me.txtAutoStoreVal.EditorMultiLine = False
        Me.txtAutoStoreVal.EditorText = "AutoStoreVal"
        Me.txtAutoStoreVal.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAutoStoreVal.EditorValue = 0
        Me.txtAutoStoreVal.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAutoStoreVal.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAutoStoreVal.LabelForeColor = System.Drawing.Color.Black
        Me.txtAutoStoreVal.LabelText = "AutoStoreVal"
        Me.txtAutoStoreVal.LabelVisible = False
        Me.txtAutoStoreVal.LabelWidth = 150
        Me.txtAutoStoreVal.Location = New System.Drawing.Point(370, 26)
        Me.txtAutoStoreVal.MarkForeColor = System.Drawing.Color.Red
        Me.txtAutoStoreVal.MarkText = ""
        Me.txtAutoStoreVal.MarkWidth = 9
        Me.txtAutoStoreVal.MaxLength = 0
        Me.txtAutoStoreVal.MaxValue = 0!
        Me.txtAutoStoreVal.MinValue = 0!
        Me.txtAutoStoreVal.Name = "txtAutoStoreVal"
        Me.txtAutoStoreVal.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAutoStoreVal.NoteForeColor = System.Drawing.Color.Black
        Me.txtAutoStoreVal.NoteLeftIndent = 2
        Me.txtAutoStoreVal.NoteText = ""
        Me.txtAutoStoreVal.NoteVisible = False
        Me.txtAutoStoreVal.NoteWidth = 50
        Me.txtAutoStoreVal.Size = New System.Drawing.Size(234, 25)
        Me.txtAutoStoreVal.TabIndex = 19
        Me.txtAutoStoreVal.TextFormat = ""
        Me.txtAutoStoreVal.TextMultiLine = False
        Me.txtAutoStoreVal.TextWidth = 200
        '
        'txtAutoServicePlan
        '
        Me.txtAutoServicePlan.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAutoServicePlan.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAutoServicePlan.EditorForeColor = System.Drawing.Color.Black
        Me.txtAutoServicePlan.EditorLocked = True
        Me.txtAutoServicePlan.EditorMultiLine = False
        Me.txtAutoServicePlan.EditorText = "AutoServicePlan"
        Me.txtAutoServicePlan.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAutoServicePlan.EditorValue = 0
        Me.txtAutoServicePlan.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAutoServicePlan.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAutoServicePlan.LabelForeColor = System.Drawing.Color.Black
        Me.txtAutoServicePlan.LabelText = "AutoServicePlan"
        Me.txtAutoServicePlan.LabelVisible = False
        Me.txtAutoServicePlan.LabelWidth = 150
        Me.txtAutoServicePlan.Location = New System.Drawing.Point(370, 68)
        Me.txtAutoServicePlan.MarkForeColor = System.Drawing.Color.Red
        Me.txtAutoServicePlan.MarkText = ""
        Me.txtAutoServicePlan.MarkWidth = 9
        Me.txtAutoServicePlan.MaxLength = 0
        Me.txtAutoServicePlan.MaxValue = 0!
        Me.txtAutoServicePlan.MinValue = 0!
        Me.txtAutoServicePlan.Name = "txtAutoServicePlan"
        Me.txtAutoServicePlan.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAutoServicePlan.NoteForeColor = System.Drawing.Color.Black
        Me.txtAutoServicePlan.NoteLeftIndent = 2
        Me.txtAutoServicePlan.NoteText = ""
        Me.txtAutoServicePlan.NoteVisible = False
        Me.txtAutoServicePlan.NoteWidth = 50
        Me.txtAutoServicePlan.Size = New System.Drawing.Size(234, 25)
        Me.txtAutoServicePlan.TabIndex = 20
        Me.txtAutoServicePlan.TextFormat = ""
        Me.txtAutoServicePlan.TextMultiLine = False
        Me.txtAutoServicePlan.TextWidth = 200
        '
        'txtAutoManageFee
        '
        Me.txtAutoManageFee.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAutoManageFee.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAutoManageFee.EditorForeColor = System.Drawing.Color.Black
        Me.txtAutoManageFee.EditorLocked = True
        Me.txtAutoManageFee.EditorMultiLine = False
        Me.txtAutoManageFee.EditorText = "AutoManageFee"
        Me.txtAutoManageFee.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAutoManageFee.EditorValue = 0
        Me.txtAutoManageFee.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAutoManageFee.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAutoManageFee.LabelForeColor = System.Drawing.Color.Black
        Me.txtAutoManageFee.LabelText = "AutoManageFee"
        Me.txtAutoManageFee.LabelVisible = False
        Me.txtAutoManageFee.LabelWidth = 150
        Me.txtAutoManageFee.Location = New System.Drawing.Point(370, 109)
        Me.txtAutoManageFee.MarkForeColor = System.Drawing.Color.Red
        Me.txtAutoManageFee.MarkText = ""
        Me.txtAutoManageFee.MarkWidth = 9
        Me.txtAutoManageFee.MaxLength = 0
        Me.txtAutoManageFee.MaxValue = 0!
        Me.txtAutoManageFee.MinValue = 0!
        Me.txtAutoManageFee.Name = "txtAutoManageFee"
        Me.txtAutoManageFee.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAutoManageFee.NoteForeColor = System.Drawing.Color.Black
        Me.txtAutoManageFee.NoteLeftIndent = 2
        Me.txtAutoManageFee.NoteText = ""
        Me.txtAutoManageFee.NoteVisible = False
        Me.txtAutoManageFee.NoteWidth = 50
        Me.txtAutoManageFee.Size = New System.Drawing.Size(234, 25)
        Me.txtAutoManageFee.TabIndex = 21
        Me.txtAutoManageFee.TextFormat = ""
        Me.txtAutoManageFee.TextMultiLine = False
        Me.txtAutoManageFee.TextWidth = 200
        '
        'frmAutoTasksTime
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(659, 229)
        Me.Controls.Add(Me.txtAutoManageFee)
        Me.Controls.Add(Me.txtAutoServicePlan)
        Me.Controls.Add(Me.txtAutoStoreVal)
        Me.Controls.Add(Me.txtManageFeeTime)
        Me.Controls.Add(Me.txtServicePlanTime)
        Me.Controls.Add(Me.txtRuleStoreValTime)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoTasksTime"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "自动任务执行时间设置"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtRuleStoreValTime As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtServicePlanTime As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtManageFeeTime As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAutoStoreVal As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAutoServicePlan As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAutoManageFee As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
