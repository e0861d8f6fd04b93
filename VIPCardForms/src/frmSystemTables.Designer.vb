<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemTables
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
        Me.tblLayoutMain = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTABLE_NOTE = New System.Windows.Forms.TextBox
        Me.txtTABLE_NAME = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CtlDataActionToolBar1 = New VIPCardForms.CtlDataActionToolBar
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.grd = New beldeLio.NetGrid
        Me.grdEnquiry = New beldeLio.NetGrid
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miExecEnquiry = New System.Windows.Forms.ToolStripMenuItem
        Me.miTableFields = New System.Windows.Forms.ToolStripMenuItem
        Me.tblLayoutMain.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblLayoutMain
        '
        Me.tblLayoutMain.ColumnCount = 1
        Me.tblLayoutMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLayoutMain.Controls.Add(Me.GroupBox1, 0, 0)
        Me.tblLayoutMain.Controls.Add(Me.CtlDataActionToolBar1, 0, 1)
        Me.tblLayoutMain.Controls.Add(Me.SplitContainer1, 0, 2)
        Me.tblLayoutMain.Location = New System.Drawing.Point(12, 11)
        Me.tblLayoutMain.Name = "tblLayoutMain"
        Me.tblLayoutMain.RowCount = 3
        Me.tblLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.tblLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tblLayoutMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblLayoutMain.Size = New System.Drawing.Size(679, 575)
        Me.tblLayoutMain.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtTABLE_NOTE)
        Me.GroupBox1.Controls.Add(Me.txtTABLE_NAME)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(673, 84)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "增加/修改等级"
        '
        'txtTABLE_NOTE
        '
        Me.txtTABLE_NOTE.Location = New System.Drawing.Point(108, 54)
        Me.txtTABLE_NOTE.Name = "txtTABLE_NOTE"
        Me.txtTABLE_NOTE.Size = New System.Drawing.Size(540, 21)
        Me.txtTABLE_NOTE.TabIndex = 5
        '
        'txtTABLE_NAME
        '
        Me.txtTABLE_NAME.Location = New System.Drawing.Point(108, 26)
        Me.txtTABLE_NAME.Name = "txtTABLE_NAME"
        Me.txtTABLE_NAME.Size = New System.Drawing.Size(540, 21)
        Me.txtTABLE_NAME.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(35, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "数据表备注："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "数据表名称："
        '
        'CtlDataActionToolBar1
        '
        Me.CtlDataActionToolBar1.Location = New System.Drawing.Point(3, 94)
        Me.CtlDataActionToolBar1.Name = "CtlDataActionToolBar1"
        Me.CtlDataActionToolBar1.Size = New System.Drawing.Size(371, 27)
        Me.CtlDataActionToolBar1.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 125)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grd)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grdEnquiry)
        Me.SplitContainer1.Size = New System.Drawing.Size(673, 447)
        Me.SplitContainer1.SplitterDistance = 193
        Me.SplitContainer1.TabIndex = 2
        '
        'grd
        '
        Me.grd.AllowDrop = True
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd.CurrentColumnIndex = -1
        Me.grd.CurrentRowIndex = -1
        Me.grd.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.EditMode = beldeLio.Enums.NetGridEditMode.EditOnDblClick
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(0, 0)
        Me.grd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd.Size = New System.Drawing.Size(673, 193)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 2
        Me.grd.Zoom = 1.0!
        '
        'grdEnquiry
        '
        Me.grdEnquiry.AllowDrop = True
        Me.grdEnquiry.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdEnquiry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdEnquiry.CurrentColumnIndex = -1
        Me.grdEnquiry.CurrentRowIndex = -1
        Me.grdEnquiry.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdEnquiry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEnquiry.EditMode = beldeLio.Enums.NetGridEditMode.EditOnDblClick
        Me.grdEnquiry.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdEnquiry.GridID = "NetGrid2"
        Me.grdEnquiry.ImageList = Nothing
        Me.grdEnquiry.Location = New System.Drawing.Point(0, 0)
        Me.grdEnquiry.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grdEnquiry.Name = "grdEnquiry"
        Me.grdEnquiry.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdEnquiry.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdEnquiry.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdEnquiry.Size = New System.Drawing.Size(673, 250)
        Me.grdEnquiry.StopValidateGrid = False
        Me.grdEnquiry.TabIndex = 3
        Me.grdEnquiry.Zoom = 1.0!
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miExecEnquiry, Me.miTableFields})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(155, 48)
        '
        'miExecEnquiry
        '
        Me.miExecEnquiry.Name = "miExecEnquiry"
        Me.miExecEnquiry.Size = New System.Drawing.Size(154, 22)
        Me.miExecEnquiry.Text = "查看数据表记录"
        '
        'miTableFields
        '
        Me.miTableFields.Name = "miTableFields"
        Me.miTableFields.Size = New System.Drawing.Size(154, 22)
        Me.miTableFields.Text = "数据表字段维护"
        '
        'frmSystemTables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 599)
        Me.Controls.Add(Me.tblLayoutMain)
        Me.Name = "frmSystemTables"
        Me.TabText = "frmSystemTables"
        Me.Text = "frmSystemTables"
        Me.tblLayoutMain.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblLayoutMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTABLE_NOTE As System.Windows.Forms.TextBox
    Friend WithEvents txtTABLE_NAME As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtlDataActionToolBar1 As VIPCardForms.CtlDataActionToolBar
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grdEnquiry As beldeLio.NetGrid
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miExecEnquiry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miTableFields As System.Windows.Forms.ToolStripMenuItem
End Class
