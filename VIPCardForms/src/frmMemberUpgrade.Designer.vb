<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberUpgrade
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
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtMemberGradeIDBefore = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtStoredScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMemberGradeIDAfter = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtDeductScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(149, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 38)
        Me.AC.TabIndex = 10
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 168)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(371, 44)
        Me.TableLayoutPanel2.TabIndex = 20
        '
        'txtMemberGradeIDBefore
        '
        Me.txtMemberGradeIDBefore.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGradeIDBefore.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGradeIDBefore.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeIDBefore.EditorLocked = False
        Me.txtMemberGradeIDBefore.EditorMultiLine = False
        Me.txtMemberGradeIDBefore.EditorText = ""
        Me.txtMemberGradeIDBefore.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberGradeIDBefore.EditorValue = ""
        Me.txtMemberGradeIDBefore.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtMemberGradeIDBefore.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeIDBefore.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeIDBefore.LabelText = "txtMemberGradeIDBefore"
        Me.txtMemberGradeIDBefore.LabelVisible = True
        Me.txtMemberGradeIDBefore.LabelWidth = 100
        Me.txtMemberGradeIDBefore.Location = New System.Drawing.Point(27, 19)
        Me.txtMemberGradeIDBefore.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGradeIDBefore.MarkText = ""
        Me.txtMemberGradeIDBefore.MarkWidth = 9
        Me.txtMemberGradeIDBefore.MaxLength = 0
        Me.txtMemberGradeIDBefore.MaxValue = 0!
        Me.txtMemberGradeIDBefore.MinValue = 0!
        Me.txtMemberGradeIDBefore.Name = "txtMemberGradeIDBefore"
        Me.txtMemberGradeIDBefore.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeIDBefore.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeIDBefore.NoteLeftIndent = 2
        Me.txtMemberGradeIDBefore.NoteText = ""
        Me.txtMemberGradeIDBefore.NoteVisible = False
        Me.txtMemberGradeIDBefore.NoteWidth = 50
        Me.txtMemberGradeIDBefore.Size = New System.Drawing.Size(304, 29)
        Me.txtMemberGradeIDBefore.TabIndex = 22
        Me.txtMemberGradeIDBefore.TextFormat = ""
        Me.txtMemberGradeIDBefore.TextMultiLine = False
        Me.txtMemberGradeIDBefore.TextWidth = 200
        '
        'txtStoredScoreQty
        '
        Me.txtStoredScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredScoreQty.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.EditorLocked = False
        Me.txtStoredScoreQty.EditorMultiLine = False
        Me.txtStoredScoreQty.EditorText = ""
        Me.txtStoredScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredScoreQty.EditorValue = ""
        Me.txtStoredScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtStoredScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.LabelText = "txtStoredScoreQty"
        Me.txtStoredScoreQty.LabelVisible = True
        Me.txtStoredScoreQty.LabelWidth = 100
        Me.txtStoredScoreQty.Location = New System.Drawing.Point(27, 53)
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
        Me.txtStoredScoreQty.Size = New System.Drawing.Size(304, 29)
        Me.txtStoredScoreQty.TabIndex = 23
        Me.txtStoredScoreQty.TextFormat = ""
        Me.txtStoredScoreQty.TextMultiLine = False
        Me.txtStoredScoreQty.TextWidth = 200
        '
        'txtMemberGradeIDAfter
        '
        Me.txtMemberGradeIDAfter.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGradeIDAfter.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGradeIDAfter.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeIDAfter.EditorLocked = False
        Me.txtMemberGradeIDAfter.EditorMultiLine = False
        Me.txtMemberGradeIDAfter.EditorText = ""
        Me.txtMemberGradeIDAfter.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberGradeIDAfter.EditorValue = ""
        Me.txtMemberGradeIDAfter.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtMemberGradeIDAfter.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeIDAfter.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeIDAfter.LabelText = "txtMemberGradeIDAfter"
        Me.txtMemberGradeIDAfter.LabelVisible = True
        Me.txtMemberGradeIDAfter.LabelWidth = 100
        Me.txtMemberGradeIDAfter.Location = New System.Drawing.Point(27, 87)
        Me.txtMemberGradeIDAfter.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGradeIDAfter.MarkText = ""
        Me.txtMemberGradeIDAfter.MarkWidth = 9
        Me.txtMemberGradeIDAfter.MaxLength = 0
        Me.txtMemberGradeIDAfter.MaxValue = 0!
        Me.txtMemberGradeIDAfter.MinValue = 0!
        Me.txtMemberGradeIDAfter.Name = "txtMemberGradeIDAfter"
        Me.txtMemberGradeIDAfter.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeIDAfter.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeIDAfter.NoteLeftIndent = 2
        Me.txtMemberGradeIDAfter.NoteText = ""
        Me.txtMemberGradeIDAfter.NoteVisible = False
        Me.txtMemberGradeIDAfter.NoteWidth = 50
        Me.txtMemberGradeIDAfter.Size = New System.Drawing.Size(304, 29)
        Me.txtMemberGradeIDAfter.TabIndex = 24
        Me.txtMemberGradeIDAfter.TextFormat = ""
        Me.txtMemberGradeIDAfter.TextMultiLine = False
        Me.txtMemberGradeIDAfter.TextWidth = 200
        '
        'txtDeductScoreQty
        '
        Me.txtDeductScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDeductScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDeductScoreQty.EditorForeColor = System.Drawing.Color.Black
        Me.txtDeductScoreQty.EditorLocked = False
        Me.txtDeductScoreQty.EditorMultiLine = False
        Me.txtDeductScoreQty.EditorText = ""
        Me.txtDeductScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtDeductScoreQty.EditorValue = ""
        Me.txtDeductScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtDeductScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtDeductScoreQty.LabelText = "txtDeductScoreQty"
        Me.txtDeductScoreQty.LabelVisible = True
        Me.txtDeductScoreQty.LabelWidth = 100
        Me.txtDeductScoreQty.Location = New System.Drawing.Point(27, 121)
        Me.txtDeductScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtDeductScoreQty.MarkText = ""
        Me.txtDeductScoreQty.MarkWidth = 9
        Me.txtDeductScoreQty.MaxLength = 0
        Me.txtDeductScoreQty.MaxValue = 0!
        Me.txtDeductScoreQty.MinValue = 0!
        Me.txtDeductScoreQty.Name = "txtDeductScoreQty"
        Me.txtDeductScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDeductScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtDeductScoreQty.NoteLeftIndent = 2
        Me.txtDeductScoreQty.NoteText = ""
        Me.txtDeductScoreQty.NoteVisible = False
        Me.txtDeductScoreQty.NoteWidth = 50
        Me.txtDeductScoreQty.Size = New System.Drawing.Size(304, 29)
        Me.txtDeductScoreQty.TabIndex = 25
        Me.txtDeductScoreQty.TextFormat = ""
        Me.txtDeductScoreQty.TextMultiLine = False
        Me.txtDeductScoreQty.TextWidth = 200
        '
        'frmMemberUpgrade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(371, 212)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtMemberGradeIDBefore)
        Me.Controls.Add(Me.txtStoredScoreQty)
        Me.Controls.Add(Me.txtMemberGradeIDAfter)
        Me.Controls.Add(Me.txtDeductScoreQty)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberUpgrade"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMemberUpgrade"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtMemberGradeIDBefore As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberGradeIDAfter As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDeductScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
