<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoTaskViewer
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
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.grd1 = New beldeLio.NetGrid()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate2 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.grd2 = New beldeLio.NetGrid()
        Me.CtlToolBar2 = New VIPCardLibrary.CtlToolBar()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate3 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.grd3 = New beldeLio.NetGrid()
        Me.CtlToolBar3 = New VIPCardLibrary.CtlToolBar()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(228, 3)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(471, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'grd1
        '
        Me.grd1.AllowDrop = True
        Me.grd1.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd1.CurrentColumnIndex = -1
        Me.grd1.CurrentRowIndex = -1
        Me.grd1.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd1.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd1.GridID = "NetGrid2"
        Me.grd1.ImageList = Nothing
        Me.grd1.Location = New System.Drawing.Point(1, 34)
        Me.grd1.Margin = New System.Windows.Forms.Padding(1)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.None
        Me.grd1.Size = New System.Drawing.Size(932, 310)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 9
        Me.grd1.Zoom = 1.0!
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 477.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 348)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(928, 33)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.grd1, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CtlToolBar1, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(934, 384)
        Me.TableLayoutPanel4.TabIndex = 13
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlToolBar1.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(928, 27)
        Me.CtlToolBar1.TabIndex = 0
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
        Me.TabControl1.Size = New System.Drawing.Size(948, 416)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(940, 390)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "定时充值"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(940, 390)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "服务计划"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.grd2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CtlToolBar2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(934, 384)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 715.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CtlDataNavigate2, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 348)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(928, 33)
        Me.TableLayoutPanel3.TabIndex = 11
        '
        'CtlDataNavigate2
        '
        Me.CtlDataNavigate2.CurPageIndex = 1
        Me.CtlDataNavigate2.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlDataNavigate2.HasDateRangeLtd = True
        Me.CtlDataNavigate2.Location = New System.Drawing.Point(109, 3)
        Me.CtlDataNavigate2.Name = "CtlDataNavigate2"
        Me.CtlDataNavigate2.Size = New System.Drawing.Size(709, 26)
        Me.CtlDataNavigate2.TabIndex = 4
        '
        'grd2
        '
        Me.grd2.AllowDrop = True
        Me.grd2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd2.CurrentColumnIndex = -1
        Me.grd2.CurrentRowIndex = -1
        Me.grd2.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd2.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd2.GridID = "NetGrid2"
        Me.grd2.ImageList = Nothing
        Me.grd2.Location = New System.Drawing.Point(1, 34)
        Me.grd2.Margin = New System.Windows.Forms.Padding(1)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = beldeLio.Enums.NetGridSelectionMode.None
        Me.grd2.Size = New System.Drawing.Size(932, 310)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 9
        Me.grd2.Zoom = 1.0!
        '
        'CtlToolBar2
        '
        Me.CtlToolBar2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlToolBar2.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar2.Name = "CtlToolBar2"
        Me.CtlToolBar2.Size = New System.Drawing.Size(928, 27)
        Me.CtlToolBar2.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(940, 390)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "管理费"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.grd3, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.CtlToolBar3, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(940, 390)
        Me.TableLayoutPanel5.TabIndex = 14
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 715.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.CtlDataNavigate3, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 354)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(934, 33)
        Me.TableLayoutPanel6.TabIndex = 11
        '
        'CtlDataNavigate3
        '
        Me.CtlDataNavigate3.CurPageIndex = 1
        Me.CtlDataNavigate3.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlDataNavigate3.HasDateRangeLtd = True
        Me.CtlDataNavigate3.Location = New System.Drawing.Point(112, 3)
        Me.CtlDataNavigate3.Name = "CtlDataNavigate3"
        Me.CtlDataNavigate3.Size = New System.Drawing.Size(709, 26)
        Me.CtlDataNavigate3.TabIndex = 4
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
        Me.grd3.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd3.GridID = "NetGrid2"
        Me.grd3.ImageList = Nothing
        Me.grd3.Location = New System.Drawing.Point(1, 34)
        Me.grd3.Margin = New System.Windows.Forms.Padding(1)
        Me.grd3.Name = "grd3"
        Me.grd3.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd3.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd3.SelectionMode = beldeLio.Enums.NetGridSelectionMode.None
        Me.grd3.Size = New System.Drawing.Size(938, 316)
        Me.grd3.StopValidateGrid = False
        Me.grd3.TabIndex = 9
        Me.grd3.Zoom = 1.0!
        '
        'CtlToolBar3
        '
        Me.CtlToolBar3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlToolBar3.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar3.Name = "CtlToolBar3"
        Me.CtlToolBar3.Size = New System.Drawing.Size(934, 27)
        Me.CtlToolBar3.TabIndex = 0
        '
        'BackgroundWorker1
        '
        '
        'frmAutoTaskViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(948, 416)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmAutoTaskViewer"
        Me.TabText = "自动化任务"
        Me.Text = "自动化任务"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate2 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents grd2 As beldeLio.NetGrid
    Friend WithEvents CtlToolBar2 As VIPCardLibrary.CtlToolBar
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate3 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents grd3 As beldeLio.NetGrid
    Friend WithEvents CtlToolBar3 As VIPCardLibrary.CtlToolBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
