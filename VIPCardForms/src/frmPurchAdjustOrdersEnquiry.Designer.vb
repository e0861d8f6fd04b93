<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchAdjustOrdersEnquiry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchAdjustOrdersEnquiry))
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnEnquiry = New System.Windows.Forms.ToolStripButton
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.grdDetail = New beldeLio.NetGrid
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtAdjustOutShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAdjustInShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrderNumber = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.txtDateRange = New lbDataAccessHelper.CtlRecentDateRange
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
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
        Me.grdDetail.Location = New System.Drawing.Point(1, 78)
        Me.grdDetail.Margin = New System.Windows.Forms.Padding(1)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdDetail.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdDetail.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grdDetail.Size = New System.Drawing.Size(928, 345)
        Me.grdDetail.StopValidateGrid = False
        Me.grdDetail.TabIndex = 174
        Me.grdDetail.Zoom = 1.0!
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
        Me.ToolStrip1.Size = New System.Drawing.Size(930, 38)
        Me.ToolStrip1.TabIndex = 178
        Me.ToolStrip1.Text = "查询"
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
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtAdjustOutShopID, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAdjustInShopID, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrderNumber, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 47)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(924, 27)
        Me.TableLayoutPanel2.TabIndex = 0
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
        Me.txtAdjustOutShopID.LabelText = "AdjustOutShopID"
        Me.txtAdjustOutShopID.LabelVisible = True
        Me.txtAdjustOutShopID.LabelWidth = 100
        Me.txtAdjustOutShopID.Location = New System.Drawing.Point(3, 3)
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
        Me.txtAdjustOutShopID.Size = New System.Drawing.Size(302, 27)
        Me.txtAdjustOutShopID.TabIndex = 175
        Me.txtAdjustOutShopID.TextMultiLine = False
        Me.txtAdjustOutShopID.TextWidth = 200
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
        Me.txtAdjustInShopID.LabelText = "AdjustInShopID"
        Me.txtAdjustInShopID.LabelVisible = True
        Me.txtAdjustInShopID.LabelWidth = 100
        Me.txtAdjustInShopID.Location = New System.Drawing.Point(311, 3)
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
        Me.txtAdjustInShopID.Size = New System.Drawing.Size(302, 27)
        Me.txtAdjustInShopID.TabIndex = 173
        Me.txtAdjustInShopID.TextMultiLine = False
        Me.txtAdjustInShopID.TextWidth = 200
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
        Me.txtOrderNumber.LabelText = "OrderNumber"
        Me.txtOrderNumber.LabelVisible = True
        Me.txtOrderNumber.LabelWidth = 100
        Me.txtOrderNumber.Location = New System.Drawing.Point(619, 3)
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
        Me.txtOrderNumber.Size = New System.Drawing.Size(302, 27)
        Me.txtOrderNumber.TabIndex = 171
        Me.txtOrderNumber.TextMultiLine = False
        Me.txtOrderNumber.TextWidth = 200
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
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(930, 424)
        Me.TableLayoutPanel1.TabIndex = 177
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 602.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtDateRange, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(928, 42)
        Me.TableLayoutPanel3.TabIndex = 175
        '
        'txtDateRange
        '
        Me.txtDateRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDateRange.Location = New System.Drawing.Point(166, 3)
        Me.txtDateRange.Name = "txtDateRange"
        Me.txtDateRange.Size = New System.Drawing.Size(596, 36)
        Me.txtDateRange.TabIndex = 0
        '
        'frmPurchAdjustOrdersEnquiry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(930, 462)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchAdjustOrdersEnquiry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPurchAdjustOrdersEnquiry"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnEnquiry As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdDetail As beldeLio.NetGrid
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtOrderNumber As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAdjustInShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAdjustOutShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtDateRange As lbDataAccessHelper.CtlRecentDateRange

End Class
