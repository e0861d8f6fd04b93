<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberStoreValue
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.chkAutoSendMsg = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnGetCard = New System.Windows.Forms.Button
        Me.txtSalesWorkerNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnStore = New System.Windows.Forms.Button
        Me.btnOpenMoneyBox = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grd3 = New beldeLio.NetGrid
        Me.txtRule = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTotalAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtGivePercent = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredValueAmountFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlMemberInfo1 = New CtlMemberInfo
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoSendMsg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetCard, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSalesWorkerNo, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAutoPrint, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnStore, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOpenMoneyBox, 5, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 238)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(807, 36)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'chkAutoSendMsg
        '
        Me.chkAutoSendMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoSendMsg.Location = New System.Drawing.Point(4, 3)
        Me.chkAutoSendMsg.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAutoSendMsg.Name = "chkAutoSendMsg"
        Me.chkAutoSendMsg.Size = New System.Drawing.Size(76, 30)
        Me.chkAutoSendMsg.TabIndex = 10
        Me.chkAutoSendMsg.Text = "发送短信"
        Me.chkAutoSendMsg.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.Enabled = False
        Me.btnPrint.Location = New System.Drawing.Point(459, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 29)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "打印(F2)"
        '
        'btnGetCard
        '
        Me.btnGetCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetCard.Location = New System.Drawing.Point(371, 3)
        Me.btnGetCard.Name = "btnGetCard"
        Me.btnGetCard.Size = New System.Drawing.Size(80, 29)
        Me.btnGetCard.TabIndex = 6
        Me.btnGetCard.Text = "读卡(F1)"
        '
        'txtSalesWorkerNo
        '
        Me.txtSalesWorkerNo.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtSalesWorkerNo.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtSalesWorkerNo.ColumnSepWidth = CType(1, Byte)
        Me.txtSalesWorkerNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSalesWorkerNo.EditorAutoSize = True
        Me.txtSalesWorkerNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSalesWorkerNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSalesWorkerNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtSalesWorkerNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSalesWorkerNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.EditorLocked = False
        Me.txtSalesWorkerNo.EditorMultiLine = False
        Me.txtSalesWorkerNo.EditorText = ""
        Me.txtSalesWorkerNo.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtSalesWorkerNo.EditorValue = ""
        Me.txtSalesWorkerNo.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtSalesWorkerNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalesWorkerNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesWorkerNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.LabelText = "选择员工："
        Me.txtSalesWorkerNo.LabelVisible = True
        Me.txtSalesWorkerNo.LabelWidth = 65
        Me.txtSalesWorkerNo.Location = New System.Drawing.Point(195, 3)
        Me.txtSalesWorkerNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSalesWorkerNo.MarkForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.MarkText = ""
        Me.txtSalesWorkerNo.MarkWidth = 9
        Me.txtSalesWorkerNo.MaxLength = 0
        Me.txtSalesWorkerNo.MaxValue = CType(0, Single)
        Me.txtSalesWorkerNo.MinValue = CType(0, Single)
        Me.txtSalesWorkerNo.Name = "txtSalesWorkerNo"
        Me.txtSalesWorkerNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSalesWorkerNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSalesWorkerNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtSalesWorkerNo.NoteLeftIndent = 2
        Me.txtSalesWorkerNo.NoteText = "Note"
        Me.txtSalesWorkerNo.NoteVisible = False
        Me.txtSalesWorkerNo.NoteWidth = 50
        Me.txtSalesWorkerNo.Size = New System.Drawing.Size(168, 24)
        Me.txtSalesWorkerNo.TabIndex = 5
        Me.txtSalesWorkerNo.TextFormat = ""
        Me.txtSalesWorkerNo.TextMultiLine = False
        Me.txtSalesWorkerNo.TextWidth = 100
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoPrint.Location = New System.Drawing.Point(87, 3)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(101, 30)
        Me.chkAutoPrint.TabIndex = 4
        Me.chkAutoPrint.TabStop = False
        Me.chkAutoPrint.Text = "自动打印小票"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnExit.CausesValidation = False
        Me.btnExit.Location = New System.Drawing.Point(723, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 29)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "退出(Esc)"
        '
        'btnStore
        '
        Me.btnStore.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStore.Location = New System.Drawing.Point(635, 3)
        Me.btnStore.Name = "btnStore"
        Me.btnStore.Size = New System.Drawing.Size(80, 29)
        Me.btnStore.TabIndex = 9
        Me.btnStore.Text = "充值(F3)"
        '
        'btnOpenMoneyBox
        '
        Me.btnOpenMoneyBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOpenMoneyBox.Location = New System.Drawing.Point(547, 3)
        Me.btnOpenMoneyBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOpenMoneyBox.Name = "btnOpenMoneyBox"
        Me.btnOpenMoneyBox.Size = New System.Drawing.Size(80, 29)
        Me.btnOpenMoneyBox.TabIndex = 8
        Me.btnOpenMoneyBox.TabStop = False
        Me.btnOpenMoneyBox.Text = " 钱箱(F6)"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(807, 229)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grd3)
        Me.TabPage1.Controls.Add(Me.txtRule)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(799, 203)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "规则充值"
        Me.TabPage1.UseVisualStyleBackColor = True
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
        Me.grd3.EnableTreeView = False
        Me.grd3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd3.GridID = "NetGrid2"
        Me.grd3.ImageList = Nothing
        Me.grd3.Location = New System.Drawing.Point(3, 3)
        Me.grd3.Margin = New System.Windows.Forms.Padding(1)
        Me.grd3.Name = "grd3"
        Me.grd3.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd3.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd3.SelectionMode = CType(0, beldeLio.Enums.NetGridSelectionMode)
        Me.grd3.ShowTreeLines = False
        Me.grd3.ShowTreeNodeImage = False
        Me.grd3.Size = New System.Drawing.Size(793, 161)
        Me.grd3.StopValidateGrid = False
        Me.grd3.TabIndex = 0
        Me.grd3.Zoom = 1.0!
        '
        'txtRule
        '
        Me.txtRule.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRule.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtRule.ForeColor = System.Drawing.Color.Red
        Me.txtRule.Location = New System.Drawing.Point(3, 164)
        Me.txtRule.Multiline = True
        Me.txtRule.Name = "txtRule"
        Me.txtRule.Size = New System.Drawing.Size(793, 36)
        Me.txtRule.TabIndex = 1
        Me.txtRule.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.txtTotalAmount)
        Me.TabPage2.Controls.Add(Me.txtGivePercent)
        Me.TabPage2.Controls.Add(Me.txtStoredValueAmountFrom)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(799, 203)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "快速充值"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(391, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 44)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "如果此处不能输入金额，请先设定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & """会员等级""中的快速充值规则"
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtTotalAmount.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtTotalAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtTotalAmount.EditorAutoSize = True
        Me.txtTotalAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTotalAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTotalAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTotalAmount.EditorForeColor = System.Drawing.Color.Red
        Me.txtTotalAmount.EditorLocked = False
        Me.txtTotalAmount.EditorMultiLine = False
        Me.txtTotalAmount.EditorText = ""
        Me.txtTotalAmount.EditorType = CType(5, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtTotalAmount.EditorValue = ""
        Me.txtTotalAmount.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtTotalAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtTotalAmount.LabelText = "合计："
        Me.txtTotalAmount.LabelVisible = True
        Me.txtTotalAmount.LabelWidth = 70
        Me.txtTotalAmount.Location = New System.Drawing.Point(8, 83)
        Me.txtTotalAmount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtTotalAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtTotalAmount.MarkText = ""
        Me.txtTotalAmount.MarkWidth = 9
        Me.txtTotalAmount.MaxLength = 0
        Me.txtTotalAmount.MaxValue = CType(0, Single)
        Me.txtTotalAmount.MinValue = CType(0, Single)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtTotalAmount.NoteLeftIndent = 2
        Me.txtTotalAmount.NoteText = ""
        Me.txtTotalAmount.NoteVisible = True
        Me.txtTotalAmount.NoteWidth = 110
        Me.txtTotalAmount.Size = New System.Drawing.Size(343, 25)
        Me.txtTotalAmount.TabIndex = 4
        Me.txtTotalAmount.TextFormat = ""
        Me.txtTotalAmount.TextMultiLine = False
        Me.txtTotalAmount.TextWidth = 200
        '
        'txtGivePercent
        '
        Me.txtGivePercent.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtGivePercent.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtGivePercent.ColumnSepWidth = CType(1, Byte)
        Me.txtGivePercent.EditorAutoSize = True
        Me.txtGivePercent.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGivePercent.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtGivePercent.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGivePercent.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtGivePercent.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtGivePercent.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtGivePercent.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtGivePercent.EditorForeColor = System.Drawing.Color.Red
        Me.txtGivePercent.EditorLocked = False
        Me.txtGivePercent.EditorMultiLine = False
        Me.txtGivePercent.EditorText = ""
        Me.txtGivePercent.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtGivePercent.EditorValue = ""
        Me.txtGivePercent.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtGivePercent.Enabled = False
        Me.txtGivePercent.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGivePercent.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtGivePercent.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGivePercent.LabelForeColor = System.Drawing.Color.Black
        Me.txtGivePercent.LabelText = "赠送比例："
        Me.txtGivePercent.LabelVisible = True
        Me.txtGivePercent.LabelWidth = 70
        Me.txtGivePercent.Location = New System.Drawing.Point(8, 48)
        Me.txtGivePercent.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtGivePercent.MarkForeColor = System.Drawing.Color.Red
        Me.txtGivePercent.MarkText = ""
        Me.txtGivePercent.MarkWidth = 9
        Me.txtGivePercent.MaxLength = 0
        Me.txtGivePercent.MaxValue = CType(0, Single)
        Me.txtGivePercent.MinValue = CType(0, Single)
        Me.txtGivePercent.Name = "txtGivePercent"
        Me.txtGivePercent.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtGivePercent.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGivePercent.NoteForeColor = System.Drawing.Color.Black
        Me.txtGivePercent.NoteLeftIndent = 2
        Me.txtGivePercent.NoteText = "%"
        Me.txtGivePercent.NoteVisible = True
        Me.txtGivePercent.NoteWidth = 110
        Me.txtGivePercent.Size = New System.Drawing.Size(343, 24)
        Me.txtGivePercent.TabIndex = 3
        Me.txtGivePercent.TextFormat = ""
        Me.txtGivePercent.TextMultiLine = False
        Me.txtGivePercent.TextWidth = 200
        '
        'txtStoredValueAmountFrom
        '
        Me.txtStoredValueAmountFrom.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtStoredValueAmountFrom.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtStoredValueAmountFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValueAmountFrom.EditorAutoSize = True
        Me.txtStoredValueAmountFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmountFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmountFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmountFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmountFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.EditorForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmountFrom.EditorLocked = False
        Me.txtStoredValueAmountFrom.EditorMultiLine = False
        Me.txtStoredValueAmountFrom.EditorText = ""
        Me.txtStoredValueAmountFrom.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtStoredValueAmountFrom.EditorValue = ""
        Me.txtStoredValueAmountFrom.EditorValueType = CType(2, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtStoredValueAmountFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredValueAmountFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.LabelText = "充值金额："
        Me.txtStoredValueAmountFrom.LabelVisible = True
        Me.txtStoredValueAmountFrom.LabelWidth = 70
        Me.txtStoredValueAmountFrom.Location = New System.Drawing.Point(8, 15)
        Me.txtStoredValueAmountFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredValueAmountFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmountFrom.MarkText = ""
        Me.txtStoredValueAmountFrom.MarkWidth = 9
        Me.txtStoredValueAmountFrom.MaxLength = 0
        Me.txtStoredValueAmountFrom.MaxValue = CType(0, Single)
        Me.txtStoredValueAmountFrom.MinValue = CType(0, Single)
        Me.txtStoredValueAmountFrom.Name = "txtStoredValueAmountFrom"
        Me.txtStoredValueAmountFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmountFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmountFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmountFrom.NoteLeftIndent = 2
        Me.txtStoredValueAmountFrom.NoteText = "元"
        Me.txtStoredValueAmountFrom.NoteVisible = True
        Me.txtStoredValueAmountFrom.NoteWidth = 110
        Me.txtStoredValueAmountFrom.Size = New System.Drawing.Size(343, 24)
        Me.txtStoredValueAmountFrom.TabIndex = 2
        Me.txtStoredValueAmountFrom.TextFormat = ""
        Me.txtStoredValueAmountFrom.TextMultiLine = False
        Me.txtStoredValueAmountFrom.TextWidth = 200
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CtlMemberInfo1, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(813, 381)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'CtlMemberInfo1
        '
        Me.CtlMemberInfo1.BackgroudText = "请先刷卡选择会员......"
        Me.CtlMemberInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlMemberInfo1.Location = New System.Drawing.Point(3, 280)
        Me.CtlMemberInfo1.Name = "CtlMemberInfo1"
        Me.CtlMemberInfo1.Size = New System.Drawing.Size(807, 98)
        Me.CtlMemberInfo1.TabIndex = 2
        Me.CtlMemberInfo1.TabStop = False
        '
        'frmMemberStoreValue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(813, 381)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberStoreValue"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "会员充值"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grd3 As beldeLio.NetGrid
    Friend WithEvents txtGivePercent As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredValueAmountFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTotalAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents CtlMemberInfo1 As CtlMemberInfo
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnGetCard As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnStore As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtRule As System.Windows.Forms.TextBox
    Friend WithEvents txtSalesWorkerNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOpenMoneyBox As System.Windows.Forms.Button
End Class
