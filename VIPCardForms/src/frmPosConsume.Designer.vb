<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPosConsume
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
        Me.btnCheckOut = New System.Windows.Forms.Button()
        Me.btnUndoSuspend = New System.Windows.Forms.Button()
        Me.txtTotalAmountDiscount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtTotalScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblWholeOrderRule = New System.Windows.Forms.Label()
        Me.btnClearForm = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnSuspend = New System.Windows.Forms.Button()
        Me.btnGetCard = New System.Windows.Forms.Button()
        Me.btnAddProduct = New System.Windows.Forms.Button()
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch()
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.grdDetail = New beldeLio.NetGrid()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CtlMemberInfo1 = New VIPCardForms.CtlMemberInfo()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout
        Me.TableLayoutPanel2.SuspendLayout
        Me.TabControl1.SuspendLayout
        Me.TabPage1.SuspendLayout
        Me.TableLayoutPanel3.SuspendLayout
        Me.TableLayoutPanel4.SuspendLayout
        Me.TableLayoutPanel5.SuspendLayout
        Me.TableLayoutPanel7.SuspendLayout
        Me.TableLayoutPanel8.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.SuspendLayout
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCheckOut.Location = New System.Drawing.Point(543, 3)
        Me.btnCheckOut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(82, 29)
        Me.btnCheckOut.TabIndex = 9
        Me.btnCheckOut.Text = "结帐(F7)"
        '
        'btnUndoSuspend
        '
        Me.btnUndoSuspend.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUndoSuspend.Location = New System.Drawing.Point(273, 3)
        Me.btnUndoSuspend.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnUndoSuspend.Name = "btnUndoSuspend"
        Me.btnUndoSuspend.Size = New System.Drawing.Size(82, 29)
        Me.btnUndoSuspend.TabIndex = 8
        Me.btnUndoSuspend.Text = "解挂(F4)"
        '
        'txtTotalAmountDiscount
        '
        Me.txtTotalAmountDiscount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTotalAmountDiscount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTotalAmountDiscount.ColumnSepWidth = CType(1,Byte)
        Me.txtTotalAmountDiscount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTotalAmountDiscount.EditorAutoSize = true
        Me.txtTotalAmountDiscount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalAmountDiscount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalAmountDiscount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalAmountDiscount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalAmountDiscount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.EditorForeColor = System.Drawing.Color.Red
        Me.txtTotalAmountDiscount.EditorLocked = true
        Me.txtTotalAmountDiscount.EditorMultiLine = false
        Me.txtTotalAmountDiscount.EditorText = ""
        Me.txtTotalAmountDiscount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTotalAmountDiscount.EditorValue = CType("",Object)
        Me.txtTotalAmountDiscount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTotalAmountDiscount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalAmountDiscount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmountDiscount.LabelForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.LabelText = "总金额"
        Me.txtTotalAmountDiscount.LabelVisible = true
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
        Me.txtTotalAmountDiscount.NoteVisible = false
        Me.txtTotalAmountDiscount.NoteWidth = 50
        Me.txtTotalAmountDiscount.Size = New System.Drawing.Size(200, 25)
        Me.txtTotalAmountDiscount.TabIndex = 1
        Me.txtTotalAmountDiscount.TextFormat = ""
        Me.txtTotalAmountDiscount.TextMultiLine = false
        Me.txtTotalAmountDiscount.TextWidth = 100
        '
        'txtTotalScoreQty
        '
        Me.txtTotalScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTotalScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTotalScoreQty.ColumnSepWidth = CType(1,Byte)
        Me.txtTotalScoreQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTotalScoreQty.EditorAutoSize = true
        Me.txtTotalScoreQty.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalScoreQty.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTotalScoreQty.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalScoreQty.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalScoreQty.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTotalScoreQty.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalScoreQty.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTotalScoreQty.EditorForeColor = System.Drawing.Color.Red
        Me.txtTotalScoreQty.EditorLocked = true
        Me.txtTotalScoreQty.EditorMultiLine = false
        Me.txtTotalScoreQty.EditorText = ""
        Me.txtTotalScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTotalScoreQty.EditorValue = CType("",Object)
        Me.txtTotalScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTotalScoreQty.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTotalScoreQty.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTotalScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtTotalScoreQty.LabelText = "总积分"
        Me.txtTotalScoreQty.LabelVisible = true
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
        Me.txtTotalScoreQty.NoteVisible = false
        Me.txtTotalScoreQty.NoteWidth = 50
        Me.txtTotalScoreQty.Size = New System.Drawing.Size(200, 25)
        Me.txtTotalScoreQty.TabIndex = 2
        Me.txtTotalScoreQty.TextFormat = ""
        Me.txtTotalScoreQty.TextMultiLine = false
        Me.txtTotalScoreQty.TextWidth = 100
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 30)
        Me.Label1.TabIndex = 167
        Me.Label1.Text = "消费项目："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWholeOrderRule
        '
        Me.lblWholeOrderRule.AutoSize = true
        Me.lblWholeOrderRule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWholeOrderRule.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblWholeOrderRule.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblWholeOrderRule.Location = New System.Drawing.Point(520, 8)
        Me.lblWholeOrderRule.Margin = New System.Windows.Forms.Padding(1, 8, 4, 1)
        Me.lblWholeOrderRule.Name = "lblWholeOrderRule"
        Me.lblWholeOrderRule.Size = New System.Drawing.Size(467, 23)
        Me.lblWholeOrderRule.TabIndex = 4
        Me.lblWholeOrderRule.Text = "整单规则："
        '
        'btnClearForm
        '
        Me.btnClearForm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClearForm.Location = New System.Drawing.Point(453, 3)
        Me.btnClearForm.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnClearForm.Name = "btnClearForm"
        Me.btnClearForm.Size = New System.Drawing.Size(82, 29)
        Me.btnClearForm.TabIndex = 8
        Me.btnClearForm.Text = "清空(F6)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCheckOut, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearForm, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnUndoSuspend, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSuspend, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddProduct, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(629, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.CausesValidation = false
        Me.btnPrint.Location = New System.Drawing.Point(363, 3)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(82, 29)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.Text = "打印(F5)"
        '
        'btnSuspend
        '
        Me.btnSuspend.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSuspend.BackColor = System.Drawing.SystemColors.Control
        Me.btnSuspend.Location = New System.Drawing.Point(185, 3)
        Me.btnSuspend.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSuspend.Name = "btnSuspend"
        Me.btnSuspend.Size = New System.Drawing.Size(80, 29)
        Me.btnSuspend.TabIndex = 7
        Me.btnSuspend.Text = "挂单(F3)"
        Me.btnSuspend.UseVisualStyleBackColor = false
        '
        'btnGetCard
        '
        Me.btnGetCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetCard.Location = New System.Drawing.Point(98, 3)
        Me.btnGetCard.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(79, 29)
        Me.btnGetCard.TabIndex = 5
        Me.btnGetCard.Text = "读卡(F2)"
        '
        'btnAddProduct
        '
        Me.btnAddProduct.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddProduct.Location = New System.Drawing.Point(4, 3)
        Me.btnAddProduct.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAddProduct.Name = "btnAddProduct"
        Me.btnAddProduct.Size = New System.Drawing.Size(86, 29)
        Me.btnAddProduct.TabIndex = 15
        Me.btnAddProduct.Text = "添加(F1)"
        '
        'txtProductCode
        '
        Me.txtProductCode.BackColor = System.Drawing.Color.White
        Me.txtProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProductCode.DisabledForeColor = System.Drawing.Color.Black
        Me.txtProductCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtProductCode.Key = Nothing
        Me.txtProductCode.Location = New System.Drawing.Point(87, 3)
        Me.txtProductCode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtProductCode.MaxLength = 32767
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(281, 27)
        Me.txtProductCode.TabIndex = 0
        Me.txtProductCode.VisibleOfHistoryButton = false
        Me.txtProductCode.VisibleOfSearchButton = true
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(4, 5)
        Me.chkAutoSendMsg.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(92, 21)
        Me.chkAutoSendMsg.TabIndex = 5
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = true
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Location = New System.Drawing.Point(153, 5)
        Me.chkAutoPrint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(182, 21)
        Me.chkAutoPrint.TabIndex = 4
        Me.chkAutoPrint.Text = "自动打印小票"
        Me.chkAutoPrint.UseVisualStyleBackColor = true
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CtlMemberInfo1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel5, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 88!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1017, 586)
        Me.TableLayoutPanel2.TabIndex = 19
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(4, 3)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1009, 407)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabStop = false
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage1.Size = New System.Drawing.Size(1001, 381)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "消费项目清单"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel3.Controls.Add(Me.grdDetail, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 3)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(993, 375)
        Me.TableLayoutPanel3.TabIndex = 14
        '
        'grdDetail
        '
        Me.grdDetail.AllowDrop = true
        Me.grdDetail.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdDetail.CurrentColumnIndex = -1
        Me.grdDetail.CurrentRowIndex = -1
        Me.grdDetail.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetail.EditMode = beldeLio.Enums.NetGridEditMode.EditOnKeyDownOrDblClick
        Me.grdDetail.EnableTreeView = false
        Me.grdDetail.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.grdDetail.GridID = "NetGrid2"
        Me.grdDetail.ImageList = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(1, 1)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.None
        Me.grdDetail.ShowTreeLines = false
        Me.grdDetail.ShowTreeNodeImage = false
        Me.grdDetail.Size = New System.Drawing.Size(991, 339)
        Me.grdDetail.StopValidateGrid = false
        Me.grdDetail.TabIndex = 12
        Me.grdDetail.Zoom = 1!
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 99!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 472!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtTotalAmountDiscount, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtTotalScoreQty, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblWholeOrderRule, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(1, 342)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(991, 32)
        Me.TableLayoutPanel4.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(1, 8)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1, 8, 4, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "销售总计："
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.BackgroudText = "请先刷卡选择会员......"
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Font = New System.Drawing.Font("NSimSun", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134,Byte))
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(4, 501)
        Me.CtlMemberInfo1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(1009, 82)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = false
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 637!))
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel7, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel8, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(1, 414)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1015, 83)
        Me.TableLayoutPanel5.TabIndex = 3
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel7.Controls.Add(Me.lblProductName, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtProductCode, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 46.91358!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.08642!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(372, 77)
        Me.TableLayoutPanel7.TabIndex = 1
        '
        'lblProductName
        '
        Me.lblProductName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblProductName.Location = New System.Drawing.Point(87, 36)
        Me.lblProductName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(281, 30)
        Me.lblProductName.TabIndex = 169
        Me.lblProductName.Text = "项目名称："
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 36)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 30)
        Me.Label2.TabIndex = 168
        Me.Label2.Text = "项目名称："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel8.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(381, 3)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(631, 77)
        Me.TableLayoutPanel8.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkAutoSendMsg)
        Me.Panel1.Controls.Add(Me.chkAutoPrint)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Panel1.Location = New System.Drawing.Point(1, 39)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(629, 37)
        Me.Panel1.TabIndex = 1
        '
        'frmPosConsume
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1017, 586)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.KeyPreview = true
        Me.Name = "frmPosConsume"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "POS销售"
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.TableLayoutPanel2.ResumeLayout(false)
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.TableLayoutPanel3.ResumeLayout(false)
        Me.TableLayoutPanel4.ResumeLayout(false)
        Me.TableLayoutPanel4.PerformLayout
        Me.TableLayoutPanel5.ResumeLayout(false)
        Me.TableLayoutPanel7.ResumeLayout(false)
        Me.TableLayoutPanel8.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents btnUndoSuspend As System.Windows.Forms.Button
    Friend WithEvents txtTotalAmountDiscount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTotalScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblWholeOrderRule As System.Windows.Forms.Label
    Friend WithEvents btnClearForm As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnSuspend As System.Windows.Forms.Button
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents btnAddProduct As System.Windows.Forms.Button
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CtlMemberInfo1 As VIPCardForms.CtlMemberInfo
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
