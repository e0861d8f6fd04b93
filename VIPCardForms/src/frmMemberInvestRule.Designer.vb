<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberInvestRule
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
        Me.txtRuleName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtPeriodOperation = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPeriodType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPeriodValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtIncomeRatePerYear = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRuleName
        '
        Me.txtRuleName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRuleName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRuleName.EditorForeColor = System.Drawing.Color.Black
        Me.txtRuleName.EditorLocked = False
        Me.txtRuleName.EditorMultiLine = False
        Me.txtRuleName.EditorText = ""
        Me.txtRuleName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRuleName.EditorValue = ""
        Me.txtRuleName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRuleName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleName.LabelForeColor = System.Drawing.Color.Black
        Me.txtRuleName.LabelText = "RuleName"
        Me.txtRuleName.LabelVisible = True
        Me.txtRuleName.LabelWidth = 100
        Me.txtRuleName.Location = New System.Drawing.Point(25, 12)
        Me.txtRuleName.MarkForeColor = System.Drawing.Color.Red
        Me.txtRuleName.MarkText = ""
        Me.txtRuleName.MarkWidth = 9
        Me.txtRuleName.MaxLength = 0
        Me.txtRuleName.MaxValue = 0
        Me.txtRuleName.MinValue = 0
        Me.txtRuleName.Name = "txtRuleName"
        Me.txtRuleName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRuleName.NoteForeColor = System.Drawing.Color.Black
        Me.txtRuleName.NoteLeftIndent = 2
        Me.txtRuleName.NoteText = ""
        Me.txtRuleName.NoteVisible = False
        Me.txtRuleName.NoteWidth = 50
        Me.txtRuleName.Size = New System.Drawing.Size(379, 25)
        Me.txtRuleName.TabIndex = 10
        Me.txtRuleName.TextFormat = ""
        Me.txtRuleName.TextMultiLine = False
        Me.txtRuleName.TextWidth = 200
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(180, 3)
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 174)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(433, 44)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'txtPeriodOperation
        '
        Me.txtPeriodOperation.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPeriodOperation.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPeriodOperation.EditorForeColor = System.Drawing.Color.Black
        Me.txtPeriodOperation.EditorLocked = False
        Me.txtPeriodOperation.EditorMultiLine = False
        Me.txtPeriodOperation.EditorText = ""
        Me.txtPeriodOperation.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtPeriodOperation.EditorValue = ""
        Me.txtPeriodOperation.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPeriodOperation.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodOperation.LabelForeColor = System.Drawing.Color.Black
        Me.txtPeriodOperation.LabelText = "PeriodOperation"
        Me.txtPeriodOperation.LabelVisible = True
        Me.txtPeriodOperation.LabelWidth = 100
        Me.txtPeriodOperation.Location = New System.Drawing.Point(25, 43)
        Me.txtPeriodOperation.MarkForeColor = System.Drawing.Color.Red
        Me.txtPeriodOperation.MarkText = ""
        Me.txtPeriodOperation.MarkWidth = 9
        Me.txtPeriodOperation.MaxLength = 0
        Me.txtPeriodOperation.MaxValue = 0
        Me.txtPeriodOperation.MinValue = 0
        Me.txtPeriodOperation.Name = "txtPeriodOperation"
        Me.txtPeriodOperation.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodOperation.NoteForeColor = System.Drawing.Color.Black
        Me.txtPeriodOperation.NoteLeftIndent = 2
        Me.txtPeriodOperation.NoteText = ""
        Me.txtPeriodOperation.NoteVisible = False
        Me.txtPeriodOperation.NoteWidth = 50
        Me.txtPeriodOperation.Size = New System.Drawing.Size(379, 25)
        Me.txtPeriodOperation.TabIndex = 12
        Me.txtPeriodOperation.TextFormat = ""
        Me.txtPeriodOperation.TextMultiLine = False
        Me.txtPeriodOperation.TextWidth = 200
        '
        'txtPeriodType
        '
        Me.txtPeriodType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPeriodType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPeriodType.EditorForeColor = System.Drawing.Color.Black
        Me.txtPeriodType.EditorLocked = False
        Me.txtPeriodType.EditorMultiLine = False
        Me.txtPeriodType.EditorText = ""
        Me.txtPeriodType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtPeriodType.EditorValue = ""
        Me.txtPeriodType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPeriodType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodType.LabelForeColor = System.Drawing.Color.Black
        Me.txtPeriodType.LabelText = "PeriodType"
        Me.txtPeriodType.LabelVisible = True
        Me.txtPeriodType.LabelWidth = 100
        Me.txtPeriodType.Location = New System.Drawing.Point(25, 105)
        Me.txtPeriodType.MarkForeColor = System.Drawing.Color.Red
        Me.txtPeriodType.MarkText = ""
        Me.txtPeriodType.MarkWidth = 9
        Me.txtPeriodType.MaxLength = 0
        Me.txtPeriodType.MaxValue = 0
        Me.txtPeriodType.MinValue = 0
        Me.txtPeriodType.Name = "txtPeriodType"
        Me.txtPeriodType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodType.NoteForeColor = System.Drawing.Color.Black
        Me.txtPeriodType.NoteLeftIndent = 2
        Me.txtPeriodType.NoteText = ""
        Me.txtPeriodType.NoteVisible = False
        Me.txtPeriodType.NoteWidth = 50
        Me.txtPeriodType.Size = New System.Drawing.Size(379, 25)
        Me.txtPeriodType.TabIndex = 13
        Me.txtPeriodType.TextFormat = ""
        Me.txtPeriodType.TextMultiLine = False
        Me.txtPeriodType.TextWidth = 200
        '
        'txtPeriodValue
        '
        Me.txtPeriodValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPeriodValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPeriodValue.EditorForeColor = System.Drawing.Color.Black
        Me.txtPeriodValue.EditorLocked = False
        Me.txtPeriodValue.EditorMultiLine = False
        Me.txtPeriodValue.EditorText = ""
        Me.txtPeriodValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPeriodValue.EditorValue = ""
        Me.txtPeriodValue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPeriodValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtPeriodValue.LabelText = "PeriodValue"
        Me.txtPeriodValue.LabelVisible = True
        Me.txtPeriodValue.LabelWidth = 100
        Me.txtPeriodValue.Location = New System.Drawing.Point(25, 74)
        Me.txtPeriodValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtPeriodValue.MarkText = ""
        Me.txtPeriodValue.MarkWidth = 9
        Me.txtPeriodValue.MaxLength = 0
        Me.txtPeriodValue.MaxValue = 0
        Me.txtPeriodValue.MinValue = 0
        Me.txtPeriodValue.Name = "txtPeriodValue"
        Me.txtPeriodValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodValue.NoteForeColor = System.Drawing.Color.Black
        Me.txtPeriodValue.NoteLeftIndent = 2
        Me.txtPeriodValue.NoteText = ""
        Me.txtPeriodValue.NoteVisible = False
        Me.txtPeriodValue.NoteWidth = 50
        Me.txtPeriodValue.Size = New System.Drawing.Size(379, 25)
        Me.txtPeriodValue.TabIndex = 14
        Me.txtPeriodValue.TextFormat = ""
        Me.txtPeriodValue.TextMultiLine = False
        Me.txtPeriodValue.TextWidth = 200
        '
        'txtIncomeRatePerYear
        '
        Me.txtIncomeRatePerYear.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtIncomeRatePerYear.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtIncomeRatePerYear.EditorForeColor = System.Drawing.Color.Black
        Me.txtIncomeRatePerYear.EditorLocked = False
        Me.txtIncomeRatePerYear.EditorMultiLine = False
        Me.txtIncomeRatePerYear.EditorText = ""
        Me.txtIncomeRatePerYear.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtIncomeRatePerYear.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtIncomeRatePerYear.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtIncomeRatePerYear.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIncomeRatePerYear.LabelForeColor = System.Drawing.Color.Black
        Me.txtIncomeRatePerYear.LabelText = "IncomeRatePerYear"
        Me.txtIncomeRatePerYear.LabelVisible = True
        Me.txtIncomeRatePerYear.LabelWidth = 100
        Me.txtIncomeRatePerYear.Location = New System.Drawing.Point(25, 136)
        Me.txtIncomeRatePerYear.MarkForeColor = System.Drawing.Color.Red
        Me.txtIncomeRatePerYear.MarkText = ""
        Me.txtIncomeRatePerYear.MarkWidth = 9
        Me.txtIncomeRatePerYear.MaxLength = 0
        Me.txtIncomeRatePerYear.MaxValue = 0
        Me.txtIncomeRatePerYear.MinValue = 0
        Me.txtIncomeRatePerYear.Name = "txtIncomeRatePerYear"
        Me.txtIncomeRatePerYear.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIncomeRatePerYear.NoteForeColor = System.Drawing.Color.Black
        Me.txtIncomeRatePerYear.NoteLeftIndent = 2
        Me.txtIncomeRatePerYear.NoteText = ""
        Me.txtIncomeRatePerYear.NoteVisible = False
        Me.txtIncomeRatePerYear.NoteWidth = 50
        Me.txtIncomeRatePerYear.Size = New System.Drawing.Size(379, 25)
        Me.txtIncomeRatePerYear.TabIndex = 15
        Me.txtIncomeRatePerYear.TextFormat = ""
        Me.txtIncomeRatePerYear.TextMultiLine = False
        Me.txtIncomeRatePerYear.TextWidth = 200
        '
        'frmMemberInvestRule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(433, 218)
        Me.Controls.Add(Me.txtIncomeRatePerYear)
        Me.Controls.Add(Me.txtPeriodValue)
        Me.Controls.Add(Me.txtPeriodType)
        Me.Controls.Add(Me.txtPeriodOperation)
        Me.Controls.Add(Me.txtRuleName)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberInvestRule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "储值计息规则"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtRuleName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtPeriodOperation As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPeriodType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPeriodValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtIncomeRatePerYear As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
