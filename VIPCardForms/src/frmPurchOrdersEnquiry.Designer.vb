Imports lbDataAccessHelper.lbnDataAccess

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchOrdersEnquiry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchOrdersEnquiry))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.grdDetail = New beldeLio.NetGrid
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtVendorID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtWorkerID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.txtDateRange = New lbDataAccessHelper.CtlRecentDateRange
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdo3 = New System.Windows.Forms.RadioButton
        Me.rdo2 = New System.Windows.Forms.RadioButton
        Me.rdo1 = New System.Windows.Forms.RadioButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnEnquiry = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.grdDetail, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 38)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(928, 424)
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
        Me.grdDetail.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdDetail.GridID = "NetGrid2"
        Me.grdDetail.ImageList = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(1, 86)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grdDetail.ShowTreeLines = False
        Me.grdDetail.ShowTreeNodeImage = False
        Me.grdDetail.Size = New System.Drawing.Size(926, 337)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 174
        Me.grdDetail.Zoom = 1.0!
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtShopID, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtVendorID, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtWorkerID, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 48)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(922, 34)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtShopID.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtShopID.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID.EditorAutoSize = True
        Me.txtShopID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorLocked = False
        Me.txtShopID.EditorMultiLine = False
        Me.txtShopID.EditorText = ""
        Me.txtShopID.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtShopID.EditorValue = ""
        Me.txtShopID.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtShopID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID.LabelText = "ShopID"
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 100
        Me.txtShopID.Location = New System.Drawing.Point(4, 3)
        Me.txtShopID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID.MarkText = ""
        Me.txtShopID.MarkWidth = 9
        Me.txtShopID.MaxLength = 0
        Me.txtShopID.MaxValue = 0.0!
        Me.txtShopID.MinValue = 0.0!
        Me.txtShopID.Name = "txtShopID"
        Me.txtShopID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID.NoteLeftIndent = 2
        Me.txtShopID.NoteText = ""
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(299, 24)
        Me.txtShopID.TabIndex = 175
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtVendorID
        '
        Me.txtVendorID.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtVendorID.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtVendorID.ColumnSepWidth = CType(1, Byte)
        Me.txtVendorID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVendorID.EditorAutoSize = True
        Me.txtVendorID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtVendorID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtVendorID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtVendorID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtVendorID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtVendorID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtVendorID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtVendorID.EditorForeColor = System.Drawing.Color.Black
        Me.txtVendorID.EditorLocked = False
        Me.txtVendorID.EditorMultiLine = False
        Me.txtVendorID.EditorText = ""
        Me.txtVendorID.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtVendorID.EditorValue = ""
        Me.txtVendorID.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtVendorID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVendorID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtVendorID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID.LabelForeColor = System.Drawing.Color.Black
        Me.txtVendorID.LabelText = "VendorID"
        Me.txtVendorID.LabelVisible = True
        Me.txtVendorID.LabelWidth = 100
        Me.txtVendorID.Location = New System.Drawing.Point(311, 3)
        Me.txtVendorID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtVendorID.MarkForeColor = System.Drawing.Color.Red
        Me.txtVendorID.MarkText = ""
        Me.txtVendorID.MarkWidth = 9
        Me.txtVendorID.MaxLength = 0
        Me.txtVendorID.MaxValue = 0.0!
        Me.txtVendorID.MinValue = 0.0!
        Me.txtVendorID.Name = "txtVendorID"
        Me.txtVendorID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtVendorID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID.NoteForeColor = System.Drawing.Color.Black
        Me.txtVendorID.NoteLeftIndent = 2
        Me.txtVendorID.NoteText = ""
        Me.txtVendorID.NoteVisible = False
        Me.txtVendorID.NoteWidth = 50
        Me.txtVendorID.Size = New System.Drawing.Size(299, 24)
        Me.txtVendorID.TabIndex = 173
        Me.txtVendorID.TextFormat = ""
        Me.txtVendorID.TextMultiLine = False
        Me.txtVendorID.TextWidth = 200
        '
        'txtWorkerID
        '
        Me.txtWorkerID.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtWorkerID.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtWorkerID.ColumnSepWidth = CType(1, Byte)
        Me.txtWorkerID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWorkerID.EditorAutoSize = True
        Me.txtWorkerID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWorkerID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtWorkerID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWorkerID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtWorkerID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtWorkerID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtWorkerID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.EditorForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.EditorLocked = False
        Me.txtWorkerID.EditorMultiLine = False
        Me.txtWorkerID.EditorText = ""
        Me.txtWorkerID.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtWorkerID.EditorValue = ""
        Me.txtWorkerID.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtWorkerID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkerID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtWorkerID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerID.LabelForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.LabelText = "WorkerID"
        Me.txtWorkerID.LabelVisible = True
        Me.txtWorkerID.LabelWidth = 100
        Me.txtWorkerID.Location = New System.Drawing.Point(618, 3)
        Me.txtWorkerID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtWorkerID.MarkForeColor = System.Drawing.Color.Red
        Me.txtWorkerID.MarkText = ""
        Me.txtWorkerID.MarkWidth = 9
        Me.txtWorkerID.MaxLength = 0
        Me.txtWorkerID.MaxValue = 0.0!
        Me.txtWorkerID.MinValue = 0.0!
        Me.txtWorkerID.Name = "txtWorkerID"
        Me.txtWorkerID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtWorkerID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerID.NoteForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.NoteLeftIndent = 2
        Me.txtWorkerID.NoteText = ""
        Me.txtWorkerID.NoteVisible = False
        Me.txtWorkerID.NoteWidth = 50
        Me.txtWorkerID.Size = New System.Drawing.Size(300, 24)
        Me.txtWorkerID.TabIndex = 171
        Me.txtWorkerID.TextFormat = ""
        Me.txtWorkerID.TextMultiLine = False
        Me.txtWorkerID.TextWidth = 200
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 624.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtDateRange, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(926, 43)
        Me.TableLayoutPanel3.TabIndex = 175
        '
        'txtDateRange
        '
        Me.txtDateRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDateRange.Location = New System.Drawing.Point(154, 3)
        Me.txtDateRange.Name = "txtDateRange"
        Me.txtDateRange.Size = New System.Drawing.Size(618, 37)
        Me.txtDateRange.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdo3)
        Me.GroupBox1.Controls.Add(Me.rdo2)
        Me.GroupBox1.Controls.Add(Me.rdo1)
        Me.GroupBox1.Location = New System.Drawing.Point(586, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 38)
        Me.GroupBox1.TabIndex = 176
        Me.GroupBox1.TabStop = False
        '
        'rdo3
        '
        Me.rdo3.AutoSize = True
        Me.rdo3.Location = New System.Drawing.Point(227, 14)
        Me.rdo3.Name = "rdo3"
        Me.rdo3.Size = New System.Drawing.Size(85, 17)
        Me.rdo3.TabIndex = 2
        Me.rdo3.TabStop = True
        Me.rdo3.Text = "采购退货单"
        Me.rdo3.UseVisualStyleBackColor = True
        '
        'rdo2
        '
        Me.rdo2.AutoSize = True
        Me.rdo2.Location = New System.Drawing.Point(119, 14)
        Me.rdo2.Name = "rdo2"
        Me.rdo2.Size = New System.Drawing.Size(85, 17)
        Me.rdo2.TabIndex = 1
        Me.rdo2.TabStop = True
        Me.rdo2.Text = "采购入库单"
        Me.rdo2.UseVisualStyleBackColor = True
        '
        'rdo1
        '
        Me.rdo1.AutoSize = True
        Me.rdo1.Location = New System.Drawing.Point(20, 14)
        Me.rdo1.Name = "rdo1"
        Me.rdo1.Size = New System.Drawing.Size(73, 17)
        Me.rdo1.TabIndex = 0
        Me.rdo1.TabStop = True
        Me.rdo1.Text = "全部单据"
        Me.rdo1.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEnquiry, Me.btnPrint, Me.ToolStripSeparator1, Me.btnExit})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(928, 38)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "查询"
        '
        'btnEnquiry
        '
        Me.btnEnquiry.Image = CType(resources.GetObject("btnEnquiry.Image"), System.Drawing.Image)
        Me.btnEnquiry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEnquiry.Name = "btnEnquiry"
        Me.btnEnquiry.Size = New System.Drawing.Size(41, 35)
        Me.btnEnquiry.Text = "查询&F"
        Me.btnEnquiry.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnPrint
        '
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(42, 35)
        Me.btnPrint.Text = "打印&P"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(41, 35)
        Me.btnExit.Text = "退出&E"
        Me.btnExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmPurchOrdersEnquiry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(928, 462)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.Name = "frmPurchOrdersEnquiry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "采购单查询"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtVendorID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtWorkerID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdo3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo1 As System.Windows.Forms.RadioButton
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents btnEnquiry As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtDateRange As lbDataAccessHelper.CtlRecentDateRange
End Class
