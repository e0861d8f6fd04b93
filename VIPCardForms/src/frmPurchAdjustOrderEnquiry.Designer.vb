<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchAdjustOrderEnquiry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchAdjustOrderEnquiry))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExit = New System.Windows.Forms.ToolStripButton()
        Me.txtOrderNumber = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.grdDetail = New beldeLio.NetGrid()
        Me.txtWorkerID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtAdjustInShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAdjustOutShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrint, Me.ToolStripSeparator1, Me.btnExit})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(846, 38)
        Me.ToolStrip1.TabIndex = 180
        Me.ToolStrip1.Text = "查询"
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
        'txtOrderNumber
        '
        Me.txtOrderNumber.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderNumber.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.EditorLocked = True
        Me.txtOrderNumber.EditorMultiLine = False
        Me.txtOrderNumber.EditorText = ""
        Me.txtOrderNumber.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNumber.EditorValue = ""
        Me.txtOrderNumber.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.LabelText = "OrderNumber"
        Me.txtOrderNumber.LabelVisible = True
        Me.txtOrderNumber.LabelWidth = 100
        Me.txtOrderNumber.Location = New System.Drawing.Point(283, 3)
        Me.txtOrderNumber.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNumber.MarkText = ""
        Me.txtOrderNumber.MarkWidth = 9
        Me.txtOrderNumber.MaxLength = 0
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNumber.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNumber.NoteLeftIndent = 2
        Me.txtOrderNumber.NoteText = ""
        Me.txtOrderNumber.NoteVisible = False
        Me.txtOrderNumber.NoteWidth = 50
        Me.txtOrderNumber.Size = New System.Drawing.Size(274, 26)
        Me.txtOrderNumber.TabIndex = 171
        Me.txtOrderNumber.TextMultiLine = False
        Me.txtOrderNumber.TextWidth = 200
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
        Me.grdDetail.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdDetail.GridID = "NetGrid2"
        Me.grdDetail.ImageList = Nothing
        Me.grdDetail.Location = New System.Drawing.Point(1, 86)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdDetail.Size = New System.Drawing.Size(844, 306)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 174
        Me.grdDetail.Zoom = 1.0!
        '
        'txtWorkerID
        '
        Me.txtWorkerID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtWorkerID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtWorkerID.EditorForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.EditorLocked = True
        Me.txtWorkerID.EditorMultiLine = False
        Me.txtWorkerID.EditorText = ""
        Me.txtWorkerID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWorkerID.EditorValue = ""
        Me.txtWorkerID.Enabled = False
        Me.txtWorkerID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerID.LabelForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.LabelText = "WorkerID"
        Me.txtWorkerID.LabelVisible = True
        Me.txtWorkerID.LabelWidth = 100
        Me.txtWorkerID.Location = New System.Drawing.Point(563, 3)
        Me.txtWorkerID.MarkForeColor = System.Drawing.Color.Red
        Me.txtWorkerID.MarkText = ""
        Me.txtWorkerID.MarkWidth = 9
        Me.txtWorkerID.MaxLength = 0
        Me.txtWorkerID.Name = "txtWorkerID"
        Me.txtWorkerID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerID.NoteForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.NoteLeftIndent = 2
        Me.txtWorkerID.NoteText = ""
        Me.txtWorkerID.NoteVisible = False
        Me.txtWorkerID.NoteWidth = 50
        Me.txtWorkerID.Size = New System.Drawing.Size(274, 26)
        Me.txtWorkerID.TabIndex = 173
        Me.txtWorkerID.TextMultiLine = False
        Me.txtWorkerID.TextWidth = 200
        '
        'txtOrderNote
        '
        Me.txtOrderNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.EditorLocked = True
        Me.txtOrderNote.EditorMultiLine = False
        Me.txtOrderNote.EditorText = ""
        Me.txtOrderNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtOrderNote.EditorValue = ""
        Me.txtOrderNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.LabelText = "OrderNote"
        Me.txtOrderNote.LabelVisible = True
        Me.txtOrderNote.LabelWidth = 100
        Me.txtOrderNote.Location = New System.Drawing.Point(563, 36)
        Me.txtOrderNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderNote.MarkText = ""
        Me.txtOrderNote.MarkWidth = 9
        Me.txtOrderNote.MaxLength = 0
        Me.txtOrderNote.Name = "txtOrderNote"
        Me.txtOrderNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderNote.NoteLeftIndent = 2
        Me.txtOrderNote.NoteText = ""
        Me.txtOrderNote.NoteVisible = False
        Me.txtOrderNote.NoteWidth = 50
        Me.txtOrderNote.Size = New System.Drawing.Size(274, 28)
        Me.txtOrderNote.TabIndex = 175
        Me.txtOrderNote.TextMultiLine = False
        Me.txtOrderNote.TextWidth = 200
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.grdDetail, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 43)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(846, 393)
        Me.TableLayoutPanel1.TabIndex = 179
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtAdjustInShopID, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrderDate, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrderNumber, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtWorkerID, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAdjustOutShopID, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrderNote, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 12)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(840, 70)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'txtAdjustInShopID
        '
        Me.txtAdjustInShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustInShopID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAdjustInShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustInShopID.EditorLocked = True
        Me.txtAdjustInShopID.EditorMultiLine = False
        Me.txtAdjustInShopID.EditorText = ""
        Me.txtAdjustInShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtAdjustInShopID.EditorValue = ""
        Me.txtAdjustInShopID.Enabled = False
        Me.txtAdjustInShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustInShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustInShopID.LabelText = "ShopID"
        Me.txtAdjustInShopID.LabelVisible = True
        Me.txtAdjustInShopID.LabelWidth = 100
        Me.txtAdjustInShopID.Location = New System.Drawing.Point(283, 36)
        Me.txtAdjustInShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtAdjustInShopID.MarkText = ""
        Me.txtAdjustInShopID.MarkWidth = 9
        Me.txtAdjustInShopID.MaxLength = 0
        Me.txtAdjustInShopID.Name = "txtAdjustInShopID"
        Me.txtAdjustInShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustInShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustInShopID.NoteLeftIndent = 2
        Me.txtAdjustInShopID.NoteText = ""
        Me.txtAdjustInShopID.NoteVisible = False
        Me.txtAdjustInShopID.NoteWidth = 50
        Me.txtAdjustInShopID.Size = New System.Drawing.Size(274, 26)
        Me.txtAdjustInShopID.TabIndex = 177
        Me.txtAdjustInShopID.TextMultiLine = False
        Me.txtAdjustInShopID.TextWidth = 200
        '
        'txtOrderDate
        '
        Me.txtOrderDate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOrderDate.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.EditorLocked = True
        Me.txtOrderDate.EditorMultiLine = False
        Me.txtOrderDate.EditorText = ""
        Me.txtOrderDate.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDate.EditorValue = New Date(2012, 12, 27, 15, 0, 56, 811)
        Me.txtOrderDate.Enabled = False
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
        Me.txtOrderDate.Name = "txtOrderDate"
        Me.txtOrderDate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDate.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDate.NoteLeftIndent = 2
        Me.txtOrderDate.NoteText = ""
        Me.txtOrderDate.NoteVisible = False
        Me.txtOrderDate.NoteWidth = 50
        Me.txtOrderDate.Size = New System.Drawing.Size(274, 26)
        Me.txtOrderDate.TabIndex = 170
        Me.txtOrderDate.TextMultiLine = False
        Me.txtOrderDate.TextWidth = 200
        '
        'txtAdjustOutShopID
        '
        Me.txtAdjustOutShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustOutShopID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAdjustOutShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustOutShopID.EditorLocked = True
        Me.txtAdjustOutShopID.EditorMultiLine = False
        Me.txtAdjustOutShopID.EditorText = ""
        Me.txtAdjustOutShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtAdjustOutShopID.EditorValue = ""
        Me.txtAdjustOutShopID.Enabled = False
        Me.txtAdjustOutShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustOutShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustOutShopID.LabelText = "ShopID"
        Me.txtAdjustOutShopID.LabelVisible = True
        Me.txtAdjustOutShopID.LabelWidth = 100
        Me.txtAdjustOutShopID.Location = New System.Drawing.Point(3, 36)
        Me.txtAdjustOutShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtAdjustOutShopID.MarkText = ""
        Me.txtAdjustOutShopID.MarkWidth = 9
        Me.txtAdjustOutShopID.MaxLength = 0
        Me.txtAdjustOutShopID.Name = "txtAdjustOutShopID"
        Me.txtAdjustOutShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustOutShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustOutShopID.NoteLeftIndent = 2
        Me.txtAdjustOutShopID.NoteText = ""
        Me.txtAdjustOutShopID.NoteVisible = False
        Me.txtAdjustOutShopID.NoteWidth = 50
        Me.txtAdjustOutShopID.Size = New System.Drawing.Size(274, 26)
        Me.txtAdjustOutShopID.TabIndex = 176
        Me.txtAdjustOutShopID.TextMultiLine = False
        Me.txtAdjustOutShopID.TextWidth = 200
        '
        'frmPurchAdjustOrderEnquiry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(846, 436)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchAdjustOrderEnquiry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPurchAdjustOrderEnquiry"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtOrderNumber As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents txtWorkerID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtOrderDate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAdjustOutShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAdjustInShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
