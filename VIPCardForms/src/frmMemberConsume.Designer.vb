<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberConsume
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
    '可以使用窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tvLeft = New System.Windows.Forms.TreeView()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtTotalAmountDiscount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtTotalScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.lblWholeOrderRule = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdDetail = New beldeLio.NetGrid()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAddProduct = New System.Windows.Forms.Button()
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnUndoSuspend = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnClearForm = New System.Windows.Forms.Button()
        Me.btnSuspend = New System.Windows.Forms.Button()
        Me.btnGetCard = New System.Windows.Forms.Button()
        Me.btnCheckOut = New System.Windows.Forms.Button()
        Me.btnOpenMoneyBox = New System.Windows.Forms.Button()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox()
        Me.txtMemberSex = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.tblRightBig = New System.Windows.Forms.TableLayoutPanel()
        Me.tblLeft = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.KList = New lbDataAccessHelper.lbnDataAccess.KPopList()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CtlSearch1 = New lbDataAccessHelper.lbnDataAccess.CtlSearch()
        Me.CtlMemberInfo1 = New VIPCardForms.CtlMemberInfo()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.tblRightBig.SuspendLayout()
        Me.tblLeft.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvLeft
        '
        Me.tvLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLeft.Location = New System.Drawing.Point(4, 33)
        Me.tvLeft.Margin = New System.Windows.Forms.Padding(4, 3, 1, 3)
        Me.tvLeft.Name = "tvLeft"
        Me.tvLeft.Size = New System.Drawing.Size(202, 662)
        Me.tvLeft.TabIndex = 17
        Me.tvLeft.TabStop = False
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAutoPrint.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoPrint.Location = New System.Drawing.Point(103, 3)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(120, 24)
        Me.chkAutoPrint.TabIndex = 4
        Me.chkAutoPrint.Text = "自动打印小票"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CtlMemberInfo1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.grdDetail, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 3)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(932, 602)
        Me.TableLayoutPanel3.TabIndex = 14
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 99.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 472.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtTotalAmountDiscount, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtTotalScoreQty, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblWholeOrderRule, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(1, 566)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(930, 35)
        Me.TableLayoutPanel4.TabIndex = 15
        '
        'txtTotalAmountDiscount
        '
        Me.txtTotalAmountDiscount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTotalAmountDiscount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTotalAmountDiscount.ColumnSepWidth = CType(1, Byte)
        Me.txtTotalAmountDiscount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTotalAmountDiscount.EditorAutoSize = True
        Me.txtTotalAmountDiscount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalAmountDiscount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalAmountDiscount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalAmountDiscount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalAmountDiscount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.EditorForeColor = System.Drawing.Color.Red
        Me.txtTotalAmountDiscount.EditorLocked = True
        Me.txtTotalAmountDiscount.EditorMultiLine = False
        Me.txtTotalAmountDiscount.EditorText = ""
        Me.txtTotalAmountDiscount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTotalAmountDiscount.EditorValue = ""
        Me.txtTotalAmountDiscount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTotalAmountDiscount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmountDiscount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmountDiscount.LabelForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.LabelText = "总金额"
        Me.txtTotalAmountDiscount.LabelVisible = True
        Me.txtTotalAmountDiscount.LabelWidth = 60
        Me.txtTotalAmountDiscount.Location = New System.Drawing.Point(104, 4)
        Me.txtTotalAmountDiscount.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtTotalAmountDiscount.MarkForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.MarkText = ""
        Me.txtTotalAmountDiscount.MarkWidth = 14
        Me.txtTotalAmountDiscount.MaxLength = 0
        Me.txtTotalAmountDiscount.MaxValue = 0!
        Me.txtTotalAmountDiscount.MinValue = 0!
        Me.txtTotalAmountDiscount.Name = "txtTotalAmountDiscount"
        Me.txtTotalAmountDiscount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmountDiscount.NoteForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.NoteLeftIndent = 2
        Me.txtTotalAmountDiscount.NoteText = ""
        Me.txtTotalAmountDiscount.NoteVisible = False
        Me.txtTotalAmountDiscount.NoteWidth = 50
        Me.txtTotalAmountDiscount.Size = New System.Drawing.Size(200, 25)
        Me.txtTotalAmountDiscount.TabIndex = 1
        Me.txtTotalAmountDiscount.TabStop = False
        Me.txtTotalAmountDiscount.TextFormat = ""
        Me.txtTotalAmountDiscount.TextMultiLine = False
        Me.txtTotalAmountDiscount.TextWidth = 100
        '
        'txtTotalScoreQty
        '
        Me.txtTotalScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTotalScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTotalScoreQty.ColumnSepWidth = CType(1, Byte)
        Me.txtTotalScoreQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTotalScoreQty.EditorAutoSize = True
        Me.txtTotalScoreQty.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalScoreQty.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTotalScoreQty.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalScoreQty.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalScoreQty.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTotalScoreQty.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalScoreQty.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTotalScoreQty.EditorForeColor = System.Drawing.Color.Red
        Me.txtTotalScoreQty.EditorLocked = True
        Me.txtTotalScoreQty.EditorMultiLine = False
        Me.txtTotalScoreQty.EditorText = ""
        Me.txtTotalScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTotalScoreQty.EditorValue = ""
        Me.txtTotalScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTotalScoreQty.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalScoreQty.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTotalScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtTotalScoreQty.LabelText = "总积分"
        Me.txtTotalScoreQty.LabelVisible = True
        Me.txtTotalScoreQty.LabelWidth = 60
        Me.txtTotalScoreQty.Location = New System.Drawing.Point(314, 4)
        Me.txtTotalScoreQty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtTotalScoreQty.MarkForeColor = System.Drawing.Color.Black
        Me.txtTotalScoreQty.MarkText = ""
        Me.txtTotalScoreQty.MarkWidth = 14
        Me.txtTotalScoreQty.MaxLength = 0
        Me.txtTotalScoreQty.MaxValue = 0!
        Me.txtTotalScoreQty.MinValue = 0!
        Me.txtTotalScoreQty.Name = "txtTotalScoreQty"
        Me.txtTotalScoreQty.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTotalScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtTotalScoreQty.NoteLeftIndent = 2
        Me.txtTotalScoreQty.NoteText = ""
        Me.txtTotalScoreQty.NoteVisible = False
        Me.txtTotalScoreQty.NoteWidth = 50
        Me.txtTotalScoreQty.Size = New System.Drawing.Size(200, 25)
        Me.txtTotalScoreQty.TabIndex = 2
        Me.txtTotalScoreQty.TabStop = False
        Me.txtTotalScoreQty.TextFormat = ""
        Me.txtTotalScoreQty.TextMultiLine = False
        Me.txtTotalScoreQty.TextWidth = 100
        '
        'lblWholeOrderRule
        '
        Me.lblWholeOrderRule.AutoSize = True
        Me.lblWholeOrderRule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWholeOrderRule.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWholeOrderRule.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWholeOrderRule.Location = New System.Drawing.Point(520, 9)
        Me.lblWholeOrderRule.Margin = New System.Windows.Forms.Padding(1, 9, 4, 1)
        Me.lblWholeOrderRule.Name = "lblWholeOrderRule"
        Me.lblWholeOrderRule.Size = New System.Drawing.Size(467, 25)
        Me.lblWholeOrderRule.TabIndex = 4
        Me.lblWholeOrderRule.Text = "整单规则："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(1, 9)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1, 9, 4, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "销售总计："
        '
        'grdDetail
        '
        Me.grdDetail.AllowDrop = True
        Me.grdDetail.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdDetail.CurrentColumnIndex = -1
        Me.grdDetail.CurrentRowIndex = -1
        Me.grdDetail.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdDetail.EnableTreeView = False
        Me.grdDetail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDetail.GridID = "NetGrid2"
        Me.grdDetail.ImageList = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(1, 114)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grdDetail.ShowTreeLines = False
        Me.grdDetail.ShowTreeNodeImage = False
        Me.grdDetail.Size = New System.Drawing.Size(930, 450)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 12
        Me.grdDetail.TabStop = False
        Me.grdDetail.Zoom = 1.0!
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 5
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 450.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.btnAddProduct, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtProductCode, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblProductName, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(4, 656)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(4, 3, 1, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(935, 38)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'btnAddProduct
        '
        Me.btnAddProduct.Location = New System.Drawing.Point(849, 3)
        Me.btnAddProduct.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAddProduct.Name = "btnAddProduct"
        Me.btnAddProduct.Size = New System.Drawing.Size(82, 32)
        Me.btnAddProduct.TabIndex = 15
        Me.btnAddProduct.TabStop = False
        Me.btnAddProduct.Text = "添加"
        '
        'txtProductCode
        '
        Me.txtProductCode.BackColor = System.Drawing.Color.White
        Me.txtProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProductCode.DisabledForeColor = System.Drawing.Color.Black
        Me.txtProductCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtProductCode.Key = Nothing
        Me.txtProductCode.Location = New System.Drawing.Point(398, 3)
        Me.txtProductCode.MaxLength = 32767
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(444, 31)
        Me.txtProductCode.TabIndex = 0
        Me.txtProductCode.VisibleOfHistoryButton = False
        Me.txtProductCode.VisibleOfSearchButton = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(241, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 32)
        Me.Label1.TabIndex = 167
        Me.Label1.Text = "扫条码,消费项目(F8)："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProductName
        '
        Me.lblProductName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProductName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.ForeColor = System.Drawing.Color.Red
        Me.lblProductName.Location = New System.Drawing.Point(35, 0)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(202, 38)
        Me.lblProductName.TabIndex = 168
        Me.lblProductName.Text = "产品名称"
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.CausesValidation = False
        Me.btnPrint.Location = New System.Drawing.Point(622, 6)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 31)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.TabStop = False
        Me.btnPrint.Text = "打印(F4)"
        '
        'btnUndoSuspend
        '
        Me.btnUndoSuspend.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUndoSuspend.Location = New System.Drawing.Point(542, 6)
        Me.btnUndoSuspend.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnUndoSuspend.Name = "btnUndoSuspend"
        Me.btnUndoSuspend.Size = New System.Drawing.Size(72, 31)
        Me.btnUndoSuspend.TabIndex = 8
        Me.btnUndoSuspend.TabStop = False
        Me.btnUndoSuspend.Text = "解挂(F3)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearForm, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnUndoSuspend, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSuspend, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCheckOut, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpenMoneyBox, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 609)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(938, 43)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnClearForm
        '
        Me.btnClearForm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClearForm.Location = New System.Drawing.Point(702, 6)
        Me.btnClearForm.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnClearForm.Name = "btnClearForm"
        Me.btnClearForm.Size = New System.Drawing.Size(72, 31)
        Me.btnClearForm.TabIndex = 8
        Me.btnClearForm.TabStop = False
        Me.btnClearForm.Text = "清空(F5)"
        '
        'btnSuspend
        '
        Me.btnSuspend.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSuspend.BackColor = System.Drawing.SystemColors.Control
        Me.btnSuspend.Location = New System.Drawing.Point(462, 6)
        Me.btnSuspend.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSuspend.Name = "btnSuspend"
        Me.btnSuspend.Size = New System.Drawing.Size(72, 31)
        Me.btnSuspend.TabIndex = 7
        Me.btnSuspend.TabStop = False
        Me.btnSuspend.Text = "挂单(F2)"
        Me.btnSuspend.UseVisualStyleBackColor = False
        '
        'btnGetCard
        '
        Me.btnGetCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetCard.Location = New System.Drawing.Point(382, 6)
        Me.btnGetCard.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(72, 31)
        Me.btnGetCard.TabIndex = 5
        Me.btnGetCard.TabStop = False
        Me.btnGetCard.Text = "读卡(F1)"
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCheckOut.Location = New System.Drawing.Point(862, 6)
        Me.btnCheckOut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(72, 31)
        Me.btnCheckOut.TabIndex = 9
        Me.btnCheckOut.TabStop = False
        Me.btnCheckOut.Text = "结帐(F7)"
        '
        'btnOpenMoneyBox
        '
        Me.btnOpenMoneyBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOpenMoneyBox.Location = New System.Drawing.Point(782, 6)
        Me.btnOpenMoneyBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOpenMoneyBox.Name = "btnOpenMoneyBox"
        Me.btnOpenMoneyBox.Size = New System.Drawing.Size(72, 31)
        Me.btnOpenMoneyBox.TabIndex = 11
        Me.btnOpenMoneyBox.TabStop = False
        Me.btnOpenMoneyBox.Text = " 钱箱(F6)"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 126.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtMemberSex, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.chkAutoPrint, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(1, 7)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(1, 7, 1, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(368, 33)
        Me.TableLayoutPanel6.TabIndex = 12
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAutoSendMsg.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(3, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(94, 24)
        Me.chkAutoSendMsg.TabIndex = 5
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'txtMemberSex
        '
        Me.txtMemberSex.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberSex.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberSex.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberSex.EditorAutoSize = True
        Me.txtMemberSex.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberSex.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberSex.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberSex.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberSex.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberSex.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberSex.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberSex.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberSex.EditorLocked = False
        Me.txtMemberSex.EditorMultiLine = False
        Me.txtMemberSex.EditorText = ""
        Me.txtMemberSex.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberSex.EditorValue = ""
        Me.txtMemberSex.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberSex.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberSex.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberSex.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberSex.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberSex.LabelText = "顾客性别："
        Me.txtMemberSex.LabelVisible = True
        Me.txtMemberSex.LabelWidth = 70
        Me.txtMemberSex.Location = New System.Drawing.Point(230, 3)
        Me.txtMemberSex.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMemberSex.MarkForeColor = System.Drawing.Color.Black
        Me.txtMemberSex.MarkText = ""
        Me.txtMemberSex.MarkWidth = 0
        Me.txtMemberSex.MaxLength = 0
        Me.txtMemberSex.MaxValue = 0!
        Me.txtMemberSex.MinValue = 0!
        Me.txtMemberSex.Name = "txtMemberSex"
        Me.txtMemberSex.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberSex.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberSex.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberSex.NoteLeftIndent = 2
        Me.txtMemberSex.NoteText = ""
        Me.txtMemberSex.NoteVisible = False
        Me.txtMemberSex.NoteWidth = 50
        Me.txtMemberSex.Size = New System.Drawing.Size(134, 24)
        Me.txtMemberSex.TabIndex = 6
        Me.txtMemberSex.TabStop = False
        Me.txtMemberSex.TextFormat = ""
        Me.txtMemberSex.TextMultiLine = False
        Me.txtMemberSex.TextWidth = 100
        '
        'tblRightBig
        '
        Me.tblRightBig.ColumnCount = 1
        Me.tblRightBig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRightBig.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.tblRightBig.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.tblRightBig.Controls.Add(Me.TableLayoutPanel5, 0, 2)
        Me.tblRightBig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblRightBig.Location = New System.Drawing.Point(0, 0)
        Me.tblRightBig.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tblRightBig.Name = "tblRightBig"
        Me.tblRightBig.RowCount = 3
        Me.tblRightBig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRightBig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tblRightBig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tblRightBig.Size = New System.Drawing.Size(940, 698)
        Me.tblRightBig.TabIndex = 16
        '
        'tblLeft
        '
        Me.tblLeft.ColumnCount = 1
        Me.tblLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLeft.Controls.Add(Me.tvLeft, 0, 1)
        Me.tblLeft.Controls.Add(Me.Label2, 0, 0)
        Me.tblLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblLeft.Location = New System.Drawing.Point(0, 0)
        Me.tblLeft.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tblLeft.Name = "tblLeft"
        Me.tblLeft.RowCount = 2
        Me.tblLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tblLeft.Size = New System.Drawing.Size(207, 698)
        Me.tblLeft.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 30)
        Me.Label2.TabIndex = 168
        Me.Label2.Text = "请选择消费项目"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tblLeft)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tblRightBig)
        Me.SplitContainer1.Size = New System.Drawing.Size(1155, 700)
        Me.SplitContainer1.SplitterDistance = 209
        Me.SplitContainer1.TabIndex = 200
        Me.SplitContainer1.TabStop = False
        '
        'KList
        '
        Me.KList.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KList.Location = New System.Drawing.Point(0, 490)
        Me.KList.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.KList.Name = "KList"
        Me.KList.Size = New System.Drawing.Size(185, 195)
        Me.KList.TabIndex = 20
        Me.KList.TabStop = False
        Me.KList.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 151.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 450.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 4, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(114, 3)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(82, 29)
        Me.Button1.TabIndex = 15
        Me.Button1.TabStop = False
        Me.Button1.Text = "添加"
        '
        'CtlSearch1
        '
        Me.CtlSearch1.BackColor = System.Drawing.Color.White
        Me.CtlSearch1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtlSearch1.DisabledForeColor = System.Drawing.Color.Black
        Me.CtlSearch1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlSearch1.Key = Nothing
        Me.CtlSearch1.Location = New System.Drawing.Point(-299, 4)
        Me.CtlSearch1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.CtlSearch1.MaxLength = 32767
        Me.CtlSearch1.Name = "CtlSearch1"
        Me.CtlSearch1.Size = New System.Drawing.Size(444, 25)
        Me.CtlSearch1.TabIndex = 0
        Me.CtlSearch1.VisibleOfHistoryButton = False
        Me.CtlSearch1.VisibleOfSearchButton = True
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.BackgroudText = "请先刷卡选择会员......"
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Font = New System.Drawing.Font("NSimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(4, 6)
        Me.CtlMemberInfo1.Margin = New System.Windows.Forms.Padding(4, 6, 4, 3)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(924, 104)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = False
        '
        'frmMemberConsume
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1155, 700)
        Me.Controls.Add(Me.KList)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MinimizeBox = False
        Me.Name = "frmMemberConsume"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "消费收银"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.tblRightBig.ResumeLayout(False)
        Me.tblLeft.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvLeft As System.Windows.Forms.TreeView
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents CtlMemberInfo1 As VIPCardForms.CtlMemberInfo
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnUndoSuspend As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents btnSuspend As System.Windows.Forms.Button
    Friend WithEvents tblRightBig As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnAddProduct As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents btnClearForm As System.Windows.Forms.Button
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents tblLeft As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTotalAmountDiscount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTotalScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents lblWholeOrderRule As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMemberSex As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents KList As lbDataAccessHelper.lbnDataAccess.KPopList
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CtlSearch1 As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents btnOpenMoneyBox As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
End Class
