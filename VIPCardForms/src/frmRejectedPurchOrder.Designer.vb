<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRejectedPurchOrder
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
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.txtTotalDue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtTotalQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCurPayAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.tvLeft = New System.Windows.Forms.TreeView
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.grdDetail = New beldeLio.NetGrid
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnAddProduct = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtVerdorPayMoney = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.txtOrderNumber = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtVendorID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtWorkerID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.txtTotalDue, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtTotalQty, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtCurPayAmount, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(1, 337)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(774, 34)
        Me.TableLayoutPanel7.TabIndex = 174
        '
        'txtTotalDue
        '
        Me.txtTotalDue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTotalDue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTotalDue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTotalDue.EditorForeColor = System.Drawing.Color.Red
        Me.txtTotalDue.EditorLocked = True
        Me.txtTotalDue.EditorMultiLine = False
        Me.txtTotalDue.EditorText = ""
        Me.txtTotalDue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTotalDue.EditorValue = ""
        Me.txtTotalDue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTotalDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalDue.LabelForeColor = System.Drawing.Color.Black
        Me.txtTotalDue.LabelText = "金额合计："
        Me.txtTotalDue.LabelVisible = True
        Me.txtTotalDue.LabelWidth = 80
        Me.txtTotalDue.Location = New System.Drawing.Point(520, 4)
        Me.txtTotalDue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTotalDue.MarkForeColor = System.Drawing.Color.Red
        Me.txtTotalDue.MarkText = ""
        Me.txtTotalDue.MarkWidth = 11
        Me.txtTotalDue.MaxLength = 0
        Me.txtTotalDue.MaxValue = 0.0!
        Me.txtTotalDue.MinValue = 0.0!
        Me.txtTotalDue.Name = "txtTotalDue"
        Me.txtTotalDue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalDue.NoteForeColor = System.Drawing.Color.Black
        Me.txtTotalDue.NoteLeftIndent = 2
        Me.txtTotalDue.NoteText = ""
        Me.txtTotalDue.NoteVisible = False
        Me.txtTotalDue.NoteWidth = 50
        Me.txtTotalDue.Size = New System.Drawing.Size(250, 26)
        Me.txtTotalDue.TabIndex = 173
        Me.txtTotalDue.TextFormat = ""
        Me.txtTotalDue.TextMultiLine = False
        Me.txtTotalDue.TextWidth = 200
        '
        'txtTotalQty
        '
        Me.txtTotalQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTotalQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTotalQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTotalQty.EditorForeColor = System.Drawing.Color.Red
        Me.txtTotalQty.EditorLocked = True
        Me.txtTotalQty.EditorMultiLine = False
        Me.txtTotalQty.EditorText = ""
        Me.txtTotalQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTotalQty.EditorValue = ""
        Me.txtTotalQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTotalQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtTotalQty.LabelText = "数量合计："
        Me.txtTotalQty.LabelVisible = True
        Me.txtTotalQty.LabelWidth = 80
        Me.txtTotalQty.Location = New System.Drawing.Point(262, 4)
        Me.txtTotalQty.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTotalQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtTotalQty.MarkText = ""
        Me.txtTotalQty.MarkWidth = 11
        Me.txtTotalQty.MaxLength = 0
        Me.txtTotalQty.MaxValue = 0.0!
        Me.txtTotalQty.MinValue = 0.0!
        Me.txtTotalQty.Name = "txtTotalQty"
        Me.txtTotalQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTotalQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtTotalQty.NoteLeftIndent = 2
        Me.txtTotalQty.NoteText = ""
        Me.txtTotalQty.NoteVisible = False
        Me.txtTotalQty.NoteWidth = 50
        Me.txtTotalQty.Size = New System.Drawing.Size(250, 26)
        Me.txtTotalQty.TabIndex = 175
        Me.txtTotalQty.TextFormat = ""
        Me.txtTotalQty.TextMultiLine = False
        Me.txtTotalQty.TextWidth = 200
        '
        'txtCurPayAmount
        '
        Me.txtCurPayAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCurPayAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCurPayAmount.EditorForeColor = System.Drawing.Color.Blue
        Me.txtCurPayAmount.EditorLocked = False
        Me.txtCurPayAmount.EditorMultiLine = False
        Me.txtCurPayAmount.EditorText = ""
        Me.txtCurPayAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCurPayAmount.EditorValue = ""
        Me.txtCurPayAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCurPayAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurPayAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCurPayAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtCurPayAmount.LabelText = "本次退款："
        Me.txtCurPayAmount.LabelVisible = True
        Me.txtCurPayAmount.LabelWidth = 100
        Me.txtCurPayAmount.Location = New System.Drawing.Point(4, 4)
        Me.txtCurPayAmount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCurPayAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtCurPayAmount.MarkText = ""
        Me.txtCurPayAmount.MarkWidth = 11
        Me.txtCurPayAmount.MaxLength = 0
        Me.txtCurPayAmount.MaxValue = 0.0!
        Me.txtCurPayAmount.MinValue = 0.0!
        Me.txtCurPayAmount.Name = "txtCurPayAmount"
        Me.txtCurPayAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCurPayAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtCurPayAmount.NoteLeftIndent = 2
        Me.txtCurPayAmount.NoteText = ""
        Me.txtCurPayAmount.NoteVisible = False
        Me.txtCurPayAmount.NoteWidth = 50
        Me.txtCurPayAmount.Size = New System.Drawing.Size(234, 26)
        Me.txtCurPayAmount.TabIndex = 174
        Me.txtCurPayAmount.TextFormat = ""
        Me.txtCurPayAmount.TextMultiLine = False
        Me.txtCurPayAmount.TextWidth = 200
        '
        'tvLeft
        '
        Me.tvLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLeft.Location = New System.Drawing.Point(3, 43)
        Me.tvLeft.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.tvLeft.Name = "tvLeft"
        Me.tvLeft.Size = New System.Drawing.Size(213, 372)
        Me.tvLeft.TabIndex = 181
        Me.tvLeft.TabStop = False
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.grdDetail, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel7, 0, 1)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(220, 43)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(776, 372)
        Me.TableLayoutPanel9.TabIndex = 173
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
        Me.grdDetail.EditMode = beldeLio.Enums.NetGridEditMode.EditOnKeyDownOrDblClick
        Me.grdDetail.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdDetail.GridID = "NetGrid2"
        Me.grdDetail.ImageList = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(1, 1)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdDetail.Size = New System.Drawing.Size(774, 334)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 173
        Me.grdDetail.Zoom = 1.0!
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 217.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tvLeft, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel9, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel10, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 109)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(999, 418)
        Me.TableLayoutPanel1.TabIndex = 177
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 118.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.txtProductCode, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.btnAddProduct, 2, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(220, 3)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(778, 34)
        Me.TableLayoutPanel10.TabIndex = 171
        '
        'txtProductCode
        '
        Me.txtProductCode.BackColor = System.Drawing.Color.White
        Me.txtProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProductCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtProductCode.Key = Nothing
        Me.txtProductCode.Location = New System.Drawing.Point(121, 3)
        Me.txtProductCode.MaxLength = 32767
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(576, 27)
        Me.txtProductCode.TabIndex = 15
        Me.txtProductCode.VisibleOfHistoryButton = False
        Me.txtProductCode.VisibleOfSearchButton = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 30)
        Me.Label2.TabIndex = 167
        Me.Label2.Text = "输入退货项目："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAddProduct
        '
        Me.btnAddProduct.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddProduct.Location = New System.Drawing.Point(703, 3)
        Me.btnAddProduct.Name = "btnAddProduct"
        Me.btnAddProduct.Size = New System.Drawing.Size(72, 28)
        Me.btnAddProduct.TabIndex = 15
        Me.btnAddProduct.Text = "添加"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 28)
        Me.Label1.TabIndex = 180
        Me.Label1.Text = "双击选择退货项目"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(1005, 571)
        Me.TableLayoutPanel6.TabIndex = 182
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 533)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(999, 35)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(541, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 29)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(463, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 29)
        Me.btnOK.TabIndex = 170
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtVerdorPayMoney)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(458, 33)
        Me.Panel1.TabIndex = 171
        '
        'txtVerdorPayMoney
        '
        Me.txtVerdorPayMoney.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtVerdorPayMoney.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtVerdorPayMoney.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtVerdorPayMoney.EditorForeColor = System.Drawing.Color.Black
        Me.txtVerdorPayMoney.EditorLocked = True
        Me.txtVerdorPayMoney.EditorMultiLine = False
        Me.txtVerdorPayMoney.EditorText = ""
        Me.txtVerdorPayMoney.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtVerdorPayMoney.EditorValue = ""
        Me.txtVerdorPayMoney.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtVerdorPayMoney.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerdorPayMoney.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVerdorPayMoney.LabelForeColor = System.Drawing.Color.Black
        Me.txtVerdorPayMoney.LabelText = "本期应付余额："
        Me.txtVerdorPayMoney.LabelVisible = True
        Me.txtVerdorPayMoney.LabelWidth = 100
        Me.txtVerdorPayMoney.Location = New System.Drawing.Point(222, 0)
        Me.txtVerdorPayMoney.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtVerdorPayMoney.MarkForeColor = System.Drawing.Color.Red
        Me.txtVerdorPayMoney.MarkText = ""
        Me.txtVerdorPayMoney.MarkWidth = 11
        Me.txtVerdorPayMoney.MaxLength = 0
        Me.txtVerdorPayMoney.MaxValue = 0.0!
        Me.txtVerdorPayMoney.MinValue = 0.0!
        Me.txtVerdorPayMoney.Name = "txtVerdorPayMoney"
        Me.txtVerdorPayMoney.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVerdorPayMoney.NoteForeColor = System.Drawing.Color.Black
        Me.txtVerdorPayMoney.NoteLeftIndent = 2
        Me.txtVerdorPayMoney.NoteText = ""
        Me.txtVerdorPayMoney.NoteVisible = False
        Me.txtVerdorPayMoney.NoteWidth = 50
        Me.txtVerdorPayMoney.Size = New System.Drawing.Size(236, 33)
        Me.txtVerdorPayMoney.TabIndex = 175
        Me.txtVerdorPayMoney.TextFormat = ""
        Me.txtVerdorPayMoney.TextMultiLine = False
        Me.txtVerdorPayMoney.TextWidth = 200
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel8)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(999, 100)
        Me.GroupBox1.TabIndex = 176
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "订单信息"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel8.Controls.Add(Me.txtOrderNumber, 2, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtVendorID, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.txtWorkerID, 1, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.txtOrderDate, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtShopID, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtOrderNote, 2, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 22)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(993, 75)
        Me.TableLayoutPanel8.TabIndex = 172
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNumber.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderNumber.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.EditorLocked = False
        Me.txtOrderNumber.EditorMultiLine = False
        Me.txtOrderNumber.EditorText = ""
        Me.txtOrderNumber.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNumber.EditorValue = ""
        Me.txtOrderNumber.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderNumber.Enabled = False
        Me.txtOrderNumber.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.LabelText = "OrderNumber"
        Me.txtOrderNumber.LabelVisible = True
        Me.txtOrderNumber.LabelWidth = 100
        Me.txtOrderNumber.Location = New System.Drawing.Point(665, 3)
        Me.txtOrderNumber.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNumber.MarkText = ""
        Me.txtOrderNumber.MarkWidth = 9
        Me.txtOrderNumber.MaxLength = 0
        Me.txtOrderNumber.MaxValue = 0.0!
        Me.txtOrderNumber.MinValue = 0.0!
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.NoteLeftIndent = 2
        Me.txtOrderNumber.NoteText = ""
        Me.txtOrderNumber.NoteVisible = False
        Me.txtOrderNumber.NoteWidth = 50
        Me.txtOrderNumber.Size = New System.Drawing.Size(325, 29)
        Me.txtOrderNumber.TabIndex = 175
        Me.txtOrderNumber.TextFormat = ""
        Me.txtOrderNumber.TextMultiLine = False
        Me.txtOrderNumber.TextWidth = 200
        '
        'txtVendorID
        '
        Me.txtVendorID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtVendorID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtVendorID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVendorID.EditorForeColor = System.Drawing.Color.Black
        Me.txtVendorID.EditorLocked = False
        Me.txtVendorID.EditorMultiLine = False
        Me.txtVendorID.EditorText = ""
        Me.txtVendorID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtVendorID.EditorValue = ""
        Me.txtVendorID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtVendorID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID.LabelForeColor = System.Drawing.Color.Black
        Me.txtVendorID.LabelText = "VendorID"
        Me.txtVendorID.LabelVisible = True
        Me.txtVendorID.LabelWidth = 100
        Me.txtVendorID.Location = New System.Drawing.Point(3, 38)
        Me.txtVendorID.MarkForeColor = System.Drawing.Color.Red
        Me.txtVendorID.MarkText = ""
        Me.txtVendorID.MarkWidth = 9
        Me.txtVendorID.MaxLength = 0
        Me.txtVendorID.MaxValue = 0.0!
        Me.txtVendorID.MinValue = 0.0!
        Me.txtVendorID.Name = "txtVendorID"
        Me.txtVendorID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID.NoteForeColor = System.Drawing.Color.Black
        Me.txtVendorID.NoteLeftIndent = 2
        Me.txtVendorID.NoteText = ""
        Me.txtVendorID.NoteVisible = False
        Me.txtVendorID.NoteWidth = 50
        Me.txtVendorID.Size = New System.Drawing.Size(325, 34)
        Me.txtVendorID.TabIndex = 172
        Me.txtVendorID.TextFormat = ""
        Me.txtVendorID.TextMultiLine = False
        Me.txtVendorID.TextWidth = 200
        '
        'txtWorkerID
        '
        Me.txtWorkerID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtWorkerID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWorkerID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWorkerID.EditorForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.EditorLocked = False
        Me.txtWorkerID.EditorMultiLine = False
        Me.txtWorkerID.EditorText = ""
        Me.txtWorkerID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWorkerID.EditorValue = ""
        Me.txtWorkerID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtWorkerID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerID.LabelForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.LabelText = "WorkerID"
        Me.txtWorkerID.LabelVisible = True
        Me.txtWorkerID.LabelWidth = 100
        Me.txtWorkerID.Location = New System.Drawing.Point(334, 38)
        Me.txtWorkerID.MarkForeColor = System.Drawing.Color.Red
        Me.txtWorkerID.MarkText = ""
        Me.txtWorkerID.MarkWidth = 9
        Me.txtWorkerID.MaxLength = 0
        Me.txtWorkerID.MaxValue = 0.0!
        Me.txtWorkerID.MinValue = 0.0!
        Me.txtWorkerID.Name = "txtWorkerID"
        Me.txtWorkerID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerID.NoteForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.NoteLeftIndent = 2
        Me.txtWorkerID.NoteText = ""
        Me.txtWorkerID.NoteVisible = False
        Me.txtWorkerID.NoteWidth = 50
        Me.txtWorkerID.Size = New System.Drawing.Size(325, 34)
        Me.txtWorkerID.TabIndex = 170
        Me.txtWorkerID.TextFormat = ""
        Me.txtWorkerID.TextMultiLine = False
        Me.txtWorkerID.TextWidth = 200
        '
        'txtOrderDate
        '
        Me.txtOrderDate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDate.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDate.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.EditorLocked = False
        Me.txtOrderDate.EditorMultiLine = False
        Me.txtOrderDate.EditorText = ""
        Me.txtOrderDate.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDate.EditorValue = New Date(2012, 12, 27, 15, 0, 56, 811)
        Me.txtOrderDate.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDate.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDate.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.LabelText = "OrderDate"
        Me.txtOrderDate.LabelVisible = True
        Me.txtOrderDate.LabelWidth = 100
        Me.txtOrderDate.Location = New System.Drawing.Point(3, 3)
        Me.txtOrderDate.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDate.MarkText = ""
        Me.txtOrderDate.MarkWidth = 9
        Me.txtOrderDate.MaxLength = 0
        Me.txtOrderDate.MaxValue = 0.0!
        Me.txtOrderDate.MinValue = 0.0!
        Me.txtOrderDate.Name = "txtOrderDate"
        Me.txtOrderDate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDate.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.NoteLeftIndent = 2
        Me.txtOrderDate.NoteText = ""
        Me.txtOrderDate.NoteVisible = False
        Me.txtOrderDate.NoteWidth = 50
        Me.txtOrderDate.Size = New System.Drawing.Size(325, 29)
        Me.txtOrderDate.TabIndex = 169
        Me.txtOrderDate.TextFormat = ""
        Me.txtOrderDate.TextMultiLine = False
        Me.txtOrderDate.TextWidth = 200
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorLocked = False
        Me.txtShopID.EditorMultiLine = False
        Me.txtShopID.EditorText = ""
        Me.txtShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID.EditorValue = ""
        Me.txtShopID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID.LabelText = "ShopID"
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 100
        Me.txtShopID.Location = New System.Drawing.Point(334, 3)
        Me.txtShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID.MarkText = ""
        Me.txtShopID.MarkWidth = 9
        Me.txtShopID.MaxLength = 0
        Me.txtShopID.MaxValue = 0.0!
        Me.txtShopID.MinValue = 0.0!
        Me.txtShopID.Name = "txtShopID"
        Me.txtShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID.NoteLeftIndent = 2
        Me.txtShopID.NoteText = ""
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(325, 29)
        Me.txtShopID.TabIndex = 174
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtOrderNote
        '
        Me.txtOrderNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.EditorLocked = False
        Me.txtOrderNote.EditorMultiLine = False
        Me.txtOrderNote.EditorText = ""
        Me.txtOrderNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNote.EditorValue = ""
        Me.txtOrderNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.LabelText = "OrderNote"
        Me.txtOrderNote.LabelVisible = True
        Me.txtOrderNote.LabelWidth = 100
        Me.txtOrderNote.Location = New System.Drawing.Point(665, 38)
        Me.txtOrderNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNote.MarkText = ""
        Me.txtOrderNote.MarkWidth = 9
        Me.txtOrderNote.MaxLength = 0
        Me.txtOrderNote.MaxValue = 0.0!
        Me.txtOrderNote.MinValue = 0.0!
        Me.txtOrderNote.Name = "txtOrderNote"
        Me.txtOrderNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.NoteLeftIndent = 2
        Me.txtOrderNote.NoteText = ""
        Me.txtOrderNote.NoteVisible = False
        Me.txtOrderNote.NoteWidth = 50
        Me.txtOrderNote.Size = New System.Drawing.Size(325, 34)
        Me.txtOrderNote.TabIndex = 171
        Me.txtOrderNote.TextFormat = ""
        Me.txtOrderNote.TextMultiLine = False
        Me.txtOrderNote.TextWidth = 200
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 527)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(999, 41)
        Me.TableLayoutPanel3.TabIndex = 11
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(242, 12)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1005, 571)
        Me.TableLayoutPanel4.TabIndex = 181
        '
        'frmRejectedPurchOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1005, 571)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRejectedPurchOrder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "采购退货单"
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTotalDue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtTotalQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCurPayAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents tvLeft As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAddProduct As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtOrderNumber As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtVendorID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtWorkerID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtVerdorPayMoney As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
