<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberList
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
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.grd = New beldeLio.NetGrid
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.tvMemberState = New System.Windows.Forms.TreeView
        Me.tvLeft = New System.Windows.Forms.TreeView
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 208.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 37)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1081, 570)
        Me.TableLayoutPanel3.TabIndex = 20
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.grd, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(212, 3)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(865, 564)
        Me.TableLayoutPanel4.TabIndex = 13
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
        Me.grd.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(1, 1)
        Me.grd.Margin = New System.Windows.Forms.Padding(1)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(863, 520)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 9
        Me.grd.Zoom = 1.0!
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 695.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 525)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(857, 36)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(85, 7)
        Me.CtlDataNavigate1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(687, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.tvMemberState, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tvLeft, 0, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(202, 564)
        Me.TableLayoutPanel5.TabIndex = 14
        '
        'tvMemberState
        '
        Me.tvMemberState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvMemberState.Location = New System.Drawing.Point(4, 3)
        Me.tvMemberState.Margin = New System.Windows.Forms.Padding(4, 3, 1, 3)
        Me.tvMemberState.Name = "tvMemberState"
        Me.tvMemberState.Size = New System.Drawing.Size(197, 95)
        Me.tvMemberState.TabIndex = 15
        Me.tvMemberState.TabStop = False
        '
        'tvLeft
        '
        Me.tvLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLeft.Location = New System.Drawing.Point(4, 104)
        Me.tvLeft.Margin = New System.Windows.Forms.Padding(4, 3, 1, 3)
        Me.tvLeft.Name = "tvLeft"
        Me.tvLeft.Size = New System.Drawing.Size(197, 457)
        Me.tvLeft.TabIndex = 14
        Me.tvLeft.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1293.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CtlToolBar1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1081, 37)
        Me.TableLayoutPanel1.TabIndex = 19
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(4, 3)
        Me.CtlToolBar1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(1285, 29)
        Me.CtlToolBar1.TabIndex = 0
        '
        'frmMemberList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1081, 607)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.HelpButton = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberList"
        Me.TabText = "会员列表"
        Me.Text = "会员列表"
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tvLeft As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tvMemberState As System.Windows.Forms.TreeView
End Class
