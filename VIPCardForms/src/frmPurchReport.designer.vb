Partial Class frmPurchReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.grd0 = New beldeLio.NetGrid
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate0 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange0 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.txtAdjustInShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons0 = New CtlPrintButtons
        Me.txtOrderNumber = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAdjustOutShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtQtyOrdered = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQtyOrderedOP = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grd1 = New beldeLio.NetGrid
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange1 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.CtlPrintButtons1 = New CtlPrintButtons
        Me.txtOrderNumber1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtVendorID1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtQtyOrdered1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQtyOrderedOP1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grd2 = New beldeLio.NetGrid
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate2 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange2 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.txtGroupBy2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons2 = New CtlPrintButtons
        Me.txtProductFrom2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtVendorID2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.grd3 = New beldeLio.NetGrid
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate3 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDateRange3 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange
        Me.txtGroupBy3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.CtlPrintButtons3 = New CtlPrintButtons
        Me.txtProductFrom3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtVendorID3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateTo3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDateFrom3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(84, 25)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1076, 628)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.grd0)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage0.Location = New System.Drawing.Point(4, 29)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(1)
        Me.TabPage0.Size = New System.Drawing.Size(1068, 595)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "产品调拨统计"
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
        Me.grd0.EditMode = CType(0, beldeLio.Enums.NetGridEditMode)
        Me.grd0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd0.GridID = "NetGrid2"
        Me.grd0.ImageList = Nothing
        Me.grd0.Location = New System.Drawing.Point(1, 77)
        Me.grd0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd0.Name = "grd0"
        Me.grd0.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd0.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd0.SelectionMode = CType(0, beldeLio.Enums.NetGridSelectionMode)
        Me.grd0.Size = New System.Drawing.Size(1066, 479)
        Me.grd0.StopValidateGrid = False
        Me.grd0.TabIndex = 14
        Me.grd0.Zoom = 1.0!
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.CtlDataNavigate0, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(1, 556)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(1066, 38)
        Me.TableLayoutPanel7.TabIndex = 13
        '
        'CtlDataNavigate0
        '
        Me.CtlDataNavigate0.CurPageIndex = 1
        Me.CtlDataNavigate0.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate0.Location = New System.Drawing.Point(275, 9)
        Me.CtlDataNavigate0.Name = "CtlDataNavigate0"
        Me.CtlDataNavigate0.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate0.TabIndex = 4
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 302.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 263.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.CtlDateRange0, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtAdjustInShopID, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CtlPrintButtons0, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderNumber, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtAdjustOutShopID, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel1, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateTo, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateFrom, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1066, 76)
        Me.TableLayoutPanel4.TabIndex = 18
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
        Me.CtlDateRange0.Text = "CtlDateRange1"
        '
        'txtAdjustInShopID
        '
        Me.txtAdjustInShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustInShopID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAdjustInShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustInShopID.EditorLocked = False
        Me.txtAdjustInShopID.EditorMultiLine = False
        Me.txtAdjustInShopID.EditorText = ""
        Me.txtAdjustInShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtAdjustInShopID.EditorValue = ""
        Me.txtAdjustInShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustInShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustInShopID.LabelText = "调入店铺："
        Me.txtAdjustInShopID.LabelVisible = True
        Me.txtAdjustInShopID.LabelWidth = 70
        Me.txtAdjustInShopID.Location = New System.Drawing.Point(555, 39)
        Me.txtAdjustInShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtAdjustInShopID.MarkText = ""
        Me.txtAdjustInShopID.MarkWidth = 9
        Me.txtAdjustInShopID.MaxLength = 0
        Me.txtAdjustInShopID.Name = "txtAdjustInShopID"
        Me.txtAdjustInShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustInShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustInShopID.NoteLeftIndent = 2
        Me.txtAdjustInShopID.NoteText = "Note"
        Me.txtAdjustInShopID.NoteVisible = False
        Me.txtAdjustInShopID.NoteWidth = 50
        Me.txtAdjustInShopID.Size = New System.Drawing.Size(244, 34)
        Me.txtAdjustInShopID.TabIndex = 20
        Me.txtAdjustInShopID.TextFormat = ""
        Me.txtAdjustInShopID.TextMultiLine = False
        Me.txtAdjustInShopID.TextWidth = 200
        '
        'CtlPrintButtons0
        '
        Me.CtlPrintButtons0.Location = New System.Drawing.Point(805, 39)
        Me.CtlPrintButtons0.Name = "CtlPrintButtons0"
        Me.CtlPrintButtons0.Size = New System.Drawing.Size(258, 34)
        Me.CtlPrintButtons0.TabIndex = 17
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderNumber.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.EditorLocked = False
        Me.txtOrderNumber.EditorMultiLine = False
        Me.txtOrderNumber.EditorText = ""
        Me.txtOrderNumber.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNumber.EditorValue = ""
        Me.txtOrderNumber.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.LabelText = "订单号："
        Me.txtOrderNumber.LabelVisible = True
        Me.txtOrderNumber.LabelWidth = 70
        Me.txtOrderNumber.Location = New System.Drawing.Point(3, 39)
        Me.txtOrderNumber.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNumber.MarkText = ""
        Me.txtOrderNumber.MarkWidth = 9
        Me.txtOrderNumber.MaxLength = 0
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.NoteLeftIndent = 2
        Me.txtOrderNumber.NoteText = "Note"
        Me.txtOrderNumber.NoteVisible = False
        Me.txtOrderNumber.NoteWidth = 50
        Me.txtOrderNumber.Size = New System.Drawing.Size(296, 34)
        Me.txtOrderNumber.TabIndex = 23
        Me.txtOrderNumber.TextFormat = ""
        Me.txtOrderNumber.TextMultiLine = False
        Me.txtOrderNumber.TextWidth = 200
        '
        'txtAdjustOutShopID
        '
        Me.txtAdjustOutShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustOutShopID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAdjustOutShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustOutShopID.EditorLocked = False
        Me.txtAdjustOutShopID.EditorMultiLine = False
        Me.txtAdjustOutShopID.EditorText = ""
        Me.txtAdjustOutShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtAdjustOutShopID.EditorValue = ""
        Me.txtAdjustOutShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustOutShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustOutShopID.LabelText = "调出店铺："
        Me.txtAdjustOutShopID.LabelVisible = True
        Me.txtAdjustOutShopID.LabelWidth = 70
        Me.txtAdjustOutShopID.Location = New System.Drawing.Point(305, 39)
        Me.txtAdjustOutShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtAdjustOutShopID.MarkText = ""
        Me.txtAdjustOutShopID.MarkWidth = 9
        Me.txtAdjustOutShopID.MaxLength = 0
        Me.txtAdjustOutShopID.Name = "txtAdjustOutShopID"
        Me.txtAdjustOutShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustOutShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustOutShopID.NoteLeftIndent = 2
        Me.txtAdjustOutShopID.NoteText = "Note"
        Me.txtAdjustOutShopID.NoteVisible = False
        Me.txtAdjustOutShopID.NoteWidth = 50
        Me.txtAdjustOutShopID.Size = New System.Drawing.Size(244, 34)
        Me.txtAdjustOutShopID.TabIndex = 24
        Me.txtAdjustOutShopID.TextFormat = ""
        Me.txtAdjustOutShopID.TextMultiLine = False
        Me.txtAdjustOutShopID.TextWidth = 200
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtQtyOrdered)
        Me.Panel1.Controls.Add(Me.txtQtyOrderedOP)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(803, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(262, 34)
        Me.Panel1.TabIndex = 25
        '
        'txtQtyOrdered
        '
        Me.txtQtyOrdered.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQtyOrdered.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQtyOrdered.EditorForeColor = System.Drawing.Color.Black
        Me.txtQtyOrdered.EditorLocked = False
        Me.txtQtyOrdered.EditorMultiLine = False
        Me.txtQtyOrdered.EditorText = ""
        Me.txtQtyOrdered.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQtyOrdered.EditorValue = ""
        Me.txtQtyOrdered.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrdered.LabelForeColor = System.Drawing.Color.Black
        Me.txtQtyOrdered.LabelText = "进货数量："
        Me.txtQtyOrdered.LabelVisible = False
        Me.txtQtyOrdered.LabelWidth = 70
        Me.txtQtyOrdered.Location = New System.Drawing.Point(178, 0)
        Me.txtQtyOrdered.MarkForeColor = System.Drawing.Color.Red
        Me.txtQtyOrdered.MarkText = ""
        Me.txtQtyOrdered.MarkWidth = 9
        Me.txtQtyOrdered.MaxLength = 0
        Me.txtQtyOrdered.Name = "txtQtyOrdered"
        Me.txtQtyOrdered.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrdered.NoteForeColor = System.Drawing.Color.Black
        Me.txtQtyOrdered.NoteLeftIndent = 2
        Me.txtQtyOrdered.NoteText = "Note"
        Me.txtQtyOrdered.NoteVisible = False
        Me.txtQtyOrdered.NoteWidth = 50
        Me.txtQtyOrdered.Size = New System.Drawing.Size(84, 34)
        Me.txtQtyOrdered.TabIndex = 27
        Me.txtQtyOrdered.TextFormat = ""
        Me.txtQtyOrdered.TextMultiLine = False
        Me.txtQtyOrdered.TextWidth = 200
        '
        'txtQtyOrderedOP
        '
        Me.txtQtyOrderedOP.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQtyOrderedOP.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtQtyOrderedOP.EditorForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedOP.EditorLocked = False
        Me.txtQtyOrderedOP.EditorMultiLine = False
        Me.txtQtyOrderedOP.EditorText = ""
        Me.txtQtyOrderedOP.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtQtyOrderedOP.EditorValue = ""
        Me.txtQtyOrderedOP.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrderedOP.LabelForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedOP.LabelText = "进货数量："
        Me.txtQtyOrderedOP.LabelVisible = True
        Me.txtQtyOrderedOP.LabelWidth = 70
        Me.txtQtyOrderedOP.Location = New System.Drawing.Point(0, 0)
        Me.txtQtyOrderedOP.MarkForeColor = System.Drawing.Color.Red
        Me.txtQtyOrderedOP.MarkText = ""
        Me.txtQtyOrderedOP.MarkWidth = 9
        Me.txtQtyOrderedOP.MaxLength = 0
        Me.txtQtyOrderedOP.Name = "txtQtyOrderedOP"
        Me.txtQtyOrderedOP.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrderedOP.NoteForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedOP.NoteLeftIndent = 2
        Me.txtQtyOrderedOP.NoteText = "Note"
        Me.txtQtyOrderedOP.NoteVisible = False
        Me.txtQtyOrderedOP.NoteWidth = 50
        Me.txtQtyOrderedOP.Size = New System.Drawing.Size(178, 34)
        Me.txtQtyOrderedOP.TabIndex = 26
        Me.txtQtyOrderedOP.TextFormat = ""
        Me.txtQtyOrderedOP.TextMultiLine = False
        Me.txtQtyOrderedOP.TextWidth = 200
        '
        'txtOrderDateTo
        '
        Me.txtOrderDateTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.EditorLocked = False
        Me.txtOrderDateTo.EditorMultiLine = False
        Me.txtOrderDateTo.EditorText = ""
        Me.txtOrderDateTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.LabelText = "至："
        Me.txtOrderDateTo.LabelVisible = True
        Me.txtOrderDateTo.LabelWidth = 70
        Me.txtOrderDateTo.Location = New System.Drawing.Point(555, 3)
        Me.txtOrderDateTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo.MarkText = ""
        Me.txtOrderDateTo.MarkWidth = 9
        Me.txtOrderDateTo.MaxLength = 0
        Me.txtOrderDateTo.Name = "txtOrderDateTo"
        Me.txtOrderDateTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.NoteLeftIndent = 2
        Me.txtOrderDateTo.NoteText = "Note"
        Me.txtOrderDateTo.NoteVisible = False
        Me.txtOrderDateTo.NoteWidth = 50
        Me.txtOrderDateTo.Size = New System.Drawing.Size(244, 30)
        Me.txtOrderDateTo.TabIndex = 20
        Me.txtOrderDateTo.TextFormat = ""
        Me.txtOrderDateTo.TextMultiLine = False
        Me.txtOrderDateTo.TextWidth = 200
        '
        'txtOrderDateFrom
        '
        Me.txtOrderDateFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.EditorLocked = False
        Me.txtOrderDateFrom.EditorMultiLine = False
        Me.txtOrderDateFrom.EditorText = ""
        Me.txtOrderDateFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.LabelText = "进货日期："
        Me.txtOrderDateFrom.LabelVisible = True
        Me.txtOrderDateFrom.LabelWidth = 70
        Me.txtOrderDateFrom.Location = New System.Drawing.Point(305, 3)
        Me.txtOrderDateFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom.MarkText = ""
        Me.txtOrderDateFrom.MarkWidth = 9
        Me.txtOrderDateFrom.MaxLength = 0
        Me.txtOrderDateFrom.Name = "txtOrderDateFrom"
        Me.txtOrderDateFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.NoteLeftIndent = 2
        Me.txtOrderDateFrom.NoteText = "Note"
        Me.txtOrderDateFrom.NoteVisible = False
        Me.txtOrderDateFrom.NoteWidth = 50
        Me.txtOrderDateFrom.Size = New System.Drawing.Size(244, 30)
        Me.txtOrderDateFrom.TabIndex = 19
        Me.txtOrderDateFrom.TextFormat = ""
        Me.txtOrderDateFrom.TextMultiLine = False
        Me.txtOrderDateFrom.TextWidth = 200
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grd1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1068, 595)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "进货流水统计"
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
        Me.grd1.EditMode = CType(0, beldeLio.Enums.NetGridEditMode)
        Me.grd1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd1.GridID = "NetGrid2"
        Me.grd1.ImageList = Nothing
        Me.grd1.Location = New System.Drawing.Point(0, 76)
        Me.grd1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = CType(0, beldeLio.Enums.NetGridSelectionMode)
        Me.grd1.Size = New System.Drawing.Size(1068, 481)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 17
        Me.grd1.Zoom = 1.0!
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 557)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1068, 38)
        Me.TableLayoutPanel1.TabIndex = 16
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(276, 9)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 303.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 261.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CtlDateRange1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.CtlPrintButtons1, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderNumber1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtVendorID1, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtShopID1, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderDateTo1, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtOrderDateFrom1, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1068, 76)
        Me.TableLayoutPanel3.TabIndex = 19
        '
        'CtlDateRange1
        '
        Me.CtlDateRange1.BackColor = System.Drawing.Color.White
        Me.CtlDateRange1.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.Today
        Me.CtlDateRange1.CurMonthKey = 0
        Me.CtlDateRange1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange1.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange1.Name = "CtlDateRange1"
        Me.CtlDateRange1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange1.ShowItemToolTips = False
        Me.CtlDateRange1.Size = New System.Drawing.Size(303, 26)
        Me.CtlDateRange1.TabIndex = 27
        Me.CtlDateRange1.Text = "CtlDateRange1"
        '
        'CtlPrintButtons1
        '
        Me.CtlPrintButtons1.Location = New System.Drawing.Point(810, 39)
        Me.CtlPrintButtons1.Name = "CtlPrintButtons1"
        Me.CtlPrintButtons1.Size = New System.Drawing.Size(255, 34)
        Me.CtlPrintButtons1.TabIndex = 17
        '
        'txtOrderNumber1
        '
        Me.txtOrderNumber1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNumber1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderNumber1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber1.EditorLocked = False
        Me.txtOrderNumber1.EditorMultiLine = False
        Me.txtOrderNumber1.EditorText = ""
        Me.txtOrderNumber1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNumber1.EditorValue = ""
        Me.txtOrderNumber1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber1.LabelText = "订单号："
        Me.txtOrderNumber1.LabelVisible = True
        Me.txtOrderNumber1.LabelWidth = 70
        Me.txtOrderNumber1.Location = New System.Drawing.Point(3, 39)
        Me.txtOrderNumber1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNumber1.MarkText = ""
        Me.txtOrderNumber1.MarkWidth = 9
        Me.txtOrderNumber1.MaxLength = 0
        Me.txtOrderNumber1.Name = "txtOrderNumber1"
        Me.txtOrderNumber1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber1.NoteLeftIndent = 2
        Me.txtOrderNumber1.NoteText = "Note"
        Me.txtOrderNumber1.NoteVisible = False
        Me.txtOrderNumber1.NoteWidth = 50
        Me.txtOrderNumber1.Size = New System.Drawing.Size(297, 34)
        Me.txtOrderNumber1.TabIndex = 23
        Me.txtOrderNumber1.TextFormat = ""
        Me.txtOrderNumber1.TextMultiLine = False
        Me.txtOrderNumber1.TextWidth = 200
        '
        'txtVendorID1
        '
        Me.txtVendorID1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtVendorID1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVendorID1.EditorForeColor = System.Drawing.Color.Black
        Me.txtVendorID1.EditorLocked = False
        Me.txtVendorID1.EditorMultiLine = False
        Me.txtVendorID1.EditorText = ""
        Me.txtVendorID1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtVendorID1.EditorValue = ""
        Me.txtVendorID1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID1.LabelForeColor = System.Drawing.Color.Black
        Me.txtVendorID1.LabelText = "供应商："
        Me.txtVendorID1.LabelVisible = True
        Me.txtVendorID1.LabelWidth = 70
        Me.txtVendorID1.Location = New System.Drawing.Point(558, 39)
        Me.txtVendorID1.MarkForeColor = System.Drawing.Color.Red
        Me.txtVendorID1.MarkText = ""
        Me.txtVendorID1.MarkWidth = 9
        Me.txtVendorID1.MaxLength = 0
        Me.txtVendorID1.Name = "txtVendorID1"
        Me.txtVendorID1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID1.NoteForeColor = System.Drawing.Color.Black
        Me.txtVendorID1.NoteLeftIndent = 2
        Me.txtVendorID1.NoteText = "Note"
        Me.txtVendorID1.NoteVisible = False
        Me.txtVendorID1.NoteWidth = 50
        Me.txtVendorID1.Size = New System.Drawing.Size(246, 34)
        Me.txtVendorID1.TabIndex = 21
        Me.txtVendorID1.TextFormat = ""
        Me.txtVendorID1.TextMultiLine = False
        Me.txtVendorID1.TextWidth = 200
        '
        'txtShopID1
        '
        Me.txtShopID1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID1.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID1.EditorLocked = False
        Me.txtShopID1.EditorMultiLine = False
        Me.txtShopID1.EditorText = ""
        Me.txtShopID1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID1.EditorValue = ""
        Me.txtShopID1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID1.LabelText = "店铺："
        Me.txtShopID1.LabelVisible = True
        Me.txtShopID1.LabelWidth = 70
        Me.txtShopID1.Location = New System.Drawing.Point(306, 39)
        Me.txtShopID1.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID1.MarkText = ""
        Me.txtShopID1.MarkWidth = 9
        Me.txtShopID1.MaxLength = 0
        Me.txtShopID1.Name = "txtShopID1"
        Me.txtShopID1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID1.NoteLeftIndent = 2
        Me.txtShopID1.NoteText = "Note"
        Me.txtShopID1.NoteVisible = False
        Me.txtShopID1.NoteWidth = 50
        Me.txtShopID1.Size = New System.Drawing.Size(246, 34)
        Me.txtShopID1.TabIndex = 20
        Me.txtShopID1.TextFormat = ""
        Me.txtShopID1.TextMultiLine = False
        Me.txtShopID1.TextWidth = 200
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtQtyOrdered1)
        Me.Panel2.Controls.Add(Me.txtQtyOrderedOP1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(808, 1)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(259, 34)
        Me.Panel2.TabIndex = 26
        '
        'txtQtyOrdered1
        '
        Me.txtQtyOrdered1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQtyOrdered1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQtyOrdered1.EditorForeColor = System.Drawing.Color.Black
        Me.txtQtyOrdered1.EditorLocked = False
        Me.txtQtyOrdered1.EditorMultiLine = False
        Me.txtQtyOrdered1.EditorText = ""
        Me.txtQtyOrdered1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQtyOrdered1.EditorValue = ""
        Me.txtQtyOrdered1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrdered1.LabelForeColor = System.Drawing.Color.Black
        Me.txtQtyOrdered1.LabelText = "进货数量："
        Me.txtQtyOrdered1.LabelVisible = False
        Me.txtQtyOrdered1.LabelWidth = 70
        Me.txtQtyOrdered1.Location = New System.Drawing.Point(176, 0)
        Me.txtQtyOrdered1.MarkForeColor = System.Drawing.Color.Red
        Me.txtQtyOrdered1.MarkText = ""
        Me.txtQtyOrdered1.MarkWidth = 9
        Me.txtQtyOrdered1.MaxLength = 0
        Me.txtQtyOrdered1.Name = "txtQtyOrdered1"
        Me.txtQtyOrdered1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrdered1.NoteForeColor = System.Drawing.Color.Black
        Me.txtQtyOrdered1.NoteLeftIndent = 2
        Me.txtQtyOrdered1.NoteText = "Note"
        Me.txtQtyOrdered1.NoteVisible = False
        Me.txtQtyOrdered1.NoteWidth = 50
        Me.txtQtyOrdered1.Size = New System.Drawing.Size(83, 34)
        Me.txtQtyOrdered1.TabIndex = 27
        Me.txtQtyOrdered1.TextFormat = ""
        Me.txtQtyOrdered1.TextMultiLine = False
        Me.txtQtyOrdered1.TextWidth = 200
        '
        'txtQtyOrderedOP1
        '
        Me.txtQtyOrderedOP1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQtyOrderedOP1.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtQtyOrderedOP1.EditorForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedOP1.EditorLocked = False
        Me.txtQtyOrderedOP1.EditorMultiLine = False
        Me.txtQtyOrderedOP1.EditorText = ""
        Me.txtQtyOrderedOP1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtQtyOrderedOP1.EditorValue = ""
        Me.txtQtyOrderedOP1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrderedOP1.LabelForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedOP1.LabelText = "进货数量："
        Me.txtQtyOrderedOP1.LabelVisible = True
        Me.txtQtyOrderedOP1.LabelWidth = 70
        Me.txtQtyOrderedOP1.Location = New System.Drawing.Point(0, 0)
        Me.txtQtyOrderedOP1.MarkForeColor = System.Drawing.Color.Red
        Me.txtQtyOrderedOP1.MarkText = ""
        Me.txtQtyOrderedOP1.MarkWidth = 9
        Me.txtQtyOrderedOP1.MaxLength = 0
        Me.txtQtyOrderedOP1.Name = "txtQtyOrderedOP1"
        Me.txtQtyOrderedOP1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyOrderedOP1.NoteForeColor = System.Drawing.Color.Black
        Me.txtQtyOrderedOP1.NoteLeftIndent = 2
        Me.txtQtyOrderedOP1.NoteText = "Note"
        Me.txtQtyOrderedOP1.NoteVisible = False
        Me.txtQtyOrderedOP1.NoteWidth = 50
        Me.txtQtyOrderedOP1.Size = New System.Drawing.Size(176, 34)
        Me.txtQtyOrderedOP1.TabIndex = 26
        Me.txtQtyOrderedOP1.TextFormat = ""
        Me.txtQtyOrderedOP1.TextMultiLine = False
        Me.txtQtyOrderedOP1.TextWidth = 200
        '
        'txtOrderDateTo1
        '
        Me.txtOrderDateTo1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.EditorLocked = False
        Me.txtOrderDateTo1.EditorMultiLine = False
        Me.txtOrderDateTo1.EditorText = ""
        Me.txtOrderDateTo1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo1.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.LabelText = "至："
        Me.txtOrderDateTo1.LabelVisible = True
        Me.txtOrderDateTo1.LabelWidth = 70
        Me.txtOrderDateTo1.Location = New System.Drawing.Point(558, 3)
        Me.txtOrderDateTo1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo1.MarkText = ""
        Me.txtOrderDateTo1.MarkWidth = 9
        Me.txtOrderDateTo1.MaxLength = 0
        Me.txtOrderDateTo1.Name = "txtOrderDateTo1"
        Me.txtOrderDateTo1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo1.NoteLeftIndent = 2
        Me.txtOrderDateTo1.NoteText = "Note"
        Me.txtOrderDateTo1.NoteVisible = False
        Me.txtOrderDateTo1.NoteWidth = 50
        Me.txtOrderDateTo1.Size = New System.Drawing.Size(232, 30)
        Me.txtOrderDateTo1.TabIndex = 20
        Me.txtOrderDateTo1.TextFormat = ""
        Me.txtOrderDateTo1.TextMultiLine = False
        Me.txtOrderDateTo1.TextWidth = 200
        '
        'txtOrderDateFrom1
        '
        Me.txtOrderDateFrom1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom1.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.EditorLocked = False
        Me.txtOrderDateFrom1.EditorMultiLine = False
        Me.txtOrderDateFrom1.EditorText = ""
        Me.txtOrderDateFrom1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom1.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.LabelText = "进货日期："
        Me.txtOrderDateFrom1.LabelVisible = True
        Me.txtOrderDateFrom1.LabelWidth = 70
        Me.txtOrderDateFrom1.Location = New System.Drawing.Point(306, 3)
        Me.txtOrderDateFrom1.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom1.MarkText = ""
        Me.txtOrderDateFrom1.MarkWidth = 9
        Me.txtOrderDateFrom1.MaxLength = 0
        Me.txtOrderDateFrom1.Name = "txtOrderDateFrom1"
        Me.txtOrderDateFrom1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom1.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom1.NoteLeftIndent = 2
        Me.txtOrderDateFrom1.NoteText = "Note"
        Me.txtOrderDateFrom1.NoteVisible = False
        Me.txtOrderDateFrom1.NoteWidth = 50
        Me.txtOrderDateFrom1.Size = New System.Drawing.Size(232, 30)
        Me.txtOrderDateFrom1.TabIndex = 19
        Me.txtOrderDateFrom1.TextFormat = ""
        Me.txtOrderDateFrom1.TextMultiLine = False
        Me.txtOrderDateFrom1.TextWidth = 200
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grd2)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1068, 595)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "产品进货统计"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'grd2
        '
        Me.grd2.AllowDrop = True
        Me.grd2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd2.CurrentColumnIndex = -1
        Me.grd2.CurrentRowIndex = -1
        Me.grd2.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd2.EditMode = CType(0, beldeLio.Enums.NetGridEditMode)
        Me.grd2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd2.GridID = "NetGrid2"
        Me.grd2.ImageList = Nothing
        Me.grd2.Location = New System.Drawing.Point(0, 76)
        Me.grd2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = CType(0, beldeLio.Enums.NetGridSelectionMode)
        Me.grd2.Size = New System.Drawing.Size(1068, 481)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 17
        Me.grd2.Zoom = 1.0!
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate2, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 557)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1068, 38)
        Me.TableLayoutPanel2.TabIndex = 16
        Me.TableLayoutPanel2.Visible = False
        '
        'CtlDataNavigate2
        '
        Me.CtlDataNavigate2.CurPageIndex = 1
        Me.CtlDataNavigate2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate2.Location = New System.Drawing.Point(276, 9)
        Me.CtlDataNavigate2.Name = "CtlDataNavigate2"
        Me.CtlDataNavigate2.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate2.TabIndex = 4
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 305.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 265.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.CtlDateRange2, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtGroupBy2, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.CtlPrintButtons2, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtProductFrom2, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtVendorID2, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtShopID2, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtOrderDateTo2, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtOrderDateFrom2, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1068, 76)
        Me.TableLayoutPanel5.TabIndex = 19
        '
        'CtlDateRange2
        '
        Me.CtlDateRange2.BackColor = System.Drawing.Color.White
        Me.CtlDateRange2.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.Today
        Me.CtlDateRange2.CurMonthKey = 0
        Me.CtlDateRange2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange2.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange2.Name = "CtlDateRange2"
        Me.CtlDateRange2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange2.ShowItemToolTips = False
        Me.CtlDateRange2.Size = New System.Drawing.Size(305, 26)
        Me.CtlDateRange2.TabIndex = 27
        Me.CtlDateRange2.Text = "CtlDateRange1"
        '
        'txtGroupBy2
        '
        Me.txtGroupBy2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGroupBy2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupBy2.EditorForeColor = System.Drawing.Color.Black
        Me.txtGroupBy2.EditorLocked = False
        Me.txtGroupBy2.EditorMultiLine = False
        Me.txtGroupBy2.EditorText = ""
        Me.txtGroupBy2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGroupBy2.EditorValue = ""
        Me.txtGroupBy2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy2.LabelForeColor = System.Drawing.Color.Black
        Me.txtGroupBy2.LabelText = "分组类型："
        Me.txtGroupBy2.LabelVisible = True
        Me.txtGroupBy2.LabelWidth = 70
        Me.txtGroupBy2.Location = New System.Drawing.Point(806, 3)
        Me.txtGroupBy2.MarkForeColor = System.Drawing.Color.Red
        Me.txtGroupBy2.MarkText = ""
        Me.txtGroupBy2.MarkWidth = 9
        Me.txtGroupBy2.MaxLength = 0
        Me.txtGroupBy2.Name = "txtGroupBy2"
        Me.txtGroupBy2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy2.NoteForeColor = System.Drawing.Color.Black
        Me.txtGroupBy2.NoteLeftIndent = 2
        Me.txtGroupBy2.NoteText = "Note"
        Me.txtGroupBy2.NoteVisible = False
        Me.txtGroupBy2.NoteWidth = 50
        Me.txtGroupBy2.Size = New System.Drawing.Size(259, 30)
        Me.txtGroupBy2.TabIndex = 24
        Me.txtGroupBy2.TextFormat = ""
        Me.txtGroupBy2.TextMultiLine = False
        Me.txtGroupBy2.TextWidth = 200
        '
        'CtlPrintButtons2
        '
        Me.CtlPrintButtons2.Location = New System.Drawing.Point(806, 39)
        Me.CtlPrintButtons2.Name = "CtlPrintButtons2"
        Me.CtlPrintButtons2.Size = New System.Drawing.Size(259, 34)
        Me.CtlPrintButtons2.TabIndex = 17
        '
        'txtProductFrom2
        '
        Me.txtProductFrom2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductFrom2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProductFrom2.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductFrom2.EditorLocked = False
        Me.txtProductFrom2.EditorMultiLine = False
        Me.txtProductFrom2.EditorText = ""
        Me.txtProductFrom2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductFrom2.EditorValue = ""
        Me.txtProductFrom2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom2.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductFrom2.LabelText = "产品编码/名称："
        Me.txtProductFrom2.LabelVisible = True
        Me.txtProductFrom2.LabelWidth = 120
        Me.txtProductFrom2.Location = New System.Drawing.Point(3, 39)
        Me.txtProductFrom2.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductFrom2.MarkText = ""
        Me.txtProductFrom2.MarkWidth = 9
        Me.txtProductFrom2.MaxLength = 0
        Me.txtProductFrom2.Name = "txtProductFrom2"
        Me.txtProductFrom2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom2.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductFrom2.NoteLeftIndent = 2
        Me.txtProductFrom2.NoteText = "Note"
        Me.txtProductFrom2.NoteVisible = False
        Me.txtProductFrom2.NoteWidth = 50
        Me.txtProductFrom2.Size = New System.Drawing.Size(299, 34)
        Me.txtProductFrom2.TabIndex = 22
        Me.txtProductFrom2.TextFormat = ""
        Me.txtProductFrom2.TextMultiLine = False
        Me.txtProductFrom2.TextWidth = 200
        '
        'txtVendorID2
        '
        Me.txtVendorID2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtVendorID2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVendorID2.EditorForeColor = System.Drawing.Color.Black
        Me.txtVendorID2.EditorLocked = False
        Me.txtVendorID2.EditorMultiLine = False
        Me.txtVendorID2.EditorText = ""
        Me.txtVendorID2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtVendorID2.EditorValue = ""
        Me.txtVendorID2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID2.LabelForeColor = System.Drawing.Color.Black
        Me.txtVendorID2.LabelText = "供应商："
        Me.txtVendorID2.LabelVisible = True
        Me.txtVendorID2.LabelWidth = 70
        Me.txtVendorID2.Location = New System.Drawing.Point(557, 39)
        Me.txtVendorID2.MarkForeColor = System.Drawing.Color.Red
        Me.txtVendorID2.MarkText = ""
        Me.txtVendorID2.MarkWidth = 9
        Me.txtVendorID2.MaxLength = 0
        Me.txtVendorID2.Name = "txtVendorID2"
        Me.txtVendorID2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID2.NoteForeColor = System.Drawing.Color.Black
        Me.txtVendorID2.NoteLeftIndent = 2
        Me.txtVendorID2.NoteText = "Note"
        Me.txtVendorID2.NoteVisible = False
        Me.txtVendorID2.NoteWidth = 50
        Me.txtVendorID2.Size = New System.Drawing.Size(243, 34)
        Me.txtVendorID2.TabIndex = 21
        Me.txtVendorID2.TextFormat = ""
        Me.txtVendorID2.TextMultiLine = False
        Me.txtVendorID2.TextWidth = 200
        '
        'txtShopID2
        '
        Me.txtShopID2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID2.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID2.EditorLocked = False
        Me.txtShopID2.EditorMultiLine = False
        Me.txtShopID2.EditorText = ""
        Me.txtShopID2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID2.EditorValue = ""
        Me.txtShopID2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID2.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID2.LabelText = "店铺："
        Me.txtShopID2.LabelVisible = True
        Me.txtShopID2.LabelWidth = 70
        Me.txtShopID2.Location = New System.Drawing.Point(308, 39)
        Me.txtShopID2.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID2.MarkText = ""
        Me.txtShopID2.MarkWidth = 9
        Me.txtShopID2.MaxLength = 0
        Me.txtShopID2.Name = "txtShopID2"
        Me.txtShopID2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID2.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID2.NoteLeftIndent = 2
        Me.txtShopID2.NoteText = "Note"
        Me.txtShopID2.NoteVisible = False
        Me.txtShopID2.NoteWidth = 50
        Me.txtShopID2.Size = New System.Drawing.Size(243, 34)
        Me.txtShopID2.TabIndex = 20
        Me.txtShopID2.TextFormat = ""
        Me.txtShopID2.TextMultiLine = False
        Me.txtShopID2.TextWidth = 200
        '
        'txtOrderDateTo2
        '
        Me.txtOrderDateTo2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo2.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo2.EditorLocked = False
        Me.txtOrderDateTo2.EditorMultiLine = False
        Me.txtOrderDateTo2.EditorText = ""
        Me.txtOrderDateTo2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo2.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo2.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo2.LabelText = "至："
        Me.txtOrderDateTo2.LabelVisible = True
        Me.txtOrderDateTo2.LabelWidth = 70
        Me.txtOrderDateTo2.Location = New System.Drawing.Point(557, 3)
        Me.txtOrderDateTo2.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo2.MarkText = ""
        Me.txtOrderDateTo2.MarkWidth = 9
        Me.txtOrderDateTo2.MaxLength = 0
        Me.txtOrderDateTo2.Name = "txtOrderDateTo2"
        Me.txtOrderDateTo2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo2.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo2.NoteLeftIndent = 2
        Me.txtOrderDateTo2.NoteText = "Note"
        Me.txtOrderDateTo2.NoteVisible = False
        Me.txtOrderDateTo2.NoteWidth = 50
        Me.txtOrderDateTo2.Size = New System.Drawing.Size(243, 30)
        Me.txtOrderDateTo2.TabIndex = 20
        Me.txtOrderDateTo2.TextFormat = ""
        Me.txtOrderDateTo2.TextMultiLine = False
        Me.txtOrderDateTo2.TextWidth = 200
        '
        'txtOrderDateFrom2
        '
        Me.txtOrderDateFrom2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom2.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom2.EditorLocked = False
        Me.txtOrderDateFrom2.EditorMultiLine = False
        Me.txtOrderDateFrom2.EditorText = ""
        Me.txtOrderDateFrom2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom2.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom2.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom2.LabelText = "进货日期："
        Me.txtOrderDateFrom2.LabelVisible = True
        Me.txtOrderDateFrom2.LabelWidth = 70
        Me.txtOrderDateFrom2.Location = New System.Drawing.Point(308, 3)
        Me.txtOrderDateFrom2.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom2.MarkText = ""
        Me.txtOrderDateFrom2.MarkWidth = 9
        Me.txtOrderDateFrom2.MaxLength = 0
        Me.txtOrderDateFrom2.Name = "txtOrderDateFrom2"
        Me.txtOrderDateFrom2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom2.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom2.NoteLeftIndent = 2
        Me.txtOrderDateFrom2.NoteText = "Note"
        Me.txtOrderDateFrom2.NoteVisible = False
        Me.txtOrderDateFrom2.NoteWidth = 50
        Me.txtOrderDateFrom2.Size = New System.Drawing.Size(243, 30)
        Me.txtOrderDateFrom2.TabIndex = 19
        Me.txtOrderDateFrom2.TextFormat = ""
        Me.txtOrderDateFrom2.TextMultiLine = False
        Me.txtOrderDateFrom2.TextWidth = 200
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.grd3)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel13)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel14)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1068, 595)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "产品进货按月统计"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'grd3
        '
        Me.grd3.AllowDrop = True
        Me.grd3.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd3.CurrentColumnIndex = -1
        Me.grd3.CurrentRowIndex = -1
        Me.grd3.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd3.EditMode = CType(0, beldeLio.Enums.NetGridEditMode)
        Me.grd3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd3.GridID = "NetGrid2"
        Me.grd3.ImageList = Nothing
        Me.grd3.Location = New System.Drawing.Point(0, 76)
        Me.grd3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd3.Name = "grd3"
        Me.grd3.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd3.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd3.SelectionMode = CType(0, beldeLio.Enums.NetGridSelectionMode)
        Me.grd3.Size = New System.Drawing.Size(1068, 481)
        Me.grd3.StopValidateGrid = False
        Me.grd3.TabIndex = 21
        Me.grd3.Zoom = 1.0!
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 3
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.CtlDataNavigate3, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 557)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(1068, 38)
        Me.TableLayoutPanel13.TabIndex = 20
        Me.TableLayoutPanel13.Visible = False
        '
        'CtlDataNavigate3
        '
        Me.CtlDataNavigate3.CurPageIndex = 1
        Me.CtlDataNavigate3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate3.Location = New System.Drawing.Point(276, 9)
        Me.CtlDataNavigate3.Name = "CtlDataNavigate3"
        Me.CtlDataNavigate3.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate3.TabIndex = 4
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 4
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 307.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 261.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.CtlDateRange3, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtGroupBy3, 3, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.CtlPrintButtons3, 3, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.txtProductFrom3, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.txtVendorID3, 2, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.txtShopID3, 1, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.txtOrderDateTo3, 2, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtOrderDateFrom3, 1, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 2
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(1068, 76)
        Me.TableLayoutPanel14.TabIndex = 22
        '
        'CtlDateRange3
        '
        Me.CtlDateRange3.BackColor = System.Drawing.Color.White
        Me.CtlDateRange3.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.Today
        Me.CtlDateRange3.CurMonthKey = 0
        Me.CtlDateRange3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange3.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange3.Name = "CtlDateRange3"
        Me.CtlDateRange3.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange3.ShowItemToolTips = False
        Me.CtlDateRange3.Size = New System.Drawing.Size(307, 26)
        Me.CtlDateRange3.TabIndex = 27
        Me.CtlDateRange3.Text = "CtlDateRange1"
        '
        'txtGroupBy3
        '
        Me.txtGroupBy3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGroupBy3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGroupBy3.EditorForeColor = System.Drawing.Color.Black
        Me.txtGroupBy3.EditorLocked = False
        Me.txtGroupBy3.EditorMultiLine = False
        Me.txtGroupBy3.EditorText = ""
        Me.txtGroupBy3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGroupBy3.EditorValue = ""
        Me.txtGroupBy3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy3.LabelForeColor = System.Drawing.Color.Black
        Me.txtGroupBy3.LabelText = "分组类型："
        Me.txtGroupBy3.LabelVisible = True
        Me.txtGroupBy3.LabelWidth = 70
        Me.txtGroupBy3.Location = New System.Drawing.Point(810, 3)
        Me.txtGroupBy3.MarkForeColor = System.Drawing.Color.Red
        Me.txtGroupBy3.MarkText = ""
        Me.txtGroupBy3.MarkWidth = 9
        Me.txtGroupBy3.MaxLength = 0
        Me.txtGroupBy3.Name = "txtGroupBy3"
        Me.txtGroupBy3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGroupBy3.NoteForeColor = System.Drawing.Color.Black
        Me.txtGroupBy3.NoteLeftIndent = 2
        Me.txtGroupBy3.NoteText = "Note"
        Me.txtGroupBy3.NoteVisible = False
        Me.txtGroupBy3.NoteWidth = 50
        Me.txtGroupBy3.Size = New System.Drawing.Size(255, 30)
        Me.txtGroupBy3.TabIndex = 24
        Me.txtGroupBy3.TextFormat = ""
        Me.txtGroupBy3.TextMultiLine = False
        Me.txtGroupBy3.TextWidth = 200
        '
        'CtlPrintButtons3
        '
        Me.CtlPrintButtons3.Location = New System.Drawing.Point(810, 39)
        Me.CtlPrintButtons3.Name = "CtlPrintButtons3"
        Me.CtlPrintButtons3.Size = New System.Drawing.Size(255, 34)
        Me.CtlPrintButtons3.TabIndex = 17
        '
        'txtProductFrom3
        '
        Me.txtProductFrom3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductFrom3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProductFrom3.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductFrom3.EditorLocked = False
        Me.txtProductFrom3.EditorMultiLine = False
        Me.txtProductFrom3.EditorText = ""
        Me.txtProductFrom3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductFrom3.EditorValue = ""
        Me.txtProductFrom3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom3.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductFrom3.LabelText = "产品编码/名称："
        Me.txtProductFrom3.LabelVisible = True
        Me.txtProductFrom3.LabelWidth = 120
        Me.txtProductFrom3.Location = New System.Drawing.Point(3, 39)
        Me.txtProductFrom3.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductFrom3.MarkText = ""
        Me.txtProductFrom3.MarkWidth = 9
        Me.txtProductFrom3.MaxLength = 0
        Me.txtProductFrom3.Name = "txtProductFrom3"
        Me.txtProductFrom3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductFrom3.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductFrom3.NoteLeftIndent = 2
        Me.txtProductFrom3.NoteText = "Note"
        Me.txtProductFrom3.NoteVisible = False
        Me.txtProductFrom3.NoteWidth = 50
        Me.txtProductFrom3.Size = New System.Drawing.Size(301, 34)
        Me.txtProductFrom3.TabIndex = 22
        Me.txtProductFrom3.TextFormat = ""
        Me.txtProductFrom3.TextMultiLine = False
        Me.txtProductFrom3.TextWidth = 200
        '
        'txtVendorID3
        '
        Me.txtVendorID3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtVendorID3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVendorID3.EditorForeColor = System.Drawing.Color.Black
        Me.txtVendorID3.EditorLocked = False
        Me.txtVendorID3.EditorMultiLine = False
        Me.txtVendorID3.EditorText = ""
        Me.txtVendorID3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtVendorID3.EditorValue = ""
        Me.txtVendorID3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID3.LabelForeColor = System.Drawing.Color.Black
        Me.txtVendorID3.LabelText = "供应商："
        Me.txtVendorID3.LabelVisible = True
        Me.txtVendorID3.LabelWidth = 70
        Me.txtVendorID3.Location = New System.Drawing.Point(560, 39)
        Me.txtVendorID3.MarkForeColor = System.Drawing.Color.Red
        Me.txtVendorID3.MarkText = ""
        Me.txtVendorID3.MarkWidth = 9
        Me.txtVendorID3.MaxLength = 0
        Me.txtVendorID3.Name = "txtVendorID3"
        Me.txtVendorID3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID3.NoteForeColor = System.Drawing.Color.Black
        Me.txtVendorID3.NoteLeftIndent = 2
        Me.txtVendorID3.NoteText = "Note"
        Me.txtVendorID3.NoteVisible = False
        Me.txtVendorID3.NoteWidth = 50
        Me.txtVendorID3.Size = New System.Drawing.Size(244, 34)
        Me.txtVendorID3.TabIndex = 21
        Me.txtVendorID3.TextFormat = ""
        Me.txtVendorID3.TextMultiLine = False
        Me.txtVendorID3.TextWidth = 200
        '
        'txtShopID3
        '
        Me.txtShopID3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID3.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID3.EditorLocked = False
        Me.txtShopID3.EditorMultiLine = False
        Me.txtShopID3.EditorText = ""
        Me.txtShopID3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID3.EditorValue = ""
        Me.txtShopID3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID3.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID3.LabelText = "店铺："
        Me.txtShopID3.LabelVisible = True
        Me.txtShopID3.LabelWidth = 70
        Me.txtShopID3.Location = New System.Drawing.Point(310, 39)
        Me.txtShopID3.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID3.MarkText = ""
        Me.txtShopID3.MarkWidth = 9
        Me.txtShopID3.MaxLength = 0
        Me.txtShopID3.Name = "txtShopID3"
        Me.txtShopID3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID3.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID3.NoteLeftIndent = 2
        Me.txtShopID3.NoteText = "Note"
        Me.txtShopID3.NoteVisible = False
        Me.txtShopID3.NoteWidth = 50
        Me.txtShopID3.Size = New System.Drawing.Size(244, 34)
        Me.txtShopID3.TabIndex = 20
        Me.txtShopID3.TextFormat = ""
        Me.txtShopID3.TextMultiLine = False
        Me.txtShopID3.TextWidth = 200
        '
        'txtOrderDateTo3
        '
        Me.txtOrderDateTo3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo3.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo3.EditorLocked = False
        Me.txtOrderDateTo3.EditorMultiLine = False
        Me.txtOrderDateTo3.EditorText = ""
        Me.txtOrderDateTo3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo3.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo3.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo3.LabelText = "至："
        Me.txtOrderDateTo3.LabelVisible = True
        Me.txtOrderDateTo3.LabelWidth = 70
        Me.txtOrderDateTo3.Location = New System.Drawing.Point(560, 3)
        Me.txtOrderDateTo3.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo3.MarkText = ""
        Me.txtOrderDateTo3.MarkWidth = 9
        Me.txtOrderDateTo3.MaxLength = 0
        Me.txtOrderDateTo3.Name = "txtOrderDateTo3"
        Me.txtOrderDateTo3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo3.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo3.NoteLeftIndent = 2
        Me.txtOrderDateTo3.NoteText = "Note"
        Me.txtOrderDateTo3.NoteVisible = False
        Me.txtOrderDateTo3.NoteWidth = 50
        Me.txtOrderDateTo3.Size = New System.Drawing.Size(244, 30)
        Me.txtOrderDateTo3.TabIndex = 20
        Me.txtOrderDateTo3.TextFormat = ""
        Me.txtOrderDateTo3.TextMultiLine = False
        Me.txtOrderDateTo3.TextWidth = 200
        '
        'txtOrderDateFrom3
        '
        Me.txtOrderDateFrom3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom3.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom3.EditorLocked = False
        Me.txtOrderDateFrom3.EditorMultiLine = False
        Me.txtOrderDateFrom3.EditorText = ""
        Me.txtOrderDateFrom3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom3.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom3.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom3.LabelText = "进货日期："
        Me.txtOrderDateFrom3.LabelVisible = True
        Me.txtOrderDateFrom3.LabelWidth = 70
        Me.txtOrderDateFrom3.Location = New System.Drawing.Point(310, 3)
        Me.txtOrderDateFrom3.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom3.MarkText = ""
        Me.txtOrderDateFrom3.MarkWidth = 9
        Me.txtOrderDateFrom3.MaxLength = 0
        Me.txtOrderDateFrom3.Name = "txtOrderDateFrom3"
        Me.txtOrderDateFrom3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom3.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom3.NoteLeftIndent = 2
        Me.txtOrderDateFrom3.NoteText = "Note"
        Me.txtOrderDateFrom3.NoteVisible = False
        Me.txtOrderDateFrom3.NoteWidth = 50
        Me.txtOrderDateFrom3.Size = New System.Drawing.Size(244, 30)
        Me.txtOrderDateFrom3.TabIndex = 19
        Me.txtOrderDateFrom3.TextFormat = ""
        Me.txtOrderDateFrom3.TextMultiLine = False
        Me.txtOrderDateFrom3.TextWidth = 200
        '
        'frmPurchReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 628)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmPurchReport"
        Me.TabText = "产品进货报表"
        Me.Text = "产品进货报表"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
