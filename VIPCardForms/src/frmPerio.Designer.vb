<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPerio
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
        Me.txtPeriodStart = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
        Me.txtYearID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPeriodEnd = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMonthID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPeriodWorkDays = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPeriodStart
        '
        Me.txtPeriodStart.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPeriodStart.EditorForeColor = System.Drawing.Color.Black
        Me.txtPeriodStart.EditorLocked = False
        Me.txtPeriodStart.EditorMultiLine = False
        Me.txtPeriodStart.EditorText = ""
        Me.txtPeriodStart.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtPeriodStart.EditorValue = New Date(2013, 1, 31, 13, 59, 37, 134)
        Me.txtPeriodStart.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodStart.LabelForeColor = System.Drawing.Color.Black
        Me.txtPeriodStart.LabelText = "PeriodStart"
        Me.txtPeriodStart.LabelVisible = True
        Me.txtPeriodStart.LabelWidth = 100
        Me.txtPeriodStart.Location = New System.Drawing.Point(29, 75)
        Me.txtPeriodStart.MarkForeColor = System.Drawing.Color.Red
        Me.txtPeriodStart.MarkText = ""
        Me.txtPeriodStart.MarkWidth = 9
        Me.txtPeriodStart.MaxLength = 0
        Me.txtPeriodStart.Name = "txtPeriodStart"
        Me.txtPeriodStart.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodStart.NoteForeColor = System.Drawing.Color.Black
        Me.txtPeriodStart.NoteLeftIndent = 2
        Me.txtPeriodStart.NoteText = ""
        Me.txtPeriodStart.NoteVisible = False
        Me.txtPeriodStart.NoteWidth = 50
        Me.txtPeriodStart.Size = New System.Drawing.Size(350, 25)
        Me.txtPeriodStart.TabIndex = 13
        Me.txtPeriodStart.TextFormat = ""
        Me.txtPeriodStart.TextMultiLine = False
        Me.txtPeriodStart.TextWidth = 200
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 179)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(411, 49)
        Me.TableLayoutPanel2.TabIndex = 14
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(169, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 43)
        Me.AC.TabIndex = 10
        '
        'txtYearID
        '
        Me.txtYearID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtYearID.EditorForeColor = System.Drawing.Color.Black
        Me.txtYearID.EditorLocked = False
        Me.txtYearID.EditorMultiLine = False
        Me.txtYearID.EditorText = ""
        Me.txtYearID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtYearID.EditorValue = ""
        Me.txtYearID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtYearID.LabelForeColor = System.Drawing.Color.Black
        Me.txtYearID.LabelText = "YearID"
        Me.txtYearID.LabelVisible = True
        Me.txtYearID.LabelWidth = 100
        Me.txtYearID.Location = New System.Drawing.Point(29, 12)
        Me.txtYearID.MarkForeColor = System.Drawing.Color.Red
        Me.txtYearID.MarkText = ""
        Me.txtYearID.MarkWidth = 9
        Me.txtYearID.MaxLength = 0
        Me.txtYearID.Name = "txtYearID"
        Me.txtYearID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtYearID.NoteForeColor = System.Drawing.Color.Black
        Me.txtYearID.NoteLeftIndent = 2
        Me.txtYearID.NoteText = ""
        Me.txtYearID.NoteVisible = False
        Me.txtYearID.NoteWidth = 50
        Me.txtYearID.Size = New System.Drawing.Size(350, 25)
        Me.txtYearID.TabIndex = 15
        Me.txtYearID.TextFormat = ""
        Me.txtYearID.TextMultiLine = False
        Me.txtYearID.TextWidth = 200
        '
        'txtPeriodEnd
        '
        Me.txtPeriodEnd.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPeriodEnd.EditorForeColor = System.Drawing.Color.Black
        Me.txtPeriodEnd.EditorLocked = False
        Me.txtPeriodEnd.EditorMultiLine = False
        Me.txtPeriodEnd.EditorText = ""
        Me.txtPeriodEnd.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtPeriodEnd.EditorValue = New Date(2013, 1, 31, 13, 59, 37, 134)
        Me.txtPeriodEnd.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodEnd.LabelForeColor = System.Drawing.Color.Black
        Me.txtPeriodEnd.LabelText = "PeriodEnd"
        Me.txtPeriodEnd.LabelVisible = True
        Me.txtPeriodEnd.LabelWidth = 100
        Me.txtPeriodEnd.Location = New System.Drawing.Point(29, 106)
        Me.txtPeriodEnd.MarkForeColor = System.Drawing.Color.Red
        Me.txtPeriodEnd.MarkText = ""
        Me.txtPeriodEnd.MarkWidth = 9
        Me.txtPeriodEnd.MaxLength = 0
        Me.txtPeriodEnd.Name = "txtPeriodEnd"
        Me.txtPeriodEnd.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodEnd.NoteForeColor = System.Drawing.Color.Black
        Me.txtPeriodEnd.NoteLeftIndent = 2
        Me.txtPeriodEnd.NoteText = ""
        Me.txtPeriodEnd.NoteVisible = False
        Me.txtPeriodEnd.NoteWidth = 50
        Me.txtPeriodEnd.Size = New System.Drawing.Size(350, 25)
        Me.txtPeriodEnd.TabIndex = 16
        Me.txtPeriodEnd.TextFormat = ""
        Me.txtPeriodEnd.TextMultiLine = False
        Me.txtPeriodEnd.TextWidth = 200
        '
        'txtMonthID
        '
        Me.txtMonthID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMonthID.EditorForeColor = System.Drawing.Color.Black
        Me.txtMonthID.EditorLocked = False
        Me.txtMonthID.EditorMultiLine = False
        Me.txtMonthID.EditorText = ""
        Me.txtMonthID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtMonthID.EditorValue = ""
        Me.txtMonthID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMonthID.LabelForeColor = System.Drawing.Color.Black
        Me.txtMonthID.LabelText = "MonthID"
        Me.txtMonthID.LabelVisible = True
        Me.txtMonthID.LabelWidth = 100
        Me.txtMonthID.Location = New System.Drawing.Point(29, 43)
        Me.txtMonthID.MarkForeColor = System.Drawing.Color.Red
        Me.txtMonthID.MarkText = ""
        Me.txtMonthID.MarkWidth = 9
        Me.txtMonthID.MaxLength = 0
        Me.txtMonthID.Name = "txtMonthID"
        Me.txtMonthID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMonthID.NoteForeColor = System.Drawing.Color.Black
        Me.txtMonthID.NoteLeftIndent = 2
        Me.txtMonthID.NoteText = ""
        Me.txtMonthID.NoteVisible = False
        Me.txtMonthID.NoteWidth = 50
        Me.txtMonthID.Size = New System.Drawing.Size(350, 25)
        Me.txtMonthID.TabIndex = 17
        Me.txtMonthID.TextFormat = ""
        Me.txtMonthID.TextMultiLine = False
        Me.txtMonthID.TextWidth = 200
        '
        'txtPeriodWorkDays
        '
        Me.txtPeriodWorkDays.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPeriodWorkDays.EditorForeColor = System.Drawing.Color.Black
        Me.txtPeriodWorkDays.EditorLocked = True
        Me.txtPeriodWorkDays.EditorMultiLine = False
        Me.txtPeriodWorkDays.EditorText = ""
        Me.txtPeriodWorkDays.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtPeriodWorkDays.EditorValue = ""
        Me.txtPeriodWorkDays.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodWorkDays.LabelForeColor = System.Drawing.Color.Black
        Me.txtPeriodWorkDays.LabelText = "PeriodWorkDays"
        Me.txtPeriodWorkDays.LabelVisible = True
        Me.txtPeriodWorkDays.LabelWidth = 100
        Me.txtPeriodWorkDays.Location = New System.Drawing.Point(29, 137)
        Me.txtPeriodWorkDays.MarkForeColor = System.Drawing.Color.Red
        Me.txtPeriodWorkDays.MarkText = ""
        Me.txtPeriodWorkDays.MarkWidth = 9
        Me.txtPeriodWorkDays.MaxLength = 0
        Me.txtPeriodWorkDays.Name = "txtPeriodWorkDays"
        Me.txtPeriodWorkDays.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodWorkDays.NoteForeColor = System.Drawing.Color.Black
        Me.txtPeriodWorkDays.NoteLeftIndent = 2
        Me.txtPeriodWorkDays.NoteText = ""
        Me.txtPeriodWorkDays.NoteVisible = False
        Me.txtPeriodWorkDays.NoteWidth = 50
        Me.txtPeriodWorkDays.Size = New System.Drawing.Size(350, 25)
        Me.txtPeriodWorkDays.TabIndex = 18
        Me.txtPeriodWorkDays.TextFormat = ""
        Me.txtPeriodWorkDays.TextMultiLine = False
        Me.txtPeriodWorkDays.TextWidth = 200
        '
        'frmPerio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 228)
        Me.Controls.Add(Me.txtPeriodWorkDays)
        Me.Controls.Add(Me.txtMonthID)
        Me.Controls.Add(Me.txtPeriodEnd)
        Me.Controls.Add(Me.txtPeriodStart)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtYearID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPeriod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "粮期资料"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPeriodStart As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtYearID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPeriodEnd As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMonthID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPeriodWorkDays As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
