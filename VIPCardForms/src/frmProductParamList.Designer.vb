<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductParamList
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
        Me.grd = New beldeLio.NetGrid()
        Me.tvLeft = New System.Windows.Forms.TreeView()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.tvShop = New System.Windows.Forms.TreeView()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtShop = New lbDataAccessHelper.lbnDataAccess.CtlSearch()
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCurShop = New System.Windows.Forms.Label()
        Me.txtInheritsFromHomeShop = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.grd.Size = New System.Drawing.Size(519, 386)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 9
        Me.grd.Zoom = 1.0!
        '
        'tvLeft
        '
        Me.tvLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLeft.Location = New System.Drawing.Point(3, 3)
        Me.tvLeft.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.tvLeft.Name = "tvLeft"
        Me.tvLeft.Size = New System.Drawing.Size(173, 427)
        Me.tvLeft.TabIndex = 14
        Me.tvLeft.TabStop = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.grd, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(180, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(521, 427)
        Me.TableLayoutPanel4.TabIndex = 13
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 391)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(515, 33)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(0, 4)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 177.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.tvLeft, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(195, 67)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(704, 433)
        Me.TableLayoutPanel3.TabIndex = 18
        '
        'tvShop
        '
        Me.tvShop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvShop.Location = New System.Drawing.Point(3, 69)
        Me.tvShop.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.tvShop.Name = "tvShop"
        Me.tvShop.Size = New System.Drawing.Size(190, 429)
        Me.tvShop.TabIndex = 19
        Me.tvShop.TabStop = False
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 194.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.txtShop, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.CtlToolBar1, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel3, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.tvShop, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(900, 501)
        Me.TableLayoutPanel5.TabIndex = 20
        '
        'txtShop
        '
        Me.txtShop.BackColor = System.Drawing.Color.White
        Me.txtShop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtShop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShop.Key = Nothing
        Me.txtShop.Location = New System.Drawing.Point(3, 36)
        Me.txtShop.MaxLength = 32767
        Me.txtShop.Name = "txtShop"
        Me.txtShop.Size = New System.Drawing.Size(188, 27)
        Me.txtShop.TabIndex = 165
        Me.txtShop.VisibleOfHistoryButton = False
        Me.txtShop.VisibleOfSearchButton = True
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlToolBar1.Location = New System.Drawing.Point(197, 36)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(700, 27)
        Me.CtlToolBar1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(188, 33)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "请选择店面"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblCurShop)
        Me.Panel1.Controls.Add(Me.txtInheritsFromHomeShop)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(195, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(704, 31)
        Me.Panel1.TabIndex = 166
        '
        'lblCurShop
        '
        Me.lblCurShop.Location = New System.Drawing.Point(3, 10)
        Me.lblCurShop.Name = "lblCurShop"
        Me.lblCurShop.Size = New System.Drawing.Size(55, 13)
        Me.lblCurShop.TabIndex = 21
        Me.lblCurShop.Text = "当前店铺"
        Me.lblCurShop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInheritsFromHomeShop
        '
        Me.txtInheritsFromHomeShop.AutoSize = True
        Me.txtInheritsFromHomeShop.Location = New System.Drawing.Point(181, 8)
        Me.txtInheritsFromHomeShop.Name = "txtInheritsFromHomeShop"
        Me.txtInheritsFromHomeShop.Size = New System.Drawing.Size(134, 17)
        Me.txtInheritsFromHomeShop.TabIndex = 22
        Me.txtInheritsFromHomeShop.Text = "积分折扣与总店相同"
        Me.txtInheritsFromHomeShop.UseVisualStyleBackColor = True
        '
        'frmProductParamList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 501)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.Name = "frmProductParamList"
        Me.TabText = "消费项目折扣积分设置"
        Me.Text = "消费项目折扣积分设置"
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents tvLeft As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents tvShop As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCurShop As System.Windows.Forms.Label
    Friend WithEvents txtShop As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents txtInheritsFromHomeShop As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
