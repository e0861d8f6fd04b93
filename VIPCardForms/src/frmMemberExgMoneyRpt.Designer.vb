<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberExgMoneyRpt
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.grd0 = New beldeLio.NetGrid()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlPrintButtons0 = New VIPCardForms.CtlPrintButtons()
        Me.txtOrderDateTo0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateFrom0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCardNo5 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShopID0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlDateRange0 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate0 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grd1 = New beldeLio.NetGrid()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlPrintButtons1 = New VIPCardForms.CtlPrintButtons()
        Me.txtCardNo1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateTo1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateFrom1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShopID1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.CtlDateRange1 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(1017, 672)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.grd0)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel16)
        Me.TabPage0.Location = New System.Drawing.Point(4, 29)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(1009, 639)
        Me.TabPage0.TabIndex = 6
        Me.TabPage0.Text = "积分提现统计"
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
        Me.grd0.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd0.GridID = "NetGrid2"
        Me.grd0.ImageList = Nothing
        Me.grd0.Location = New System.Drawing.Point(0, 76)
        Me.grd0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd0.Name = "grd0"
        Me.grd0.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd0.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd0.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd0.Size = New System.Drawing.Size(1009, 525)
        Me.grd0.StopValidateGrid = False
        Me.grd0.TabIndex = 20
        Me.grd0.Zoom = 1.0!
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 297.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 288.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.CtlPrintButtons0, 3, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.txtOrderDateTo0, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtOrderDateFrom0, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtCardNo5, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.txtShopID0, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.CtlDateRange0, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(1009, 76)
        Me.TableLayoutPanel6.TabIndex = 21
        '
        'CtlPrintButtons0
        '
        Me.CtlPrintButtons0.Location = New System.Drawing.Point(724, 39)
        Me.CtlPrintButtons0.Name = "CtlPrintButtons0"
        Me.CtlPrintButtons0.Size = New System.Drawing.Size(281, 34)
        Me.CtlPrintButtons0.TabIndex = 17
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
        Me.txtOrderDateTo0.Location = New System.Drawing.Point(512, 3)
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
        Me.txtOrderDateTo0.Size = New System.Drawing.Size(206, 22)
        Me.txtOrderDateTo0.TabIndex = 20
        Me.txtOrderDateTo0.TextFormat = ""
        Me.txtOrderDateTo0.TextMultiLine = False
        Me.txtOrderDateTo0.TextWidth = 200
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
        Me.txtOrderDateFrom0.LabelText = "变动日期："
        Me.txtOrderDateFrom0.LabelVisible = True
        Me.txtOrderDateFrom0.LabelWidth = 70
        Me.txtOrderDateFrom0.Location = New System.Drawing.Point(300, 3)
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
        Me.txtOrderDateFrom0.Size = New System.Drawing.Size(206, 22)
        Me.txtOrderDateFrom0.TabIndex = 19
        Me.txtOrderDateFrom0.TextFormat = ""
        Me.txtOrderDateFrom0.TextMultiLine = False
        Me.txtOrderDateFrom0.TextWidth = 200
        '
        'txtCardNo5
        '
        Me.txtCardNo5.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo5.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNo5.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo5.EditorLocked = False
        Me.txtCardNo5.EditorMultiLine = False
        Me.txtCardNo5.EditorText = ""
        Me.txtCardNo5.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo5.EditorValue = ""
        Me.txtCardNo5.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo5.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo5.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo5.LabelText = "会员卡号/姓名："
        Me.txtCardNo5.LabelVisible = True
        Me.txtCardNo5.LabelWidth = 130
        Me.txtCardNo5.Location = New System.Drawing.Point(3, 39)
        Me.txtCardNo5.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo5.MarkText = ""
        Me.txtCardNo5.MarkWidth = 9
        Me.txtCardNo5.MaxLength = 0
        Me.txtCardNo5.MaxValue = 0!
        Me.txtCardNo5.MinValue = 0!
        Me.txtCardNo5.Name = "txtCardNo5"
        Me.txtCardNo5.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo5.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo5.NoteLeftIndent = 2
        Me.txtCardNo5.NoteText = "Note"
        Me.txtCardNo5.NoteVisible = False
        Me.txtCardNo5.NoteWidth = 50
        Me.txtCardNo5.Size = New System.Drawing.Size(291, 22)
        Me.txtCardNo5.TabIndex = 23
        Me.txtCardNo5.TextFormat = ""
        Me.txtCardNo5.TextMultiLine = False
        Me.txtCardNo5.TextWidth = 200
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
        Me.txtShopID0.EditorValue = ""
        Me.txtShopID0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID0.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID0.LabelText = "店铺："
        Me.txtShopID0.LabelVisible = True
        Me.txtShopID0.LabelWidth = 70
        Me.txtShopID0.Location = New System.Drawing.Point(300, 39)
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
        Me.txtShopID0.Size = New System.Drawing.Size(206, 23)
        Me.txtShopID0.TabIndex = 20
        Me.txtShopID0.TextFormat = ""
        Me.txtShopID0.TextMultiLine = False
        Me.txtShopID0.TextWidth = 200
        '
        'CtlDateRange0
        '
        Me.CtlDateRange0.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.None
        Me.CtlDateRange0.CurMonthKey = 0
        Me.CtlDateRange0.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange0.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange0.Name = "CtlDateRange0"
        Me.CtlDateRange0.ShowItemToolTips = False
        Me.CtlDateRange0.Size = New System.Drawing.Size(297, 26)
        Me.CtlDateRange0.TabIndex = 24
        Me.CtlDateRange0.Text = "CtlDateRange1"
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 3
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.CtlDataNavigate0, 1, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 601)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(1009, 38)
        Me.TableLayoutPanel16.TabIndex = 22
        '
        'CtlDataNavigate0
        '
        Me.CtlDataNavigate0.CurPageIndex = 1
        Me.CtlDataNavigate0.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate0.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate0.HasDateRangeLtd = False
        Me.CtlDataNavigate0.Location = New System.Drawing.Point(247, 9)
        Me.CtlDataNavigate0.Name = "CtlDataNavigate0"
        Me.CtlDataNavigate0.PageRecCountVisible = True
        Me.CtlDataNavigate0.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate0.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grd1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel17)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1009, 639)
        Me.TabPage1.TabIndex = 7
        Me.TabPage1.Text = "储值提现统计"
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
        Me.grd1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd1.Size = New System.Drawing.Size(1009, 525)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 20
        Me.grd1.Zoom = 1.0!
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 4
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 293.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 294.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.CtlPrintButtons1, 3, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.txtCardNo1, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.txtOrderDateTo1, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtOrderDateFrom1, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtShopID1, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.CtlDateRange1, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(1009, 76)
        Me.TableLayoutPanel7.TabIndex = 21
        '
        'CtlPrintButtons1
        '
        Me.CtlPrintButtons1.Location = New System.Drawing.Point(718, 39)
        Me.CtlPrintButtons1.Name = "CtlPrintButtons1"
        Me.CtlPrintButtons1.Size = New System.Drawing.Size(281, 34)
        Me.CtlPrintButtons1.TabIndex = 17
        '
        'txtCardNo1
        '
        Me.txtCardNo1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNo1.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.EditorLocked = False
        Me.txtCardNo1.EditorMultiLine = False
        Me.txtCardNo1.EditorText = ""
        Me.txtCardNo1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo1.EditorValue = ""
        Me.txtCardNo1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo1.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.LabelText = "会员卡号/姓名："
        Me.txtCardNo1.LabelVisible = True
        Me.txtCardNo1.LabelWidth = 110
        Me.txtCardNo1.Location = New System.Drawing.Point(3, 39)
        Me.txtCardNo1.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo1.MarkText = ""
        Me.txtCardNo1.MarkWidth = 11
        Me.txtCardNo1.MaxLength = 0
        Me.txtCardNo1.MaxValue = 0!
        Me.txtCardNo1.MinValue = 0!
        Me.txtCardNo1.Name = "txtCardNo1"
        Me.txtCardNo1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo1.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo1.NoteLeftIndent = 2
        Me.txtCardNo1.NoteText = "Note"
        Me.txtCardNo1.NoteVisible = False
        Me.txtCardNo1.NoteWidth = 50
        Me.txtCardNo1.Size = New System.Drawing.Size(287, 22)
        Me.txtCardNo1.TabIndex = 22
        Me.txtCardNo1.TextFormat = ""
        Me.txtCardNo1.TextMultiLine = False
        Me.txtCardNo1.TextWidth = 200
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
        Me.txtOrderDateTo1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.LabelText = "至："
        Me.txtOrderDateTo1.LabelVisible = True
        Me.txtOrderDateTo1.LabelWidth = 70
        Me.txtOrderDateTo1.Location = New System.Drawing.Point(507, 3)
        Me.txtOrderDateTo1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo1.MarkText = ""
        Me.txtOrderDateTo1.MarkWidth = 11
        Me.txtOrderDateTo1.MaxLength = 0
        Me.txtOrderDateTo1.MaxValue = 0!
        Me.txtOrderDateTo1.MinValue = 0!
        Me.txtOrderDateTo1.Name = "txtOrderDateTo1"
        Me.txtOrderDateTo1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.NoteLeftIndent = 2
        Me.txtOrderDateTo1.NoteText = "Note"
        Me.txtOrderDateTo1.NoteVisible = False
        Me.txtOrderDateTo1.NoteWidth = 50
        Me.txtOrderDateTo1.Size = New System.Drawing.Size(205, 22)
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
        Me.txtOrderDateFrom1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.LabelText = "兑换日期："
        Me.txtOrderDateFrom1.LabelVisible = True
        Me.txtOrderDateFrom1.LabelWidth = 70
        Me.txtOrderDateFrom1.Location = New System.Drawing.Point(296, 3)
        Me.txtOrderDateFrom1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom1.MarkText = ""
        Me.txtOrderDateFrom1.MarkWidth = 11
        Me.txtOrderDateFrom1.MaxLength = 0
        Me.txtOrderDateFrom1.MaxValue = 0!
        Me.txtOrderDateFrom1.MinValue = 0!
        Me.txtOrderDateFrom1.Name = "txtOrderDateFrom1"
        Me.txtOrderDateFrom1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.NoteLeftIndent = 2
        Me.txtOrderDateFrom1.NoteText = "Note"
        Me.txtOrderDateFrom1.NoteVisible = False
        Me.txtOrderDateFrom1.NoteWidth = 50
        Me.txtOrderDateFrom1.Size = New System.Drawing.Size(205, 22)
        Me.txtOrderDateFrom1.TabIndex = 19
        Me.txtOrderDateFrom1.TextFormat = ""
        Me.txtOrderDateFrom1.TextMultiLine = False
        Me.txtOrderDateFrom1.TextWidth = 200
        '
        'txtShopID1
        '
        Me.txtShopID1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID1.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID1.EditorLocked = False
        Me.txtShopID1.EditorMultiLine = False
        Me.txtShopID1.EditorText = ""
        Me.txtShopID1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID1.EditorValue = ""
        Me.txtShopID1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID1.LabelText = "店铺："
        Me.txtShopID1.LabelVisible = True
        Me.txtShopID1.LabelWidth = 70
        Me.txtShopID1.Location = New System.Drawing.Point(296, 39)
        Me.txtShopID1.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID1.MarkText = ""
        Me.txtShopID1.MarkWidth = 11
        Me.txtShopID1.MaxLength = 0
        Me.txtShopID1.MaxValue = 0!
        Me.txtShopID1.MinValue = 0!
        Me.txtShopID1.Name = "txtShopID1"
        Me.txtShopID1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID1.NoteLeftIndent = 2
        Me.txtShopID1.NoteText = "Note"
        Me.txtShopID1.NoteVisible = False
        Me.txtShopID1.NoteWidth = 50
        Me.txtShopID1.Size = New System.Drawing.Size(205, 23)
        Me.txtShopID1.TabIndex = 21
        Me.txtShopID1.TextFormat = ""
        Me.txtShopID1.TextMultiLine = False
        Me.txtShopID1.TextWidth = 200
        '
        'CtlDateRange1
        '
        Me.CtlDateRange1.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.None
        Me.CtlDateRange1.CurMonthKey = 0
        Me.CtlDateRange1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange1.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange1.Name = "CtlDateRange1"
        Me.CtlDateRange1.ShowItemToolTips = False
        Me.CtlDateRange1.Size = New System.Drawing.Size(293, 26)
        Me.CtlDateRange1.TabIndex = 23
        Me.CtlDateRange1.Text = "CtlDateRange2"
        Me.CtlDateRange1.Visible = False
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 3
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(0, 601)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(1009, 38)
        Me.TableLayoutPanel17.TabIndex = 22
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(247, 9)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.PageRecCountVisible = True
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(721, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(287, 31)
        Me.Panel1.TabIndex = 26
        '
        'frmMemberExgMoneyRpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1017, 672)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmMemberExgMoneyRpt"
        Me.TabText = "积分提现报告"
        Me.Text = "积分提现报告"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents grd0 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlPrintButtons0 As VIPCardForms.CtlPrintButtons
    Friend WithEvents txtOrderDateTo0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateFrom0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo5 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel16 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate0 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlPrintButtons1 As VIPCardForms.CtlPrintButtons
    Friend WithEvents txtCardNo1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateFrom1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel17 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CtlDateRange0 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange1 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
End Class
