<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchAdjustOrder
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.tvLeft = New System.Windows.Forms.TreeView
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.grdDetail = New beldeLio.NetGrid
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnAddProduct = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.txtOrderNumber = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderDate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtWorkerID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAdjustInShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAdjustOutShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(502, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 28)
        Me.btnCancel.TabIndex = 180
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(422, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 28)
        Me.btnOK.TabIndex = 181
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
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
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(220, 43)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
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
        Me.grdDetail.EditMode = beldeLio.Enums.NetGridEditMode.EditProgrammatically
        Me.grdDetail.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdDetail.GridID = "NetGrid2"
        Me.grdDetail.ImageList = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(1, 1)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grdDetail.Size = New System.Drawing.Size(774, 370)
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
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(220, 3)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(774, 34)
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
        Me.txtProductCode.Size = New System.Drawing.Size(572, 27)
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
        Me.Label2.Text = "输入调拨项目："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAddProduct
        '
        Me.btnAddProduct.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddProduct.Location = New System.Drawing.Point(699, 3)
        Me.btnAddProduct.Name = "btnAddProduct"
        Me.btnAddProduct.Size = New System.Drawing.Size(72, 27)
        Me.btnAddProduct.TabIndex = 15
        Me.btnAddProduct.Text = "添加"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 28)
        Me.Label1.TabIndex = 180
        Me.Label1.Text = "双击选择调拨项目"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel8.Controls.Add(Me.txtOrderNumber, 2, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtOrderDate, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtWorkerID, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtOrderNote, 2, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.txtAdjustInShopID, 1, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.txtAdjustOutShopID, 0, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(993, 81)
        Me.TableLayoutPanel8.TabIndex = 175
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNumber.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderNumber.Dock = System.Windows.Forms.DockStyle.Top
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
        Me.txtOrderNumber.Size = New System.Drawing.Size(325, 28)
        Me.txtOrderNumber.TabIndex = 175
        Me.txtOrderNumber.TextFormat = ""
        Me.txtOrderNumber.TextMultiLine = False
        Me.txtOrderNumber.TextWidth = 200
        '
        'txtOrderDate
        '
        Me.txtOrderDate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDate.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDate.Dock = System.Windows.Forms.DockStyle.Top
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
        Me.txtOrderDate.Size = New System.Drawing.Size(325, 28)
        Me.txtOrderDate.TabIndex = 169
        Me.txtOrderDate.TextFormat = ""
        Me.txtOrderDate.TextMultiLine = False
        Me.txtOrderDate.TextWidth = 200
        '
        'txtWorkerID
        '
        Me.txtWorkerID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtWorkerID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtWorkerID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtWorkerID.EditorForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.EditorLocked = False
        Me.txtWorkerID.EditorMultiLine = False
        Me.txtWorkerID.EditorText = ""
        Me.txtWorkerID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWorkerID.EditorValue = ""
        Me.txtWorkerID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtWorkerID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerID.LabelForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.LabelText = "经办人"
        Me.txtWorkerID.LabelVisible = True
        Me.txtWorkerID.LabelWidth = 100
        Me.txtWorkerID.Location = New System.Drawing.Point(334, 3)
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
        Me.txtWorkerID.Size = New System.Drawing.Size(325, 28)
        Me.txtWorkerID.TabIndex = 170
        Me.txtWorkerID.TextFormat = ""
        Me.txtWorkerID.TextMultiLine = False
        Me.txtWorkerID.TextWidth = 200
        '
        'txtOrderNote
        '
        Me.txtOrderNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderNote.Dock = System.Windows.Forms.DockStyle.Top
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
        'txtAdjustInShopID
        '
        Me.txtAdjustInShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustInShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAdjustInShopID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAdjustInShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustInShopID.EditorLocked = False
        Me.txtAdjustInShopID.EditorMultiLine = False
        Me.txtAdjustInShopID.EditorText = ""
        Me.txtAdjustInShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtAdjustInShopID.EditorValue = ""
        Me.txtAdjustInShopID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAdjustInShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustInShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustInShopID.LabelText = "txtAdjustInShopID"
        Me.txtAdjustInShopID.LabelVisible = True
        Me.txtAdjustInShopID.LabelWidth = 100
        Me.txtAdjustInShopID.Location = New System.Drawing.Point(334, 38)
        Me.txtAdjustInShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtAdjustInShopID.MarkText = ""
        Me.txtAdjustInShopID.MarkWidth = 9
        Me.txtAdjustInShopID.MaxLength = 0
        Me.txtAdjustInShopID.MaxValue = 0.0!
        Me.txtAdjustInShopID.MinValue = 0.0!
        Me.txtAdjustInShopID.Name = "txtAdjustInShopID"
        Me.txtAdjustInShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustInShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustInShopID.NoteLeftIndent = 2
        Me.txtAdjustInShopID.NoteText = ""
        Me.txtAdjustInShopID.NoteVisible = False
        Me.txtAdjustInShopID.NoteWidth = 50
        Me.txtAdjustInShopID.Size = New System.Drawing.Size(325, 34)
        Me.txtAdjustInShopID.TabIndex = 172
        Me.txtAdjustInShopID.TextFormat = ""
        Me.txtAdjustInShopID.TextMultiLine = False
        Me.txtAdjustInShopID.TextWidth = 200
        '
        'txtAdjustOutShopID
        '
        Me.txtAdjustOutShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustOutShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAdjustOutShopID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAdjustOutShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustOutShopID.EditorLocked = False
        Me.txtAdjustOutShopID.EditorMultiLine = False
        Me.txtAdjustOutShopID.EditorText = ""
        Me.txtAdjustOutShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtAdjustOutShopID.EditorValue = ""
        Me.txtAdjustOutShopID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAdjustOutShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustOutShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustOutShopID.LabelText = "txtAdjustOutShopID"
        Me.txtAdjustOutShopID.LabelVisible = True
        Me.txtAdjustOutShopID.LabelWidth = 100
        Me.txtAdjustOutShopID.Location = New System.Drawing.Point(3, 38)
        Me.txtAdjustOutShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtAdjustOutShopID.MarkText = ""
        Me.txtAdjustOutShopID.MarkWidth = 9
        Me.txtAdjustOutShopID.MaxLength = 0
        Me.txtAdjustOutShopID.MaxValue = 0.0!
        Me.txtAdjustOutShopID.MinValue = 0.0!
        Me.txtAdjustOutShopID.Name = "txtAdjustOutShopID"
        Me.txtAdjustOutShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustOutShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustOutShopID.NoteLeftIndent = 2
        Me.txtAdjustOutShopID.NoteText = ""
        Me.txtAdjustOutShopID.NoteVisible = False
        Me.txtAdjustOutShopID.NoteWidth = 50
        Me.txtAdjustOutShopID.Size = New System.Drawing.Size(325, 28)
        Me.txtAdjustOutShopID.TabIndex = 174
        Me.txtAdjustOutShopID.TextFormat = ""
        Me.txtAdjustOutShopID.TextMultiLine = False
        Me.txtAdjustOutShopID.TextWidth = 200
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.btnCancel, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 533)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(999, 35)
        Me.TableLayoutPanel5.TabIndex = 179
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel5, 0, 2)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(1005, 571)
        Me.TableLayoutPanel6.TabIndex = 183
        '
        'frmPurchAdjustOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1005, 571)
        Me.Controls.Add(Me.TableLayoutPanel6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchAdjustOrder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "调拨"
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tvLeft As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAddProduct As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtOrderNumber As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtWorkerID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAdjustInShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAdjustOutShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
