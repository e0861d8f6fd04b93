<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDirectShopTotalReport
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
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.grd0 = New beldeLio.NetGrid
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate0 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange0 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.txtOrderDateTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons0 = New VIPCardForms.CtlPrintButtons
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grd1 = New beldeLio.NetGrid
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange1 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.txtOrderDateTo1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons1 = New VIPCardForms.CtlPrintButtons
        Me.txtShopID1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(84, 25)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(971, 566)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.grd0)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage0.Location = New System.Drawing.Point(4, 29)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(963, 533)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "数据汇总"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'grd0
        '
        Me.grd0.AllowDrop = True
        Me.grd0.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd0.CurrentColumnIndex = -1
        Me.grd0.CurrentRowIndex = -1
        Me.grd0.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd0.EditMode = beldeLio.Enums.NetGridEditMode.EditProgrammatically
        Me.grd0.EnableTreeView = False
        Me.grd0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd0.GridID = "NetGrid2"
        Me.grd0.ImageList = Nothing
        Me.grd0.Location = New System.Drawing.Point(0, 35)
        Me.grd0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd0.Name = "grd0"
        Me.grd0.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd0.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd0.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd0.ShowTreeLines = False
        Me.grd0.ShowTreeNodeImage = False
        Me.grd0.Size = New System.Drawing.Size(963, 460)
        Me.grd0.StopValidateGrid = False
        Me.grd0.TabIndex = 14
        Me.grd0.Zoom = 1.0!
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 446.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.CtlDataNavigate0, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 495)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(963, 38)
        Me.TableLayoutPanel7.TabIndex = 13
        '
        'CtlDataNavigate0
        '
        Me.CtlDataNavigate0.CurPageIndex = 1
        Me.CtlDataNavigate0.DateRangeButtonIdx = 0
        Me.CtlDataNavigate0.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate0.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate0.HasDateRangeLtd = False
        Me.CtlDataNavigate0.Location = New System.Drawing.Point(261, 9)
        Me.CtlDataNavigate0.Name = "CtlDataNavigate0"
        Me.CtlDataNavigate0.PageRecCountVisible = True
        Me.CtlDataNavigate0.Size = New System.Drawing.Size(440, 26)
        Me.CtlDataNavigate0.TabIndex = 4
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 5
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 195.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 153.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.CtlDateRange0, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateTo, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateFrom, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CtlPrintButtons0, 4, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(963, 35)
        Me.TableLayoutPanel4.TabIndex = 18
        '
        'CtlDateRange0
        '
        Me.CtlDateRange0.BackColor = System.Drawing.Color.White
        Me.CtlDateRange0.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.ThisMonth
        Me.CtlDateRange0.CurMonthKey = 0
        Me.CtlDateRange0.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange0.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange0.Name = "CtlDateRange0"
        Me.CtlDateRange0.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange0.ShowItemToolTips = False
        Me.CtlDateRange0.Size = New System.Drawing.Size(300, 26)
        Me.CtlDateRange0.TabIndex = 27
        Me.CtlDateRange0.Text = "CtlDateRange1"
        '
        'txtOrderDateTo
        '
        Me.txtOrderDateTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateTo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateTo.EditorAutoSize = True
        Me.txtOrderDateTo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.EditorLocked = False
        Me.txtOrderDateTo.EditorMultiLine = False
        Me.txtOrderDateTo.EditorText = ""
        Me.txtOrderDateTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateTo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.LabelText = "至："
        Me.txtOrderDateTo.LabelVisible = True
        Me.txtOrderDateTo.LabelWidth = 40
        Me.txtOrderDateTo.Location = New System.Drawing.Point(499, 3)
        Me.txtOrderDateTo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo.MarkText = ""
        Me.txtOrderDateTo.MarkWidth = 0
        Me.txtOrderDateTo.MaxLength = 0
        Me.txtOrderDateTo.MaxValue = 0.0!
        Me.txtOrderDateTo.MinValue = 0.0!
        Me.txtOrderDateTo.Name = "txtOrderDateTo"
        Me.txtOrderDateTo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.NoteLeftIndent = 2
        Me.txtOrderDateTo.NoteText = "Note"
        Me.txtOrderDateTo.NoteVisible = False
        Me.txtOrderDateTo.NoteWidth = 50
        Me.txtOrderDateTo.Size = New System.Drawing.Size(142, 24)
        Me.txtOrderDateTo.TabIndex = 20
        Me.txtOrderDateTo.TextFormat = ""
        Me.txtOrderDateTo.TextMultiLine = False
        Me.txtOrderDateTo.TextWidth = 200
        '
        'txtOrderDateFrom
        '
        Me.txtOrderDateFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateFrom.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateFrom.EditorAutoSize = True
        Me.txtOrderDateFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.EditorLocked = False
        Me.txtOrderDateFrom.EditorMultiLine = False
        Me.txtOrderDateFrom.EditorText = ""
        Me.txtOrderDateFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.LabelText = "变动日期："
        Me.txtOrderDateFrom.LabelVisible = True
        Me.txtOrderDateFrom.LabelWidth = 70
        Me.txtOrderDateFrom.Location = New System.Drawing.Point(304, 3)
        Me.txtOrderDateFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom.MarkText = ""
        Me.txtOrderDateFrom.MarkWidth = 0
        Me.txtOrderDateFrom.MaxLength = 0
        Me.txtOrderDateFrom.MaxValue = 0.0!
        Me.txtOrderDateFrom.MinValue = 0.0!
        Me.txtOrderDateFrom.Name = "txtOrderDateFrom"
        Me.txtOrderDateFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.NoteLeftIndent = 2
        Me.txtOrderDateFrom.NoteText = "Note"
        Me.txtOrderDateFrom.NoteVisible = False
        Me.txtOrderDateFrom.NoteWidth = 50
        Me.txtOrderDateFrom.Size = New System.Drawing.Size(187, 24)
        Me.txtOrderDateFrom.TabIndex = 19
        Me.txtOrderDateFrom.TextFormat = ""
        Me.txtOrderDateFrom.TextMultiLine = False
        Me.txtOrderDateFrom.TextWidth = 200
        '
        'CtlPrintButtons0
        '
        Me.CtlPrintButtons0.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlPrintButtons0.Location = New System.Drawing.Point(811, 1)
        Me.CtlPrintButtons0.Margin = New System.Windows.Forms.Padding(1)
        Me.CtlPrintButtons0.Name = "CtlPrintButtons0"
        Me.CtlPrintButtons0.Size = New System.Drawing.Size(151, 34)
        Me.CtlPrintButtons0.TabIndex = 17
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grd1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(963, 533)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "明细"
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
        Me.grd1.EditMode = beldeLio.Enums.NetGridEditMode.EditProgrammatically
        Me.grd1.EnableTreeView = False
        Me.grd1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd1.GridID = "NetGrid2"
        Me.grd1.ImageList = Nothing
        Me.grd1.Location = New System.Drawing.Point(0, 35)
        Me.grd1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd1.ShowTreeLines = False
        Me.grd1.ShowTreeNodeImage = False
        Me.grd1.Size = New System.Drawing.Size(963, 460)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 17
        Me.grd1.Zoom = 1.0!
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 446.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 495)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(963, 38)
        Me.TableLayoutPanel1.TabIndex = 16
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DateRangeButtonIdx = 0
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(261, 9)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.PageRecCountVisible = True
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(440, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 195.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 153.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CtlDateRange1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderDateTo1, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderDateFrom1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CtlPrintButtons1, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtShopID1, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(963, 35)
        Me.TableLayoutPanel3.TabIndex = 19
        '
        'CtlDateRange1
        '
        Me.CtlDateRange1.BackColor = System.Drawing.Color.White
        Me.CtlDateRange1.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.ThisMonth
        Me.CtlDateRange1.CurMonthKey = 0
        Me.CtlDateRange1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange1.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange1.Name = "CtlDateRange1"
        Me.CtlDateRange1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange1.ShowItemToolTips = False
        Me.CtlDateRange1.Size = New System.Drawing.Size(300, 26)
        Me.CtlDateRange1.TabIndex = 27
        Me.CtlDateRange1.Text = "CtlDateRange1"
        '
        'txtOrderDateTo1
        '
        Me.txtOrderDateTo1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo1.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateTo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateTo1.EditorAutoSize = True
        Me.txtOrderDateTo1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.EditorLocked = False
        Me.txtOrderDateTo1.EditorMultiLine = False
        Me.txtOrderDateTo1.EditorText = ""
        Me.txtOrderDateTo1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo1.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateTo1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.LabelText = "至："
        Me.txtOrderDateTo1.LabelVisible = True
        Me.txtOrderDateTo1.LabelWidth = 40
        Me.txtOrderDateTo1.Location = New System.Drawing.Point(499, 3)
        Me.txtOrderDateTo1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateTo1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo1.MarkText = ""
        Me.txtOrderDateTo1.MarkWidth = 0
        Me.txtOrderDateTo1.MaxLength = 0
        Me.txtOrderDateTo1.MaxValue = 0.0!
        Me.txtOrderDateTo1.MinValue = 0.0!
        Me.txtOrderDateTo1.Name = "txtOrderDateTo1"
        Me.txtOrderDateTo1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.NoteLeftIndent = 2
        Me.txtOrderDateTo1.NoteText = "Note"
        Me.txtOrderDateTo1.NoteVisible = False
        Me.txtOrderDateTo1.NoteWidth = 50
        Me.txtOrderDateTo1.Size = New System.Drawing.Size(142, 24)
        Me.txtOrderDateTo1.TabIndex = 20
        Me.txtOrderDateTo1.TextFormat = ""
        Me.txtOrderDateTo1.TextMultiLine = False
        Me.txtOrderDateTo1.TextWidth = 200
        '
        'txtOrderDateFrom1
        '
        Me.txtOrderDateFrom1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom1.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateFrom1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDateFrom1.EditorAutoSize = True
        Me.txtOrderDateFrom1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.EditorLocked = False
        Me.txtOrderDateFrom1.EditorMultiLine = False
        Me.txtOrderDateFrom1.EditorText = ""
        Me.txtOrderDateFrom1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom1.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateFrom1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.LabelText = "变动日期："
        Me.txtOrderDateFrom1.LabelVisible = True
        Me.txtOrderDateFrom1.LabelWidth = 70
        Me.txtOrderDateFrom1.Location = New System.Drawing.Point(304, 3)
        Me.txtOrderDateFrom1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateFrom1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom1.MarkText = ""
        Me.txtOrderDateFrom1.MarkWidth = 0
        Me.txtOrderDateFrom1.MaxLength = 0
        Me.txtOrderDateFrom1.MaxValue = 0.0!
        Me.txtOrderDateFrom1.MinValue = 0.0!
        Me.txtOrderDateFrom1.Name = "txtOrderDateFrom1"
        Me.txtOrderDateFrom1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.NoteLeftIndent = 2
        Me.txtOrderDateFrom1.NoteText = "Note"
        Me.txtOrderDateFrom1.NoteVisible = False
        Me.txtOrderDateFrom1.NoteWidth = 50
        Me.txtOrderDateFrom1.Size = New System.Drawing.Size(187, 24)
        Me.txtOrderDateFrom1.TabIndex = 19
        Me.txtOrderDateFrom1.TextFormat = ""
        Me.txtOrderDateFrom1.TextMultiLine = False
        Me.txtOrderDateFrom1.TextWidth = 200
        '
        'CtlPrintButtons1
        '
        Me.CtlPrintButtons1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlPrintButtons1.Location = New System.Drawing.Point(811, 1)
        Me.CtlPrintButtons1.Margin = New System.Windows.Forms.Padding(1)
        Me.CtlPrintButtons1.Name = "CtlPrintButtons1"
        Me.CtlPrintButtons1.Size = New System.Drawing.Size(151, 34)
        Me.CtlPrintButtons1.TabIndex = 17
        '
        'txtShopID1
        '
        Me.txtShopID1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID1.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID1.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID1.EditorAutoSize = True
        Me.txtShopID1.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID1.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID1.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID1.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID1.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID1.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID1.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID1.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID1.EditorLocked = False
        Me.txtShopID1.EditorMultiLine = False
        Me.txtShopID1.EditorText = ""
        Me.txtShopID1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID1.EditorValue = ""
        Me.txtShopID1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID1.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID1.LabelText = "店铺："
        Me.txtShopID1.LabelVisible = True
        Me.txtShopID1.LabelWidth = 50
        Me.txtShopID1.Location = New System.Drawing.Point(646, 3)
        Me.txtShopID1.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.txtShopID1.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID1.MarkText = ""
        Me.txtShopID1.MarkWidth = 0
        Me.txtShopID1.MaxLength = 0
        Me.txtShopID1.MaxValue = 0.0!
        Me.txtShopID1.MinValue = 0.0!
        Me.txtShopID1.Name = "txtShopID1"
        Me.txtShopID1.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID1.NoteLeftIndent = 2
        Me.txtShopID1.NoteText = "Note"
        Me.txtShopID1.NoteVisible = False
        Me.txtShopID1.NoteWidth = 50
        Me.txtShopID1.Size = New System.Drawing.Size(163, 24)
        Me.txtShopID1.TabIndex = 20
        Me.txtShopID1.TextFormat = ""
        Me.txtShopID1.TextMultiLine = False
        Me.txtShopID1.TextWidth = 200
        '
        'frmDirectShopTotalReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(971, 566)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmDirectShopTotalReport"
        Me.TabText = "直辖店面储值积分短信统计"
        Me.Text = "直辖店面储值积分短信统计"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents grd0 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate0 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDateRange0 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents txtOrderDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons0 As VIPCardForms.CtlPrintButtons
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDateRange1 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents txtOrderDateTo1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateFrom1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons1 As VIPCardForms.CtlPrintButtons
    Friend WithEvents txtShopID1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
