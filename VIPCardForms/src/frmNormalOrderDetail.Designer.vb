<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNormalOrderDetail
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
        Me.grdDetail = New beldeLio.NetGrid
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtTotalAmountDiscount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderNumber = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMemberName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPayment_Cash = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPayment_StoredVal = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPayment_BankCard = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPayment_ReplaceMoney = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPayment_Other = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOpUserID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtStoredValueAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grdIntroducer = New beldeLio.NetGrid
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.grdWorker = New beldeLio.NetGrid
        Me.txtOrderNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grdDetail, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtOrderNote, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 234.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(841, 519)
        Me.TableLayoutPanel1.TabIndex = 0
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
        Me.grdDetail.Location = New System.Drawing.Point(1, 288)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdDetail.ShowTreeLines = False
        Me.grdDetail.ShowTreeNodeImage = False
        Me.grdDetail.Size = New System.Drawing.Size(839, 230)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 10
        Me.grdDetail.Zoom = 1.0!
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtTotalAmountDiscount, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrderNumber, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMemberName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrderType, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtCardNo, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPayment_Cash, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPayment_StoredVal, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPayment_BankCard, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtStoredScoreQty, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPayment_ReplaceMoney, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPayment_Other, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOpUserID, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrderDate, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtStoredValueAmount, 1, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(835, 228)
        Me.TableLayoutPanel2.TabIndex = 0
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
        Me.txtTotalAmountDiscount.EditorForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.EditorLocked = False
        Me.txtTotalAmountDiscount.EditorMultiLine = False
        Me.txtTotalAmountDiscount.EditorText = ""
        Me.txtTotalAmountDiscount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTotalAmountDiscount.EditorValue = ""
        Me.txtTotalAmountDiscount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTotalAmountDiscount.Enabled = False
        Me.txtTotalAmountDiscount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmountDiscount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmountDiscount.LabelForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.LabelText = "消费金额："
        Me.txtTotalAmountDiscount.LabelVisible = True
        Me.txtTotalAmountDiscount.LabelWidth = 100
        Me.txtTotalAmountDiscount.Location = New System.Drawing.Point(421, 36)
        Me.txtTotalAmountDiscount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtTotalAmountDiscount.MarkForeColor = System.Drawing.Color.Red
        Me.txtTotalAmountDiscount.MarkText = ""
        Me.txtTotalAmountDiscount.MarkWidth = 9
        Me.txtTotalAmountDiscount.MaxLength = 0
        Me.txtTotalAmountDiscount.MaxValue = 0
        Me.txtTotalAmountDiscount.MinValue = 0
        Me.txtTotalAmountDiscount.Name = "txtTotalAmountDiscount"
        Me.txtTotalAmountDiscount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTotalAmountDiscount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalAmountDiscount.NoteForeColor = System.Drawing.Color.Black
        Me.txtTotalAmountDiscount.NoteLeftIndent = 2
        Me.txtTotalAmountDiscount.NoteText = "Note"
        Me.txtTotalAmountDiscount.NoteVisible = False
        Me.txtTotalAmountDiscount.NoteWidth = 50
        Me.txtTotalAmountDiscount.Size = New System.Drawing.Size(410, 24)
        Me.txtTotalAmountDiscount.TabIndex = 3
        Me.txtTotalAmountDiscount.TextFormat = ""
        Me.txtTotalAmountDiscount.TextMultiLine = False
        Me.txtTotalAmountDiscount.TextWidth = 200
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNumber.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderNumber.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderNumber.EditorAutoSize = True
        Me.txtOrderNumber.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderNumber.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderNumber.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderNumber.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderNumber.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderNumber.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderNumber.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.EditorLocked = False
        Me.txtOrderNumber.EditorMultiLine = False
        Me.txtOrderNumber.EditorText = ""
        Me.txtOrderNumber.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNumber.EditorValue = ""
        Me.txtOrderNumber.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderNumber.Enabled = False
        Me.txtOrderNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderNumber.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderNumber.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.LabelText = "订单编号："
        Me.txtOrderNumber.LabelVisible = True
        Me.txtOrderNumber.LabelWidth = 100
        Me.txtOrderNumber.Location = New System.Drawing.Point(4, 36)
        Me.txtOrderNumber.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderNumber.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNumber.MarkText = ""
        Me.txtOrderNumber.MarkWidth = 9
        Me.txtOrderNumber.MaxLength = 0
        Me.txtOrderNumber.MaxValue = 0
        Me.txtOrderNumber.MinValue = 0
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderNumber.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.NoteLeftIndent = 2
        Me.txtOrderNumber.NoteText = "Note"
        Me.txtOrderNumber.NoteVisible = False
        Me.txtOrderNumber.NoteWidth = 50
        Me.txtOrderNumber.Size = New System.Drawing.Size(409, 24)
        Me.txtOrderNumber.TabIndex = 2
        Me.txtOrderNumber.TextFormat = ""
        Me.txtOrderNumber.TextMultiLine = False
        Me.txtOrderNumber.TextWidth = 200
        '
        'txtMemberName
        '
        Me.txtMemberName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberName.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMemberName.EditorAutoSize = True
        Me.txtMemberName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtMemberName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberName.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberName.EditorLocked = False
        Me.txtMemberName.EditorMultiLine = False
        Me.txtMemberName.EditorText = ""
        Me.txtMemberName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMemberName.EditorValue = ""
        Me.txtMemberName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberName.Enabled = False
        Me.txtMemberName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberName.LabelText = "会员姓名："
        Me.txtMemberName.LabelVisible = True
        Me.txtMemberName.LabelWidth = 100
        Me.txtMemberName.Location = New System.Drawing.Point(421, 3)
        Me.txtMemberName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMemberName.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberName.MarkText = ""
        Me.txtMemberName.MarkWidth = 9
        Me.txtMemberName.MaxLength = 0
        Me.txtMemberName.MaxValue = 0
        Me.txtMemberName.MinValue = 0
        Me.txtMemberName.Name = "txtMemberName"
        Me.txtMemberName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberName.NoteLeftIndent = 2
        Me.txtMemberName.NoteText = "Note"
        Me.txtMemberName.NoteVisible = False
        Me.txtMemberName.NoteWidth = 50
        Me.txtMemberName.Size = New System.Drawing.Size(410, 24)
        Me.txtMemberName.TabIndex = 1
        Me.txtMemberName.TextFormat = ""
        Me.txtMemberName.TextMultiLine = False
        Me.txtMemberName.TextWidth = 200
        '
        'txtOrderType
        '
        Me.txtOrderType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderType.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderType.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderType.EditorAutoSize = True
        Me.txtOrderType.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderType.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderType.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderType.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderType.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderType.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderType.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderType.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderType.EditorLocked = False
        Me.txtOrderType.EditorMultiLine = False
        Me.txtOrderType.EditorText = ""
        Me.txtOrderType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderType.EditorValue = ""
        Me.txtOrderType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderType.Enabled = False
        Me.txtOrderType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderType.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderType.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderType.LabelText = "订单类型："
        Me.txtOrderType.LabelVisible = True
        Me.txtOrderType.LabelWidth = 100
        Me.txtOrderType.Location = New System.Drawing.Point(421, 201)
        Me.txtOrderType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderType.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderType.MarkText = ""
        Me.txtOrderType.MarkWidth = 9
        Me.txtOrderType.MaxLength = 0
        Me.txtOrderType.MaxValue = 0
        Me.txtOrderType.MinValue = 0
        Me.txtOrderType.Name = "txtOrderType"
        Me.txtOrderType.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderType.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderType.NoteLeftIndent = 2
        Me.txtOrderType.NoteText = "Note"
        Me.txtOrderType.NoteVisible = False
        Me.txtOrderType.NoteWidth = 50
        Me.txtOrderType.Size = New System.Drawing.Size(410, 24)
        Me.txtOrderType.TabIndex = 12
        Me.txtOrderType.TextFormat = ""
        Me.txtOrderType.TextMultiLine = False
        Me.txtOrderType.TextWidth = 200
        '
        'txtCardNo
        '
        Me.txtCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardNo.EditorAutoSize = True
        Me.txtCardNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo.EditorLocked = False
        Me.txtCardNo.EditorMultiLine = False
        Me.txtCardNo.EditorText = ""
        Me.txtCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo.EditorValue = ""
        Me.txtCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo.Enabled = False
        Me.txtCardNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo.LabelText = "会员卡号："
        Me.txtCardNo.LabelVisible = True
        Me.txtCardNo.LabelWidth = 100
        Me.txtCardNo.Location = New System.Drawing.Point(4, 3)
        Me.txtCardNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo.MarkText = ""
        Me.txtCardNo.MarkWidth = 9
        Me.txtCardNo.MaxLength = 0
        Me.txtCardNo.MaxValue = 0
        Me.txtCardNo.MinValue = 0
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo.NoteLeftIndent = 2
        Me.txtCardNo.NoteText = "Note"
        Me.txtCardNo.NoteVisible = False
        Me.txtCardNo.NoteWidth = 50
        Me.txtCardNo.Size = New System.Drawing.Size(409, 24)
        Me.txtCardNo.TabIndex = 0
        Me.txtCardNo.TextFormat = ""
        Me.txtCardNo.TextMultiLine = False
        Me.txtCardNo.TextWidth = 200
        '
        'txtPayment_Cash
        '
        Me.txtPayment_Cash.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPayment_Cash.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPayment_Cash.ColumnSepWidth = CType(1, Byte)
        Me.txtPayment_Cash.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPayment_Cash.EditorAutoSize = True
        Me.txtPayment_Cash.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_Cash.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_Cash.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_Cash.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_Cash.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_Cash.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_Cash.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPayment_Cash.EditorForeColor = System.Drawing.Color.Black
        Me.txtPayment_Cash.EditorLocked = False
        Me.txtPayment_Cash.EditorMultiLine = False
        Me.txtPayment_Cash.EditorText = ""
        Me.txtPayment_Cash.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPayment_Cash.EditorValue = ""
        Me.txtPayment_Cash.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPayment_Cash.Enabled = False
        Me.txtPayment_Cash.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayment_Cash.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_Cash.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_Cash.LabelForeColor = System.Drawing.Color.Black
        Me.txtPayment_Cash.LabelText = "现金支付："
        Me.txtPayment_Cash.LabelVisible = True
        Me.txtPayment_Cash.LabelWidth = 100
        Me.txtPayment_Cash.Location = New System.Drawing.Point(4, 69)
        Me.txtPayment_Cash.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPayment_Cash.MarkForeColor = System.Drawing.Color.Red
        Me.txtPayment_Cash.MarkText = ""
        Me.txtPayment_Cash.MarkWidth = 9
        Me.txtPayment_Cash.MaxLength = 0
        Me.txtPayment_Cash.MaxValue = 0
        Me.txtPayment_Cash.MinValue = 0
        Me.txtPayment_Cash.Name = "txtPayment_Cash"
        Me.txtPayment_Cash.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_Cash.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_Cash.NoteForeColor = System.Drawing.Color.Black
        Me.txtPayment_Cash.NoteLeftIndent = 2
        Me.txtPayment_Cash.NoteText = "Note"
        Me.txtPayment_Cash.NoteVisible = False
        Me.txtPayment_Cash.NoteWidth = 50
        Me.txtPayment_Cash.Size = New System.Drawing.Size(409, 24)
        Me.txtPayment_Cash.TabIndex = 4
        Me.txtPayment_Cash.TextFormat = ""
        Me.txtPayment_Cash.TextMultiLine = False
        Me.txtPayment_Cash.TextWidth = 200
        '
        'txtPayment_StoredVal
        '
        Me.txtPayment_StoredVal.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPayment_StoredVal.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPayment_StoredVal.ColumnSepWidth = CType(1, Byte)
        Me.txtPayment_StoredVal.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPayment_StoredVal.EditorAutoSize = True
        Me.txtPayment_StoredVal.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_StoredVal.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_StoredVal.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_StoredVal.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_StoredVal.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_StoredVal.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_StoredVal.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPayment_StoredVal.EditorForeColor = System.Drawing.Color.Black
        Me.txtPayment_StoredVal.EditorLocked = False
        Me.txtPayment_StoredVal.EditorMultiLine = False
        Me.txtPayment_StoredVal.EditorText = ""
        Me.txtPayment_StoredVal.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPayment_StoredVal.EditorValue = ""
        Me.txtPayment_StoredVal.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPayment_StoredVal.Enabled = False
        Me.txtPayment_StoredVal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayment_StoredVal.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_StoredVal.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_StoredVal.LabelForeColor = System.Drawing.Color.Black
        Me.txtPayment_StoredVal.LabelText = "储值支付："
        Me.txtPayment_StoredVal.LabelVisible = True
        Me.txtPayment_StoredVal.LabelWidth = 100
        Me.txtPayment_StoredVal.Location = New System.Drawing.Point(421, 69)
        Me.txtPayment_StoredVal.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPayment_StoredVal.MarkForeColor = System.Drawing.Color.Red
        Me.txtPayment_StoredVal.MarkText = ""
        Me.txtPayment_StoredVal.MarkWidth = 9
        Me.txtPayment_StoredVal.MaxLength = 0
        Me.txtPayment_StoredVal.MaxValue = 0
        Me.txtPayment_StoredVal.MinValue = 0
        Me.txtPayment_StoredVal.Name = "txtPayment_StoredVal"
        Me.txtPayment_StoredVal.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_StoredVal.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_StoredVal.NoteForeColor = System.Drawing.Color.Black
        Me.txtPayment_StoredVal.NoteLeftIndent = 2
        Me.txtPayment_StoredVal.NoteText = "Note"
        Me.txtPayment_StoredVal.NoteVisible = False
        Me.txtPayment_StoredVal.NoteWidth = 50
        Me.txtPayment_StoredVal.Size = New System.Drawing.Size(410, 24)
        Me.txtPayment_StoredVal.TabIndex = 5
        Me.txtPayment_StoredVal.TextFormat = ""
        Me.txtPayment_StoredVal.TextMultiLine = False
        Me.txtPayment_StoredVal.TextWidth = 200
        '
        'txtPayment_BankCard
        '
        Me.txtPayment_BankCard.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPayment_BankCard.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPayment_BankCard.ColumnSepWidth = CType(1, Byte)
        Me.txtPayment_BankCard.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPayment_BankCard.EditorAutoSize = True
        Me.txtPayment_BankCard.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_BankCard.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_BankCard.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_BankCard.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_BankCard.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_BankCard.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_BankCard.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPayment_BankCard.EditorForeColor = System.Drawing.Color.Black
        Me.txtPayment_BankCard.EditorLocked = False
        Me.txtPayment_BankCard.EditorMultiLine = False
        Me.txtPayment_BankCard.EditorText = ""
        Me.txtPayment_BankCard.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPayment_BankCard.EditorValue = ""
        Me.txtPayment_BankCard.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPayment_BankCard.Enabled = False
        Me.txtPayment_BankCard.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayment_BankCard.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_BankCard.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_BankCard.LabelForeColor = System.Drawing.Color.Black
        Me.txtPayment_BankCard.LabelText = "银行卡支付："
        Me.txtPayment_BankCard.LabelVisible = True
        Me.txtPayment_BankCard.LabelWidth = 100
        Me.txtPayment_BankCard.Location = New System.Drawing.Point(4, 102)
        Me.txtPayment_BankCard.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPayment_BankCard.MarkForeColor = System.Drawing.Color.Red
        Me.txtPayment_BankCard.MarkText = ""
        Me.txtPayment_BankCard.MarkWidth = 9
        Me.txtPayment_BankCard.MaxLength = 0
        Me.txtPayment_BankCard.MaxValue = 0
        Me.txtPayment_BankCard.MinValue = 0
        Me.txtPayment_BankCard.Name = "txtPayment_BankCard"
        Me.txtPayment_BankCard.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_BankCard.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_BankCard.NoteForeColor = System.Drawing.Color.Black
        Me.txtPayment_BankCard.NoteLeftIndent = 2
        Me.txtPayment_BankCard.NoteText = "Note"
        Me.txtPayment_BankCard.NoteVisible = False
        Me.txtPayment_BankCard.NoteWidth = 50
        Me.txtPayment_BankCard.Size = New System.Drawing.Size(409, 24)
        Me.txtPayment_BankCard.TabIndex = 6
        Me.txtPayment_BankCard.TextFormat = ""
        Me.txtPayment_BankCard.TextMultiLine = False
        Me.txtPayment_BankCard.TextWidth = 200
        '
        'txtStoredScoreQty
        '
        Me.txtStoredScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredScoreQty.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredScoreQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredScoreQty.EditorAutoSize = True
        Me.txtStoredScoreQty.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredScoreQty.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredScoreQty.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredScoreQty.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredScoreQty.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.EditorLocked = False
        Me.txtStoredScoreQty.EditorMultiLine = False
        Me.txtStoredScoreQty.EditorText = ""
        Me.txtStoredScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredScoreQty.EditorValue = ""
        Me.txtStoredScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredScoreQty.Enabled = False
        Me.txtStoredScoreQty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredScoreQty.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.LabelText = "获得积分："
        Me.txtStoredScoreQty.LabelVisible = True
        Me.txtStoredScoreQty.LabelWidth = 100
        Me.txtStoredScoreQty.Location = New System.Drawing.Point(421, 135)
        Me.txtStoredScoreQty.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQty.MarkText = ""
        Me.txtStoredScoreQty.MarkWidth = 9
        Me.txtStoredScoreQty.MaxLength = 0
        Me.txtStoredScoreQty.MaxValue = 0
        Me.txtStoredScoreQty.MinValue = 0
        Me.txtStoredScoreQty.Name = "txtStoredScoreQty"
        Me.txtStoredScoreQty.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.NoteLeftIndent = 2
        Me.txtStoredScoreQty.NoteText = "Note"
        Me.txtStoredScoreQty.NoteVisible = False
        Me.txtStoredScoreQty.NoteWidth = 50
        Me.txtStoredScoreQty.Size = New System.Drawing.Size(410, 24)
        Me.txtStoredScoreQty.TabIndex = 9
        Me.txtStoredScoreQty.TextFormat = ""
        Me.txtStoredScoreQty.TextMultiLine = False
        Me.txtStoredScoreQty.TextWidth = 200
        '
        'txtPayment_ReplaceMoney
        '
        Me.txtPayment_ReplaceMoney.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPayment_ReplaceMoney.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPayment_ReplaceMoney.ColumnSepWidth = CType(1, Byte)
        Me.txtPayment_ReplaceMoney.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPayment_ReplaceMoney.EditorAutoSize = True
        Me.txtPayment_ReplaceMoney.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_ReplaceMoney.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_ReplaceMoney.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_ReplaceMoney.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_ReplaceMoney.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_ReplaceMoney.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_ReplaceMoney.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPayment_ReplaceMoney.EditorForeColor = System.Drawing.Color.Black
        Me.txtPayment_ReplaceMoney.EditorLocked = False
        Me.txtPayment_ReplaceMoney.EditorMultiLine = False
        Me.txtPayment_ReplaceMoney.EditorText = ""
        Me.txtPayment_ReplaceMoney.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPayment_ReplaceMoney.EditorValue = ""
        Me.txtPayment_ReplaceMoney.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPayment_ReplaceMoney.Enabled = False
        Me.txtPayment_ReplaceMoney.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayment_ReplaceMoney.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_ReplaceMoney.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_ReplaceMoney.LabelForeColor = System.Drawing.Color.Black
        Me.txtPayment_ReplaceMoney.LabelText = "优惠券支付："
        Me.txtPayment_ReplaceMoney.LabelVisible = True
        Me.txtPayment_ReplaceMoney.LabelWidth = 100
        Me.txtPayment_ReplaceMoney.Location = New System.Drawing.Point(421, 102)
        Me.txtPayment_ReplaceMoney.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPayment_ReplaceMoney.MarkForeColor = System.Drawing.Color.Red
        Me.txtPayment_ReplaceMoney.MarkText = ""
        Me.txtPayment_ReplaceMoney.MarkWidth = 9
        Me.txtPayment_ReplaceMoney.MaxLength = 0
        Me.txtPayment_ReplaceMoney.MaxValue = 0
        Me.txtPayment_ReplaceMoney.MinValue = 0
        Me.txtPayment_ReplaceMoney.Name = "txtPayment_ReplaceMoney"
        Me.txtPayment_ReplaceMoney.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_ReplaceMoney.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_ReplaceMoney.NoteForeColor = System.Drawing.Color.Black
        Me.txtPayment_ReplaceMoney.NoteLeftIndent = 2
        Me.txtPayment_ReplaceMoney.NoteText = "Note"
        Me.txtPayment_ReplaceMoney.NoteVisible = False
        Me.txtPayment_ReplaceMoney.NoteWidth = 50
        Me.txtPayment_ReplaceMoney.Size = New System.Drawing.Size(410, 24)
        Me.txtPayment_ReplaceMoney.TabIndex = 7
        Me.txtPayment_ReplaceMoney.TextFormat = ""
        Me.txtPayment_ReplaceMoney.TextMultiLine = False
        Me.txtPayment_ReplaceMoney.TextWidth = 200
        '
        'txtPayment_Other
        '
        Me.txtPayment_Other.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPayment_Other.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPayment_Other.ColumnSepWidth = CType(1, Byte)
        Me.txtPayment_Other.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPayment_Other.EditorAutoSize = True
        Me.txtPayment_Other.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_Other.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_Other.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_Other.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtPayment_Other.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_Other.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtPayment_Other.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtPayment_Other.EditorForeColor = System.Drawing.Color.Black
        Me.txtPayment_Other.EditorLocked = False
        Me.txtPayment_Other.EditorMultiLine = False
        Me.txtPayment_Other.EditorText = ""
        Me.txtPayment_Other.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPayment_Other.EditorValue = ""
        Me.txtPayment_Other.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPayment_Other.Enabled = False
        Me.txtPayment_Other.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayment_Other.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_Other.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_Other.LabelForeColor = System.Drawing.Color.Black
        Me.txtPayment_Other.LabelText = "其它支付："
        Me.txtPayment_Other.LabelVisible = True
        Me.txtPayment_Other.LabelWidth = 100
        Me.txtPayment_Other.Location = New System.Drawing.Point(4, 135)
        Me.txtPayment_Other.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPayment_Other.MarkForeColor = System.Drawing.Color.Red
        Me.txtPayment_Other.MarkText = ""
        Me.txtPayment_Other.MarkWidth = 9
        Me.txtPayment_Other.MaxLength = 0
        Me.txtPayment_Other.MaxValue = 0
        Me.txtPayment_Other.MinValue = 0
        Me.txtPayment_Other.Name = "txtPayment_Other"
        Me.txtPayment_Other.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtPayment_Other.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayment_Other.NoteForeColor = System.Drawing.Color.Black
        Me.txtPayment_Other.NoteLeftIndent = 2
        Me.txtPayment_Other.NoteText = "Note"
        Me.txtPayment_Other.NoteVisible = False
        Me.txtPayment_Other.NoteWidth = 50
        Me.txtPayment_Other.Size = New System.Drawing.Size(409, 24)
        Me.txtPayment_Other.TabIndex = 8
        Me.txtPayment_Other.TextFormat = ""
        Me.txtPayment_Other.TextMultiLine = False
        Me.txtPayment_Other.TextWidth = 200
        '
        'txtOpUserID
        '
        Me.txtOpUserID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOpUserID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOpUserID.ColumnSepWidth = CType(1, Byte)
        Me.txtOpUserID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOpUserID.EditorAutoSize = True
        Me.txtOpUserID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOpUserID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOpUserID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOpUserID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOpUserID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOpUserID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOpUserID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOpUserID.EditorForeColor = System.Drawing.Color.Black
        Me.txtOpUserID.EditorLocked = False
        Me.txtOpUserID.EditorMultiLine = False
        Me.txtOpUserID.EditorText = ""
        Me.txtOpUserID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOpUserID.EditorValue = ""
        Me.txtOpUserID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOpUserID.Enabled = False
        Me.txtOpUserID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpUserID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOpUserID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOpUserID.LabelForeColor = System.Drawing.Color.Black
        Me.txtOpUserID.LabelText = "操作员："
        Me.txtOpUserID.LabelVisible = True
        Me.txtOpUserID.LabelWidth = 100
        Me.txtOpUserID.Location = New System.Drawing.Point(4, 201)
        Me.txtOpUserID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOpUserID.MarkForeColor = System.Drawing.Color.Red
        Me.txtOpUserID.MarkText = ""
        Me.txtOpUserID.MarkWidth = 9
        Me.txtOpUserID.MaxLength = 0
        Me.txtOpUserID.MaxValue = 0
        Me.txtOpUserID.MinValue = 0
        Me.txtOpUserID.Name = "txtOpUserID"
        Me.txtOpUserID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOpUserID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOpUserID.NoteForeColor = System.Drawing.Color.Black
        Me.txtOpUserID.NoteLeftIndent = 2
        Me.txtOpUserID.NoteText = "Note"
        Me.txtOpUserID.NoteVisible = False
        Me.txtOpUserID.NoteWidth = 50
        Me.txtOpUserID.Size = New System.Drawing.Size(409, 24)
        Me.txtOpUserID.TabIndex = 10
        Me.txtOpUserID.TextFormat = ""
        Me.txtOpUserID.TextMultiLine = False
        Me.txtOpUserID.TextWidth = 200
        '
        'txtOrderDate
        '
        Me.txtOrderDate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDate.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDate.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDate.EditorAutoSize = True
        Me.txtOrderDate.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDate.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDate.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDate.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDate.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDate.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDate.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.EditorLocked = False
        Me.txtOrderDate.EditorMultiLine = False
        Me.txtOrderDate.EditorText = ""
        Me.txtOrderDate.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderDate.EditorValue = ""
        Me.txtOrderDate.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDate.Enabled = False
        Me.txtOrderDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDate.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDate.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDate.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.LabelText = "消费时间："
        Me.txtOrderDate.LabelVisible = True
        Me.txtOrderDate.LabelWidth = 100
        Me.txtOrderDate.Location = New System.Drawing.Point(4, 168)
        Me.txtOrderDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDate.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDate.MarkText = ""
        Me.txtOrderDate.MarkWidth = 9
        Me.txtOrderDate.MaxLength = 0
        Me.txtOrderDate.MaxValue = 0
        Me.txtOrderDate.MinValue = 0
        Me.txtOrderDate.Name = "txtOrderDate"
        Me.txtOrderDate.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDate.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.NoteLeftIndent = 2
        Me.txtOrderDate.NoteText = "Note"
        Me.txtOrderDate.NoteVisible = False
        Me.txtOrderDate.NoteWidth = 50
        Me.txtOrderDate.Size = New System.Drawing.Size(409, 24)
        Me.txtOrderDate.TabIndex = 11
        Me.txtOrderDate.TextFormat = ""
        Me.txtOrderDate.TextMultiLine = False
        Me.txtOrderDate.TextWidth = 200
        '
        'txtStoredValueAmount
        '
        Me.txtStoredValueAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredValueAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValueAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValueAmount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredValueAmount.EditorAutoSize = True
        Me.txtStoredValueAmount.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtStoredValueAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.EditorForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.EditorLocked = False
        Me.txtStoredValueAmount.EditorMultiLine = False
        Me.txtStoredValueAmount.EditorText = ""
        Me.txtStoredValueAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtStoredValueAmount.EditorValue = ""
        Me.txtStoredValueAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredValueAmount.Enabled = False
        Me.txtStoredValueAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredValueAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.LabelText = "获得储值："
        Me.txtStoredValueAmount.LabelVisible = True
        Me.txtStoredValueAmount.LabelWidth = 100
        Me.txtStoredValueAmount.Location = New System.Drawing.Point(421, 168)
        Me.txtStoredValueAmount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtStoredValueAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.MarkText = ""
        Me.txtStoredValueAmount.MarkWidth = 9
        Me.txtStoredValueAmount.MaxLength = 0
        Me.txtStoredValueAmount.MaxValue = 0
        Me.txtStoredValueAmount.MinValue = 0
        Me.txtStoredValueAmount.Name = "txtStoredValueAmount"
        Me.txtStoredValueAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.NoteLeftIndent = 2
        Me.txtStoredValueAmount.NoteText = "Note"
        Me.txtStoredValueAmount.NoteVisible = False
        Me.txtStoredValueAmount.NoteWidth = 50
        Me.txtStoredValueAmount.Size = New System.Drawing.Size(410, 24)
        Me.txtStoredValueAmount.TabIndex = 13
        Me.txtStoredValueAmount.TextFormat = ""
        Me.txtStoredValueAmount.TextMultiLine = False
        Me.txtStoredValueAmount.TextWidth = 200
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 266)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "订单明细"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(855, 551)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(847, 525)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "订单明细"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grdIntroducer)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(808, 489)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "会员储值积分"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'grdIntroducer
        '
        Me.grdIntroducer.AllowDrop = True
        Me.grdIntroducer.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdIntroducer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdIntroducer.CurrentColumnIndex = -1
        Me.grdIntroducer.CurrentRowIndex = -1
        Me.grdIntroducer.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdIntroducer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdIntroducer.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdIntroducer.EnableTreeView = False
        Me.grdIntroducer.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdIntroducer.GridID = "NetGrid2"
        Me.grdIntroducer.ImageList = Nothing
        Me.grdIntroducer.Location = New System.Drawing.Point(3, 3)
        Me.grdIntroducer.Margin = New System.Windows.Forms.Padding(1)
        Me.grdIntroducer.Name = "grdIntroducer"
        Me.grdIntroducer.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdIntroducer.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdIntroducer.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdIntroducer.ShowTreeLines = False
        Me.grdIntroducer.ShowTreeNodeImage = False
        Me.grdIntroducer.Size = New System.Drawing.Size(802, 483)
        Me.grdIntroducer.StopValidateGrid = False
        Me.grdIntroducer.TabIndex = 11
        Me.grdIntroducer.Zoom = 1.0!
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.grdWorker)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(808, 489)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "员工提成"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'grdWorker
        '
        Me.grdWorker.AllowDrop = True
        Me.grdWorker.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdWorker.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdWorker.CurrentColumnIndex = -1
        Me.grdWorker.CurrentRowIndex = -1
        Me.grdWorker.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdWorker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWorker.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdWorker.EnableTreeView = False
        Me.grdWorker.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdWorker.GridID = "NetGrid2"
        Me.grdWorker.ImageList = Nothing
        Me.grdWorker.Location = New System.Drawing.Point(0, 0)
        Me.grdWorker.Margin = New System.Windows.Forms.Padding(1)
        Me.grdWorker.Name = "grdWorker"
        Me.grdWorker.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdWorker.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdWorker.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdWorker.ShowTreeLines = False
        Me.grdWorker.ShowTreeNodeImage = False
        Me.grdWorker.Size = New System.Drawing.Size(808, 489)
        Me.grdWorker.StopValidateGrid = False
        Me.grdWorker.TabIndex = 11
        Me.grdWorker.Zoom = 1.0!
        '
        'txtOrderNote
        '
        Me.txtOrderNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderNote.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderNote.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderNote.EditorAutoSize = True
        Me.txtOrderNote.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderNote.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderNote.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderNote.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderNote.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderNote.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderNote.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.EditorLocked = False
        Me.txtOrderNote.EditorMultiLine = False
        Me.txtOrderNote.EditorText = ""
        Me.txtOrderNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNote.EditorValue = ""
        Me.txtOrderNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderNote.Enabled = False
        Me.txtOrderNote.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderNote.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.LabelText = "订单备注："
        Me.txtOrderNote.LabelVisible = True
        Me.txtOrderNote.LabelWidth = 100
        Me.txtOrderNote.Location = New System.Drawing.Point(4, 237)
        Me.txtOrderNote.Margin = New System.Windows.Forms.Padding(4, 3, 7, 3)
        Me.txtOrderNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNote.MarkText = ""
        Me.txtOrderNote.MarkWidth = 12
        Me.txtOrderNote.MaxLength = 0
        Me.txtOrderNote.MaxValue = 0
        Me.txtOrderNote.MinValue = 0
        Me.txtOrderNote.Name = "txtOrderNote"
        Me.txtOrderNote.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.NoteLeftIndent = 2
        Me.txtOrderNote.NoteText = "Note"
        Me.txtOrderNote.NoteVisible = False
        Me.txtOrderNote.NoteWidth = 50
        Me.txtOrderNote.Size = New System.Drawing.Size(830, 24)
        Me.txtOrderNote.TabIndex = 13
        Me.txtOrderNote.TextFormat = ""
        Me.txtOrderNote.TextMultiLine = False
        Me.txtOrderNote.TextWidth = 200
        '
        'frmNormalOrderDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(855, 551)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNormalOrderDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "订单明细"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtPayment_ReplaceMoney As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPayment_Other As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPayment_BankCard As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPayment_StoredVal As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPayment_Cash As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTotalAmountDiscount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderNumber As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOpUserID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents grdIntroducer As beldeLio.NetGrid
    Friend WithEvents grdWorker As beldeLio.NetGrid
    Friend WithEvents txtStoredValueAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor

End Class
