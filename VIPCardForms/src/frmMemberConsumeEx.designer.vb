<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberConsumeEx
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
        Me.components = New System.ComponentModel.Container
        Me.btnCheckOut = New System.Windows.Forms.Button
        Me.btnClearForm = New System.Windows.Forms.Button
        Me.btnUndoSuspend = New System.Windows.Forms.Button
        Me.btnAddProduct = New System.Windows.Forms.Button
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch
        Me.KList = New lbDataAccessHelper.lbnDataAccess.KPopList
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSuspend = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox
        Me.txtMemberSex = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox
        Me.btnGetCard = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnOpenMoneyBox = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.tblLeft = New System.Windows.Forms.TableLayoutPanel
        Me.tvLeft = New System.Windows.Forms.TreeView
        Me.tblRightBig = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlMemberInfo1 = New VIPCardForms.CtlMemberInfo
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.txtTotalAmountDiscount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtRemoveZeroAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtWholeOrdDiscountAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtTotalAmountPayable = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTotalScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.grdDetail = New beldeLio.NetGrid
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.lblProductName = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tblLeft.SuspendLayout()
        Me.tblRightBig.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCheckOut.Location = New System.Drawing.Point(946, 6)
        Me.btnCheckOut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(62, 31)
        Me.btnCheckOut.TabIndex = 9
        Me.btnCheckOut.TabStop = False
        Me.btnCheckOut.Text = "结帐(F7)"
        '
        'btnClearForm
        '
        Me.btnClearForm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClearForm.Location = New System.Drawing.Point(806, 6)
        Me.btnClearForm.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnClearForm.Name = "btnClearForm"
        Me.btnClearForm.Size = New System.Drawing.Size(62, 31)
        Me.btnClearForm.TabIndex = 8
        Me.btnClearForm.TabStop = False
        Me.btnClearForm.Text = "清空(F5)"
        '
        'btnUndoSuspend
        '
        Me.btnUndoSuspend.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUndoSuspend.Location = New System.Drawing.Point(666, 6)
        Me.btnUndoSuspend.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnUndoSuspend.Name = "btnUndoSuspend"
        Me.btnUndoSuspend.Size = New System.Drawing.Size(62, 31)
        Me.btnUndoSuspend.TabIndex = 8
        Me.btnUndoSuspend.TabStop = False
        Me.btnUndoSuspend.Text = "解挂(F3)"
        '
        'btnAddProduct
        '
        Me.btnAddProduct.Location = New System.Drawing.Point(926, 3)
        Me.btnAddProduct.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAddProduct.Name = "btnAddProduct"
        Me.btnAddProduct.Size = New System.Drawing.Size(82, 31)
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
        Me.txtProductCode.Location = New System.Drawing.Point(475, 4)
        Me.txtProductCode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.txtProductCode.MaxLength = 32767
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(444, 30)
        Me.txtProductCode.TabIndex = 0
        Me.txtProductCode.VisibleOfHistoryButton = False
        Me.txtProductCode.VisibleOfSearchButton = True
        '
        'KList
        '
        Me.KList.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KList.Location = New System.Drawing.Point(0, 455)
        Me.KList.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.KList.Name = "KList"
        Me.KList.Size = New System.Drawing.Size(238, 228)
        Me.KList.TabIndex = 201
        Me.KList.TabStop = False
        Me.KList.Visible = False
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(322, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 38)
        Me.Label1.TabIndex = 167
        Me.Label1.Text = "扫条码,消费项目(F8)："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSuspend
        '
        Me.btnSuspend.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSuspend.BackColor = System.Drawing.SystemColors.Control
        Me.btnSuspend.Location = New System.Drawing.Point(596, 6)
        Me.btnSuspend.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSuspend.Name = "btnSuspend"
        Me.btnSuspend.Size = New System.Drawing.Size(62, 31)
        Me.btnSuspend.TabIndex = 7
        Me.btnSuspend.TabStop = False
        Me.btnSuspend.Text = "挂单(F2)"
        Me.btnSuspend.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnUndoSuspend, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSuspend, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCheckOut, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearForm, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpenMoneyBox, 7, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 541)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1012, 44)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(512, 42)
        Me.Panel1.TabIndex = 10
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 128.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMemberSex, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkAutoPrint, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 5)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(1, 7, 1, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(512, 37)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAutoSendMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(3, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(99, 24)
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
        Me.txtMemberSex.Location = New System.Drawing.Point(237, 3)
        Me.txtMemberSex.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMemberSex.MarkForeColor = System.Drawing.Color.Black
        Me.txtMemberSex.MarkText = ""
        Me.txtMemberSex.MarkWidth = 0
        Me.txtMemberSex.MaxLength = 0
        Me.txtMemberSex.MaxValue = 0
        Me.txtMemberSex.MinValue = 0
        Me.txtMemberSex.Name = "txtMemberSex"
        Me.txtMemberSex.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberSex.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberSex.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberSex.NoteLeftIndent = 2
        Me.txtMemberSex.NoteText = ""
        Me.txtMemberSex.NoteVisible = False
        Me.txtMemberSex.NoteWidth = 50
        Me.txtMemberSex.Size = New System.Drawing.Size(128, 24)
        Me.txtMemberSex.TabIndex = 6
        Me.txtMemberSex.TabStop = False
        Me.txtMemberSex.TextFormat = ""
        Me.txtMemberSex.TextMultiLine = False
        Me.txtMemberSex.TextWidth = 100
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAutoPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoPrint.Location = New System.Drawing.Point(108, 3)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(122, 24)
        Me.chkAutoPrint.TabIndex = 4
        Me.chkAutoPrint.Text = "自动打印小票"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'btnGetCard
        '
        Me.btnGetCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetCard.Location = New System.Drawing.Point(526, 6)
        Me.btnGetCard.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(62, 31)
        Me.btnGetCard.TabIndex = 5
        Me.btnGetCard.TabStop = False
        Me.btnGetCard.Text = "读卡(F1)"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.CausesValidation = False
        Me.btnPrint.Location = New System.Drawing.Point(736, 6)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(62, 31)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.TabStop = False
        Me.btnPrint.Text = "打印(F4)"
        '
        'btnOpenMoneyBox
        '
        Me.btnOpenMoneyBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOpenMoneyBox.CausesValidation = False
        Me.btnOpenMoneyBox.Location = New System.Drawing.Point(876, 6)
        Me.btnOpenMoneyBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOpenMoneyBox.Name = "btnOpenMoneyBox"
        Me.btnOpenMoneyBox.Size = New System.Drawing.Size(62, 31)
        Me.btnOpenMoneyBox.TabIndex = 11
        Me.btnOpenMoneyBox.TabStop = False
        Me.btnOpenMoneyBox.Text = "钱箱(F6)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 30)
        Me.Label2.TabIndex = 168
        Me.Label2.Text = "请选择消费项目"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.tblLeft.Size = New System.Drawing.Size(158, 632)
        Me.tblLeft.TabIndex = 18
        '
        'tvLeft
        '
        Me.tvLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLeft.Location = New System.Drawing.Point(4, 33)
        Me.tvLeft.Margin = New System.Windows.Forms.Padding(4, 3, 1, 3)
        Me.tvLeft.Name = "tvLeft"
        Me.tvLeft.Size = New System.Drawing.Size(153, 596)
        Me.tvLeft.TabIndex = 17
        Me.tvLeft.TabStop = False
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
        Me.tblRightBig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.tblRightBig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.tblRightBig.Size = New System.Drawing.Size(1014, 632)
        Me.tblRightBig.TabIndex = 16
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
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1006, 534)
        Me.TableLayoutPanel3.TabIndex = 14
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.BackgroudText = "请先刷卡选择会员......"
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Font = New System.Drawing.Font("NSimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(4, 7)
        Me.CtlMemberInfo1.Margin = New System.Windows.Forms.Padding(4, 7, 4, 3)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(998, 93)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 6
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtTotalAmountDiscount, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtRemoveZeroAmount, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtWholeOrdDiscountAmount, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtTotalAmountPayable, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtTotalScoreQty, 5, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(1, 497)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1004, 36)
        Me.TableLayoutPanel4.TabIndex = 15
        '
        'txtTotalAmountDiscount
        '
        Me.txtTotalAmountDiscount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTotalAmountDiscount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTotalAmountDiscount.ColumnSepWidth = CType(1, Byte)
        Me.txtTotalAmountDiscount.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtTotalAmountDiscount.ForeColor = System.Drawing.Color.Red
        Me.txtTotalAmountDiscount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmountDiscount.LabelForeColor = System.Drawing.Color.Red
        Me.txtTotalAmountDiscount.LabelText = "实收："
        Me.txtTotalAmountDiscount.LabelVisible = True
        Me.txtTotalAmountDiscount.LabelWidth = 60
        Me.txtTotalAmountDiscount.Location = New System.Drawing.Point(645, 4)
        Me.txtTotalAmountDiscount.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtTotalAmountDiscount.MarkForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.MarkText = ""
        Me.txtTotalAmountDiscount.MarkWidth = 14
        Me.txtTotalAmountDiscount.MaxLength = 0
        Me.txtTotalAmountDiscount.MaxValue = 0
        Me.txtTotalAmountDiscount.MinValue = 0
        Me.txtTotalAmountDiscount.Name = "txtTotalAmountDiscount"
        Me.txtTotalAmountDiscount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmountDiscount.NoteForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.NoteLeftIndent = 2
        Me.txtTotalAmountDiscount.NoteText = ""
        Me.txtTotalAmountDiscount.NoteVisible = False
        Me.txtTotalAmountDiscount.NoteWidth = 50
        Me.txtTotalAmountDiscount.Size = New System.Drawing.Size(170, 25)
        Me.txtTotalAmountDiscount.TabIndex = 1
        Me.txtTotalAmountDiscount.TabStop = False
        Me.txtTotalAmountDiscount.TextFormat = ""
        Me.txtTotalAmountDiscount.TextMultiLine = False
        Me.txtTotalAmountDiscount.TextWidth = 100
        '
        'txtRemoveZeroAmount
        '
        Me.txtRemoveZeroAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRemoveZeroAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRemoveZeroAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtRemoveZeroAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRemoveZeroAmount.EditorAutoSize = True
        Me.txtRemoveZeroAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRemoveZeroAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtRemoveZeroAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRemoveZeroAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtRemoveZeroAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtRemoveZeroAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtRemoveZeroAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtRemoveZeroAmount.EditorForeColor = System.Drawing.Color.Red
        Me.txtRemoveZeroAmount.EditorLocked = True
        Me.txtRemoveZeroAmount.EditorMultiLine = False
        Me.txtRemoveZeroAmount.EditorText = ""
        Me.txtRemoveZeroAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRemoveZeroAmount.EditorValue = ""
        Me.txtRemoveZeroAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRemoveZeroAmount.Enabled = False
        Me.txtRemoveZeroAmount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemoveZeroAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtRemoveZeroAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRemoveZeroAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtRemoveZeroAmount.LabelText = "抹零金额"
        Me.txtRemoveZeroAmount.LabelVisible = True
        Me.txtRemoveZeroAmount.LabelWidth = 70
        Me.txtRemoveZeroAmount.Location = New System.Drawing.Point(465, 4)
        Me.txtRemoveZeroAmount.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtRemoveZeroAmount.MarkForeColor = System.Drawing.Color.Black
        Me.txtRemoveZeroAmount.MarkText = ""
        Me.txtRemoveZeroAmount.MarkWidth = 14
        Me.txtRemoveZeroAmount.MaxLength = 0
        Me.txtRemoveZeroAmount.MaxValue = 0
        Me.txtRemoveZeroAmount.MinValue = 0
        Me.txtRemoveZeroAmount.Name = "txtRemoveZeroAmount"
        Me.txtRemoveZeroAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtRemoveZeroAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRemoveZeroAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtRemoveZeroAmount.NoteLeftIndent = 2
        Me.txtRemoveZeroAmount.NoteText = ""
        Me.txtRemoveZeroAmount.NoteVisible = False
        Me.txtRemoveZeroAmount.NoteWidth = 50
        Me.txtRemoveZeroAmount.Size = New System.Drawing.Size(170, 25)
        Me.txtRemoveZeroAmount.TabIndex = 18
        Me.txtRemoveZeroAmount.TabStop = False
        Me.txtRemoveZeroAmount.TextFormat = ""
        Me.txtRemoveZeroAmount.TextMultiLine = False
        Me.txtRemoveZeroAmount.TextWidth = 100
        '
        'txtWholeOrdDiscountAmount
        '
        Me.txtWholeOrdDiscountAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtWholeOrdDiscountAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWholeOrdDiscountAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtWholeOrdDiscountAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWholeOrdDiscountAmount.EditorAutoSize = True
        Me.txtWholeOrdDiscountAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWholeOrdDiscountAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWholeOrdDiscountAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWholeOrdDiscountAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWholeOrdDiscountAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWholeOrdDiscountAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWholeOrdDiscountAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWholeOrdDiscountAmount.EditorForeColor = System.Drawing.Color.Red
        Me.txtWholeOrdDiscountAmount.EditorLocked = True
        Me.txtWholeOrdDiscountAmount.EditorMultiLine = False
        Me.txtWholeOrdDiscountAmount.EditorText = ""
        Me.txtWholeOrdDiscountAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtWholeOrdDiscountAmount.EditorValue = ""
        Me.txtWholeOrdDiscountAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtWholeOrdDiscountAmount.Enabled = False
        Me.txtWholeOrdDiscountAmount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWholeOrdDiscountAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWholeOrdDiscountAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWholeOrdDiscountAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtWholeOrdDiscountAmount.LabelText = "整单折让"
        Me.txtWholeOrdDiscountAmount.LabelVisible = True
        Me.txtWholeOrdDiscountAmount.LabelWidth = 70
        Me.txtWholeOrdDiscountAmount.Location = New System.Drawing.Point(285, 4)
        Me.txtWholeOrdDiscountAmount.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtWholeOrdDiscountAmount.MarkForeColor = System.Drawing.Color.Black
        Me.txtWholeOrdDiscountAmount.MarkText = ""
        Me.txtWholeOrdDiscountAmount.MarkWidth = 14
        Me.txtWholeOrdDiscountAmount.MaxLength = 0
        Me.txtWholeOrdDiscountAmount.MaxValue = 0
        Me.txtWholeOrdDiscountAmount.MinValue = 0
        Me.txtWholeOrdDiscountAmount.Name = "txtWholeOrdDiscountAmount"
        Me.txtWholeOrdDiscountAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWholeOrdDiscountAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWholeOrdDiscountAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtWholeOrdDiscountAmount.NoteLeftIndent = 2
        Me.txtWholeOrdDiscountAmount.NoteText = ""
        Me.txtWholeOrdDiscountAmount.NoteVisible = False
        Me.txtWholeOrdDiscountAmount.NoteWidth = 50
        Me.txtWholeOrdDiscountAmount.Size = New System.Drawing.Size(170, 25)
        Me.txtWholeOrdDiscountAmount.TabIndex = 17
        Me.txtWholeOrdDiscountAmount.TabStop = False
        Me.txtWholeOrdDiscountAmount.TextFormat = ""
        Me.txtWholeOrdDiscountAmount.TextMultiLine = False
        Me.txtWholeOrdDiscountAmount.TextWidth = 100
        '
        'txtTotalAmountPayable
        '
        Me.txtTotalAmountPayable.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTotalAmountPayable.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTotalAmountPayable.ColumnSepWidth = CType(1, Byte)
        Me.txtTotalAmountPayable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTotalAmountPayable.EditorAutoSize = True
        Me.txtTotalAmountPayable.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalAmountPayable.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountPayable.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalAmountPayable.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalAmountPayable.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountPayable.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalAmountPayable.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountPayable.EditorForeColor = System.Drawing.Color.Red
        Me.txtTotalAmountPayable.EditorLocked = True
        Me.txtTotalAmountPayable.EditorMultiLine = False
        Me.txtTotalAmountPayable.EditorText = ""
        Me.txtTotalAmountPayable.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTotalAmountPayable.EditorValue = ""
        Me.txtTotalAmountPayable.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTotalAmountPayable.Enabled = False
        Me.txtTotalAmountPayable.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmountPayable.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountPayable.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmountPayable.LabelForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountPayable.LabelText = "应收："
        Me.txtTotalAmountPayable.LabelVisible = True
        Me.txtTotalAmountPayable.LabelWidth = 60
        Me.txtTotalAmountPayable.Location = New System.Drawing.Point(105, 4)
        Me.txtTotalAmountPayable.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtTotalAmountPayable.MarkForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountPayable.MarkText = ""
        Me.txtTotalAmountPayable.MarkWidth = 14
        Me.txtTotalAmountPayable.MaxLength = 0
        Me.txtTotalAmountPayable.MaxValue = 0
        Me.txtTotalAmountPayable.MinValue = 0
        Me.txtTotalAmountPayable.Name = "txtTotalAmountPayable"
        Me.txtTotalAmountPayable.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountPayable.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmountPayable.NoteForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountPayable.NoteLeftIndent = 2
        Me.txtTotalAmountPayable.NoteText = ""
        Me.txtTotalAmountPayable.NoteVisible = False
        Me.txtTotalAmountPayable.NoteWidth = 50
        Me.txtTotalAmountPayable.Size = New System.Drawing.Size(170, 25)
        Me.txtTotalAmountPayable.TabIndex = 16
        Me.txtTotalAmountPayable.TabStop = False
        Me.txtTotalAmountPayable.TextFormat = ""
        Me.txtTotalAmountPayable.TextMultiLine = False
        Me.txtTotalAmountPayable.TextWidth = 100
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
        'txtTotalScoreQty
        '
        Me.txtTotalScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTotalScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTotalScoreQty.ColumnSepWidth = CType(1, Byte)
        Me.txtTotalScoreQty.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.txtTotalScoreQty.LabelForeColor = System.Drawing.Color.Red
        Me.txtTotalScoreQty.LabelText = "总积分"
        Me.txtTotalScoreQty.LabelVisible = True
        Me.txtTotalScoreQty.LabelWidth = 60
        Me.txtTotalScoreQty.Location = New System.Drawing.Point(825, 4)
        Me.txtTotalScoreQty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtTotalScoreQty.MarkForeColor = System.Drawing.Color.Black
        Me.txtTotalScoreQty.MarkText = ""
        Me.txtTotalScoreQty.MarkWidth = 14
        Me.txtTotalScoreQty.MaxLength = 0
        Me.txtTotalScoreQty.MaxValue = 0
        Me.txtTotalScoreQty.MinValue = 0
        Me.txtTotalScoreQty.Name = "txtTotalScoreQty"
        Me.txtTotalScoreQty.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTotalScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtTotalScoreQty.NoteLeftIndent = 2
        Me.txtTotalScoreQty.NoteText = ""
        Me.txtTotalScoreQty.NoteVisible = False
        Me.txtTotalScoreQty.NoteWidth = 50
        Me.txtTotalScoreQty.Size = New System.Drawing.Size(174, 25)
        Me.txtTotalScoreQty.TabIndex = 2
        Me.txtTotalScoreQty.TabStop = False
        Me.txtTotalScoreQty.TextFormat = ""
        Me.txtTotalScoreQty.TextMultiLine = False
        Me.txtTotalScoreQty.TextWidth = 100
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
        Me.grdDetail.Location = New System.Drawing.Point(1, 104)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdDetail.ShowTreeLines = False
        Me.grdDetail.ShowTreeNodeImage = False
        Me.grdDetail.Size = New System.Drawing.Size(1004, 391)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 12
        Me.grdDetail.TabStop = False
        Me.grdDetail.Zoom = 1.0!
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 5
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 151.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 450.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.btnAddProduct, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtProductCode, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblProductName, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(1, 589)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1012, 38)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lblProductName
        '
        Me.lblProductName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblProductName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.ForeColor = System.Drawing.Color.Red
        Me.lblProductName.Location = New System.Drawing.Point(38, 0)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(280, 34)
        Me.lblProductName.TabIndex = 168
        Me.lblProductName.Text = "Label4"
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 59)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tblLeft)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tblRightBig)
        Me.SplitContainer1.Size = New System.Drawing.Size(1180, 634)
        Me.SplitContainer1.SplitterDistance = 160
        Me.SplitContainer1.TabIndex = 202
        Me.SplitContainer1.TabStop = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.BackColor = System.Drawing.Color.Transparent
        Me.CtlToolBar1.ButtonImageSizeType = VIPCardLibrary.Enums.lbeButtonImageSizeType.m28X28
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(1180, 59)
        Me.CtlToolBar1.TabIndex = 203
        '
        'frmMemberConsumeEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 693)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.CtlToolBar1)
        Me.Controls.Add(Me.KList)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmMemberConsumeEx"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TabText = "消费收银"
        Me.Text = "消费收银"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.tblLeft.ResumeLayout(False)
        Me.tblRightBig.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCheckOut As System.Windows.Forms.Button
    Friend WithEvents btnClearForm As System.Windows.Forms.Button
    Friend WithEvents btnUndoSuspend As System.Windows.Forms.Button
    Friend WithEvents btnAddProduct As System.Windows.Forms.Button
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents KList As lbDataAccessHelper.lbnDataAccess.KPopList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSuspend As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tblLeft As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tvLeft As System.Windows.Forms.TreeView
    Friend WithEvents tblRightBig As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlMemberInfo1 As VIPCardForms.CtlMemberInfo
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtTotalAmountDiscount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTotalScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtMemberSex As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents txtTotalAmountPayable As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRemoveZeroAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtWholeOrdDiscountAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnOpenMoneyBox As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
End Class
