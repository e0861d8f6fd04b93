<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSummaryReport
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
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange0 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.txtOrderDateFrom0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOpUser0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnEnquiry0 = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage0
        '
        Me.TabPage0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel14)
        Me.TabPage0.Controls.Add(Me.btnEnquiry0)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage0.Size = New System.Drawing.Size(760, 141)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "筛选条件"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 3
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 302.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.CtlDateRange0, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtOrderDateFrom0, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtOrderDateTo0, 2, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtShopID0, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.txtOpUser0, 1, 1)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 2
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(752, 76)
        Me.TableLayoutPanel14.TabIndex = 24
        '
        'CtlDateRange0
        '
        Me.CtlDateRange0.BackColor = System.Drawing.Color.White
        Me.CtlDateRange0.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.CustomRange
        Me.CtlDateRange0.CurMonthKey = 0
        Me.CtlDateRange0.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange0.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange0.Name = "CtlDateRange0"
        Me.CtlDateRange0.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange0.ShowItemToolTips = False
        Me.CtlDateRange0.Size = New System.Drawing.Size(302, 26)
        Me.CtlDateRange0.TabIndex = 27
        Me.CtlDateRange0.Text = "CtlDateRange0"
        '
        'txtOrderDateFrom0
        '
        Me.txtOrderDateFrom0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom0.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateFrom0.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateFrom0.EditorAutoSize = True
        Me.txtOrderDateFrom0.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom0.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom0.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom0.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom0.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom0.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom0.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom0.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom0.EditorLocked = False
        Me.txtOrderDateFrom0.EditorMultiLine = False
        Me.txtOrderDateFrom0.EditorText = ""
        Me.txtOrderDateFrom0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom0.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateFrom0.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom0.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom0.LabelText = "消费日期："
        Me.txtOrderDateFrom0.LabelVisible = True
        Me.txtOrderDateFrom0.LabelWidth = 70
        Me.txtOrderDateFrom0.Location = New System.Drawing.Point(306, 3)
        Me.txtOrderDateFrom0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateFrom0.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom0.MarkText = ""
        Me.txtOrderDateFrom0.MarkWidth = 9
        Me.txtOrderDateFrom0.MaxLength = 0
        Me.txtOrderDateFrom0.MaxValue = 0.0!
        Me.txtOrderDateFrom0.MinValue = 0.0!
        Me.txtOrderDateFrom0.Name = "txtOrderDateFrom0"
        Me.txtOrderDateFrom0.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom0.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom0.NoteLeftIndent = 2
        Me.txtOrderDateFrom0.NoteText = "Note"
        Me.txtOrderDateFrom0.NoteVisible = False
        Me.txtOrderDateFrom0.NoteWidth = 50
        Me.txtOrderDateFrom0.Size = New System.Drawing.Size(217, 24)
        Me.txtOrderDateFrom0.TabIndex = 19
        Me.txtOrderDateFrom0.TextFormat = ""
        Me.txtOrderDateFrom0.TextMultiLine = False
        Me.txtOrderDateFrom0.TextWidth = 200
        '
        'txtOrderDateTo0
        '
        Me.txtOrderDateTo0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo0.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateTo0.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateTo0.EditorAutoSize = True
        Me.txtOrderDateTo0.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo0.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo0.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo0.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo0.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo0.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo0.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo0.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo0.EditorLocked = False
        Me.txtOrderDateTo0.EditorMultiLine = False
        Me.txtOrderDateTo0.EditorText = ""
        Me.txtOrderDateTo0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo0.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateTo0.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo0.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo0.LabelText = "至："
        Me.txtOrderDateTo0.LabelVisible = True
        Me.txtOrderDateTo0.LabelWidth = 70
        Me.txtOrderDateTo0.Location = New System.Drawing.Point(531, 3)
        Me.txtOrderDateTo0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateTo0.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo0.MarkText = ""
        Me.txtOrderDateTo0.MarkWidth = 9
        Me.txtOrderDateTo0.MaxLength = 0
        Me.txtOrderDateTo0.MaxValue = 0.0!
        Me.txtOrderDateTo0.MinValue = 0.0!
        Me.txtOrderDateTo0.Name = "txtOrderDateTo0"
        Me.txtOrderDateTo0.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo0.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo0.NoteLeftIndent = 2
        Me.txtOrderDateTo0.NoteText = "Note"
        Me.txtOrderDateTo0.NoteVisible = False
        Me.txtOrderDateTo0.NoteWidth = 50
        Me.txtOrderDateTo0.Size = New System.Drawing.Size(217, 24)
        Me.txtOrderDateTo0.TabIndex = 29
        Me.txtOrderDateTo0.TextFormat = ""
        Me.txtOrderDateTo0.TextMultiLine = False
        Me.txtOrderDateTo0.TextWidth = 200
        '
        'txtShopID0
        '
        Me.txtShopID0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID0.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID0.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID0.EditorAutoSize = True
        Me.txtShopID0.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID0.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID0.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID0.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID0.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID0.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID0.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID0.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID0.EditorLocked = False
        Me.txtShopID0.EditorMultiLine = False
        Me.txtShopID0.EditorText = ""
        Me.txtShopID0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID0.EditorValue = ""
        Me.txtShopID0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID0.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID0.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID0.LabelText = "店铺："
        Me.txtShopID0.LabelVisible = True
        Me.txtShopID0.LabelWidth = 70
        Me.txtShopID0.Location = New System.Drawing.Point(4, 39)
        Me.txtShopID0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID0.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID0.MarkText = ""
        Me.txtShopID0.MarkWidth = 9
        Me.txtShopID0.MaxLength = 0
        Me.txtShopID0.MaxValue = 0.0!
        Me.txtShopID0.MinValue = 0.0!
        Me.txtShopID0.Name = "txtShopID0"
        Me.txtShopID0.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID0.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID0.NoteLeftIndent = 2
        Me.txtShopID0.NoteText = "Note"
        Me.txtShopID0.NoteVisible = False
        Me.txtShopID0.NoteWidth = 50
        Me.txtShopID0.Size = New System.Drawing.Size(294, 24)
        Me.txtShopID0.TabIndex = 20
        Me.txtShopID0.TextFormat = ""
        Me.txtShopID0.TextMultiLine = False
        Me.txtShopID0.TextWidth = 200
        '
        'txtOpUser0
        '
        Me.txtOpUser0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOpUser0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOpUser0.ColumnSepWidth = CType(1, Byte)
        Me.txtOpUser0.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOpUser0.EditorAutoSize = True
        Me.txtOpUser0.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOpUser0.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOpUser0.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOpUser0.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOpUser0.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOpUser0.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOpUser0.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOpUser0.EditorForeColor = System.Drawing.Color.Black
        Me.txtOpUser0.EditorLocked = False
        Me.txtOpUser0.EditorMultiLine = False
        Me.txtOpUser0.EditorText = ""
        Me.txtOpUser0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtOpUser0.EditorValue = ""
        Me.txtOpUser0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOpUser0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpUser0.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOpUser0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOpUser0.LabelForeColor = System.Drawing.Color.Black
        Me.txtOpUser0.LabelText = "操作员："
        Me.txtOpUser0.LabelVisible = True
        Me.txtOpUser0.LabelWidth = 70
        Me.txtOpUser0.Location = New System.Drawing.Point(306, 39)
        Me.txtOpUser0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOpUser0.MarkForeColor = System.Drawing.Color.Red
        Me.txtOpUser0.MarkText = ""
        Me.txtOpUser0.MarkWidth = 9
        Me.txtOpUser0.MaxLength = 0
        Me.txtOpUser0.MaxValue = 0.0!
        Me.txtOpUser0.MinValue = 0.0!
        Me.txtOpUser0.Name = "txtOpUser0"
        Me.txtOpUser0.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOpUser0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOpUser0.NoteForeColor = System.Drawing.Color.Black
        Me.txtOpUser0.NoteLeftIndent = 2
        Me.txtOpUser0.NoteText = "Note"
        Me.txtOpUser0.NoteVisible = False
        Me.txtOpUser0.NoteWidth = 50
        Me.txtOpUser0.Size = New System.Drawing.Size(217, 24)
        Me.txtOpUser0.TabIndex = 24
        Me.txtOpUser0.TextFormat = ""
        Me.txtOpUser0.TextMultiLine = False
        Me.txtOpUser0.TextWidth = 200
        '
        'btnEnquiry0
        '
        Me.btnEnquiry0.Location = New System.Drawing.Point(339, 98)
        Me.btnEnquiry0.Name = "btnEnquiry0"
        Me.btnEnquiry0.Size = New System.Drawing.Size(87, 30)
        Me.btnEnquiry0.TabIndex = 28
        Me.btnEnquiry0.Text = "查看图表"
        Me.btnEnquiry0.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(768, 167)
        Me.TabControl1.TabIndex = 25
        '
        'frmSummaryReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(768, 167)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSummaryReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "综合情况统计"
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDateRange0 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents txtOrderDateFrom0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOpUser0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnEnquiry0 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
End Class
