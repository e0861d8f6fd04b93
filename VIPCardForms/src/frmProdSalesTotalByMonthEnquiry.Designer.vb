<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProdSalesTotalByMonthEnquiry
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange0 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.txtOrderDateFrom0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtGroupBy0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnEnquiry0 = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(771, 152)
        Me.TabControl1.TabIndex = 24
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel14)
        Me.TabPage0.Controls.Add(Me.btnEnquiry0)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage0.Size = New System.Drawing.Size(763, 126)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "产品按月分析"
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
        Me.TableLayoutPanel14.Controls.Add(Me.txtGroupBy0, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.txtOrderDateTo0, 2, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtShopID0, 1, 1)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 2
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(757, 76)
        Me.TableLayoutPanel14.TabIndex = 24
        '
        'CtlDateRange0
        '
        Me.CtlDateRange0.BackColor = System.Drawing.Color.White
        Me.CtlDateRange0.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.Today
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
        Me.txtOrderDateFrom0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom0.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom0.EditorLocked = False
        Me.txtOrderDateFrom0.EditorMultiLine = False
        Me.txtOrderDateFrom0.EditorText = ""
        Me.txtOrderDateFrom0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom0.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom0.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom0.LabelText = "消费日期："
        Me.txtOrderDateFrom0.LabelVisible = True
        Me.txtOrderDateFrom0.LabelWidth = 70
        Me.txtOrderDateFrom0.Location = New System.Drawing.Point(305, 3)
        Me.txtOrderDateFrom0.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom0.MarkText = ""
        Me.txtOrderDateFrom0.MarkWidth = 9
        Me.txtOrderDateFrom0.MaxLength = 0
        Me.txtOrderDateFrom0.MaxValue = 0!
        Me.txtOrderDateFrom0.MinValue = 0!
        Me.txtOrderDateFrom0.Name = "txtOrderDateFrom0"
        Me.txtOrderDateFrom0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom0.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom0.NoteLeftIndent = 2
        Me.txtOrderDateFrom0.NoteText = "Note"
        Me.txtOrderDateFrom0.NoteVisible = False
        Me.txtOrderDateFrom0.NoteWidth = 50
        Me.txtOrderDateFrom0.Size = New System.Drawing.Size(221, 30)
        Me.txtOrderDateFrom0.TabIndex = 19
        Me.txtOrderDateFrom0.TextFormat = ""
        Me.txtOrderDateFrom0.TextMultiLine = False
        Me.txtOrderDateFrom0.TextWidth = 200
        '
        'txtGroupBy0
        '
        Me.txtGroupBy0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGroupBy0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGroupBy0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupBy0.EditorForeColor = System.Drawing.Color.Black
        Me.txtGroupBy0.EditorLocked = False
        Me.txtGroupBy0.EditorMultiLine = False
        Me.txtGroupBy0.EditorText = ""
        Me.txtGroupBy0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGroupBy0.EditorValue = CType("", Object)
        Me.txtGroupBy0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtGroupBy0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy0.LabelForeColor = System.Drawing.Color.Black
        Me.txtGroupBy0.LabelText = "分组类型："
        Me.txtGroupBy0.LabelVisible = True
        Me.txtGroupBy0.LabelWidth = 70
        Me.txtGroupBy0.Location = New System.Drawing.Point(3, 39)
        Me.txtGroupBy0.MarkForeColor = System.Drawing.Color.Red
        Me.txtGroupBy0.MarkText = ""
        Me.txtGroupBy0.MarkWidth = 9
        Me.txtGroupBy0.MaxLength = 0
        Me.txtGroupBy0.MaxValue = 0!
        Me.txtGroupBy0.MinValue = 0!
        Me.txtGroupBy0.Name = "txtGroupBy0"
        Me.txtGroupBy0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy0.NoteForeColor = System.Drawing.Color.Black
        Me.txtGroupBy0.NoteLeftIndent = 2
        Me.txtGroupBy0.NoteText = "Note"
        Me.txtGroupBy0.NoteVisible = False
        Me.txtGroupBy0.NoteWidth = 50
        Me.txtGroupBy0.Size = New System.Drawing.Size(296, 34)
        Me.txtGroupBy0.TabIndex = 24
        Me.txtGroupBy0.TextFormat = ""
        Me.txtGroupBy0.TextMultiLine = False
        Me.txtGroupBy0.TextWidth = 200
        '
        'txtOrderDateTo0
        '
        Me.txtOrderDateTo0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo0.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo0.EditorLocked = False
        Me.txtOrderDateTo0.EditorMultiLine = False
        Me.txtOrderDateTo0.EditorText = ""
        Me.txtOrderDateTo0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo0.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo0.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo0.LabelText = "至："
        Me.txtOrderDateTo0.LabelVisible = True
        Me.txtOrderDateTo0.LabelWidth = 70
        Me.txtOrderDateTo0.Location = New System.Drawing.Point(532, 3)
        Me.txtOrderDateTo0.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo0.MarkText = ""
        Me.txtOrderDateTo0.MarkWidth = 9
        Me.txtOrderDateTo0.MaxLength = 0
        Me.txtOrderDateTo0.MaxValue = 0!
        Me.txtOrderDateTo0.MinValue = 0!
        Me.txtOrderDateTo0.Name = "txtOrderDateTo0"
        Me.txtOrderDateTo0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo0.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo0.NoteLeftIndent = 2
        Me.txtOrderDateTo0.NoteText = "Note"
        Me.txtOrderDateTo0.NoteVisible = False
        Me.txtOrderDateTo0.NoteWidth = 50
        Me.txtOrderDateTo0.Size = New System.Drawing.Size(222, 30)
        Me.txtOrderDateTo0.TabIndex = 29
        Me.txtOrderDateTo0.TextFormat = ""
        Me.txtOrderDateTo0.TextMultiLine = False
        Me.txtOrderDateTo0.TextWidth = 200
        '
        'txtShopID0
        '
        Me.txtShopID0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID0.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID0.EditorLocked = False
        Me.txtShopID0.EditorMultiLine = False
        Me.txtShopID0.EditorText = ""
        Me.txtShopID0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID0.EditorValue = CType("", Object)
        Me.txtShopID0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID0.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID0.LabelText = "店铺："
        Me.txtShopID0.LabelVisible = True
        Me.txtShopID0.LabelWidth = 70
        Me.txtShopID0.Location = New System.Drawing.Point(305, 39)
        Me.txtShopID0.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID0.MarkText = ""
        Me.txtShopID0.MarkWidth = 9
        Me.txtShopID0.MaxLength = 0
        Me.txtShopID0.MaxValue = 0!
        Me.txtShopID0.MinValue = 0!
        Me.txtShopID0.Name = "txtShopID0"
        Me.txtShopID0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID0.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID0.NoteLeftIndent = 2
        Me.txtShopID0.NoteText = "Note"
        Me.txtShopID0.NoteVisible = False
        Me.txtShopID0.NoteWidth = 50
        Me.txtShopID0.Size = New System.Drawing.Size(221, 34)
        Me.txtShopID0.TabIndex = 20
        Me.txtShopID0.TextFormat = ""
        Me.txtShopID0.TextMultiLine = False
        Me.txtShopID0.TextWidth = 200
        '
        'btnEnquiry0
        '
        Me.btnEnquiry0.Location = New System.Drawing.Point(340, 88)
        Me.btnEnquiry0.Name = "btnEnquiry0"
        Me.btnEnquiry0.Size = New System.Drawing.Size(87, 30)
        Me.btnEnquiry0.TabIndex = 28
        Me.btnEnquiry0.Text = "查看图表"
        Me.btnEnquiry0.UseVisualStyleBackColor = True
        '
        'frmProdSalesTotalByMonthEnquiry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 152)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProdSalesTotalByMonthEnquiry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "请输入查询条件"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDateRange0 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents txtOrderDateFrom0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGroupBy0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnEnquiry0 As System.Windows.Forms.Button
    Friend WithEvents txtOrderDateTo0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
