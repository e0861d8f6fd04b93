<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBobiReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grd1 = New beldeLio.NetGrid
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlPrintButtons1 = New VIPCardForms.CtlPrintButtons
        Me.txtOrderDateTo1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtGroupBy1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlDateRange1 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(84, 25)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(854, 613)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grd1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(846, 580)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "拨比报告"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grd1
        '
        Me.grd1.AllowDrop = True
        Me.grd1.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd1.CurrentColumnIndex = -1
        Me.grd1.CurrentRowIndex = -1
        Me.grd1.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd1.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd1.GridID = "NetGrid2"
        Me.grd1.ImageList = Nothing
        Me.grd1.Location = New System.Drawing.Point(0, 76)
        Me.grd1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd1.Size = New System.Drawing.Size(846, 504)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 21
        Me.grd1.Zoom = 1.0!
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 309.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 267.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.CtlPrintButtons1, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtOrderDateTo1, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtOrderDateFrom1, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtGroupBy1, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.CtlDateRange1, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(846, 76)
        Me.TableLayoutPanel5.TabIndex = 22
        '
        'CtlPrintButtons1
        '
        Me.CtlPrintButtons1.Location = New System.Drawing.Point(582, 39)
        Me.CtlPrintButtons1.Name = "CtlPrintButtons1"
        Me.CtlPrintButtons1.Size = New System.Drawing.Size(259, 34)
        Me.CtlPrintButtons1.TabIndex = 17
        '
        'txtOrderDateTo1
        '
        Me.txtOrderDateTo1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.EditorLocked = False
        Me.txtOrderDateTo1.EditorMultiLine = False
        Me.txtOrderDateTo1.EditorText = ""
        Me.txtOrderDateTo1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo1.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtOrderDateTo1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.LabelText = "至："
        Me.txtOrderDateTo1.LabelVisible = True
        Me.txtOrderDateTo1.LabelWidth = 70
        Me.txtOrderDateTo1.Location = New System.Drawing.Point(447, 3)
        Me.txtOrderDateTo1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo1.MarkText = ""
        Me.txtOrderDateTo1.MarkWidth = 9
        Me.txtOrderDateTo1.MaxLength = 0
        Me.txtOrderDateTo1.MaxValue = 0.0!
        Me.txtOrderDateTo1.MinValue = 0.0!
        Me.txtOrderDateTo1.Name = "txtOrderDateTo1"
        Me.txtOrderDateTo1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.NoteLeftIndent = 2
        Me.txtOrderDateTo1.NoteText = "Note"
        Me.txtOrderDateTo1.NoteVisible = False
        Me.txtOrderDateTo1.NoteWidth = 50
        Me.txtOrderDateTo1.Size = New System.Drawing.Size(129, 22)
        Me.txtOrderDateTo1.TabIndex = 20
        Me.txtOrderDateTo1.TextFormat = ""
        Me.txtOrderDateTo1.TextMultiLine = False
        Me.txtOrderDateTo1.TextWidth = 200
        '
        'txtOrderDateFrom1
        '
        Me.txtOrderDateFrom1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.EditorLocked = False
        Me.txtOrderDateFrom1.EditorMultiLine = False
        Me.txtOrderDateFrom1.EditorText = ""
        Me.txtOrderDateFrom1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom1.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtOrderDateFrom1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.LabelText = "消费日期："
        Me.txtOrderDateFrom1.LabelVisible = True
        Me.txtOrderDateFrom1.LabelWidth = 70
        Me.txtOrderDateFrom1.Location = New System.Drawing.Point(312, 3)
        Me.txtOrderDateFrom1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom1.MarkText = ""
        Me.txtOrderDateFrom1.MarkWidth = 9
        Me.txtOrderDateFrom1.MaxLength = 0
        Me.txtOrderDateFrom1.MaxValue = 0.0!
        Me.txtOrderDateFrom1.MinValue = 0.0!
        Me.txtOrderDateFrom1.Name = "txtOrderDateFrom1"
        Me.txtOrderDateFrom1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.NoteLeftIndent = 2
        Me.txtOrderDateFrom1.NoteText = "Note"
        Me.txtOrderDateFrom1.NoteVisible = False
        Me.txtOrderDateFrom1.NoteWidth = 50
        Me.txtOrderDateFrom1.Size = New System.Drawing.Size(129, 22)
        Me.txtOrderDateFrom1.TabIndex = 19
        Me.txtOrderDateFrom1.TextFormat = ""
        Me.txtOrderDateFrom1.TextMultiLine = False
        Me.txtOrderDateFrom1.TextWidth = 200
        '
        'txtGroupBy1
        '
        Me.txtGroupBy1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGroupBy1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGroupBy1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupBy1.EditorForeColor = System.Drawing.Color.Black
        Me.txtGroupBy1.EditorLocked = False
        Me.txtGroupBy1.EditorMultiLine = False
        Me.txtGroupBy1.EditorText = ""
        Me.txtGroupBy1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGroupBy1.EditorValue = ""
        Me.txtGroupBy1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.STRING
        Me.txtGroupBy1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy1.LabelForeColor = System.Drawing.Color.Black
        Me.txtGroupBy1.LabelText = "分组类型："
        Me.txtGroupBy1.LabelVisible = True
        Me.txtGroupBy1.LabelWidth = 70
        Me.txtGroupBy1.Location = New System.Drawing.Point(3, 39)
        Me.txtGroupBy1.MarkForeColor = System.Drawing.Color.Red
        Me.txtGroupBy1.MarkText = ""
        Me.txtGroupBy1.MarkWidth = 9
        Me.txtGroupBy1.MaxLength = 0
        Me.txtGroupBy1.MaxValue = 0.0!
        Me.txtGroupBy1.MinValue = 0.0!
        Me.txtGroupBy1.Name = "txtGroupBy1"
        Me.txtGroupBy1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy1.NoteForeColor = System.Drawing.Color.Black
        Me.txtGroupBy1.NoteLeftIndent = 2
        Me.txtGroupBy1.NoteText = "Note"
        Me.txtGroupBy1.NoteVisible = False
        Me.txtGroupBy1.NoteWidth = 50
        Me.txtGroupBy1.Size = New System.Drawing.Size(303, 23)
        Me.txtGroupBy1.TabIndex = 20
        Me.txtGroupBy1.TextFormat = ""
        Me.txtGroupBy1.TextMultiLine = False
        Me.txtGroupBy1.TextWidth = 200
        '
        'CtlDateRange1
        '
        Me.CtlDateRange1.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.CustomRange
        Me.CtlDateRange1.CurMonthKey = 0
        Me.CtlDateRange1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange1.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange1.Name = "CtlDateRange1"
        Me.CtlDateRange1.ShowItemToolTips = False
        Me.CtlDateRange1.Size = New System.Drawing.Size(309, 26)
        Me.CtlDateRange1.TabIndex = 23
        Me.CtlDateRange1.Text = "CtlDateRange1"
        '
        'frmBobiReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 613)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmBobiReport"
        Me.TabText = "拨比分析报告"
        Me.Text = "拨比分析报告"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage

    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents CtlPrintButtons1 As CtlPrintButtons
    Friend WithEvents txtOrderDateTo1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateFrom1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGroupBy1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlDateRange1 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
End Class
