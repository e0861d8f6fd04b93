<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuspendOrder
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
        Me.grdH = New beldeLio.NetGrid()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar()
        Me.grdD = New beldeLio.NetGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSearch = New lbDataAccessHelper.lbnDataAccess.CtlSearch()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdH
        '
        Me.grdH.AllowDrop = True
        Me.grdH.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdH.CurrentColumnIndex = -1
        Me.grdH.CurrentRowIndex = -1
        Me.grdH.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdH.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdH.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdH.GridID = "NetGrid2"
        Me.grdH.ImageList = Nothing
        Me.grdH.Location = New System.Drawing.Point(1, 43)
        Me.grdH.Margin = New System.Windows.Forms.Padding(1)
        Me.grdH.Name = "grdH"
        Me.grdH.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdH.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdH.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdH.Size = New System.Drawing.Size(856, 234)
        Me.grdH.StopValidateGrid = False
        Me.grdH.TabIndex = 9
        Me.grdH.Zoom = 1.0!
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 281)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(852, 30)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(168, 3)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.PageRecCountVisible = True
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.CtlToolBar1, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.grdH, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.grdD, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 5
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(858, 585)
        Me.TableLayoutPanel4.TabIndex = 13
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(3, 318)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(852, 26)
        Me.CtlToolBar1.TabIndex = 0
        '
        'grdD
        '
        Me.grdD.AllowDrop = True
        Me.grdD.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdD.CurrentColumnIndex = -1
        Me.grdD.CurrentRowIndex = -1
        Me.grdD.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdD.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdD.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdD.GridID = "NetGrid2"
        Me.grdD.ImageList = Nothing
        Me.grdD.Location = New System.Drawing.Point(1, 350)
        Me.grdD.Margin = New System.Windows.Forms.Padding(1)
        Me.grdD.Name = "grdD"
        Me.grdD.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdD.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdD.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdD.Size = New System.Drawing.Size(856, 234)
        Me.grdD.StopValidateGrid = False
        Me.grdD.TabIndex = 12
        Me.grdD.Zoom = 1.0!
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(852, 36)
        Me.Panel1.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 168
        Me.Label1.Text = "挂单原因:"
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.White
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Key = Nothing
        Me.txtSearch.Location = New System.Drawing.Point(83, 7)
        Me.txtSearch.MaxLength = 32767
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(154, 27)
        Me.txtSearch.TabIndex = 167
        Me.txtSearch.VisibleOfHistoryButton = False
        Me.txtSearch.VisibleOfSearchButton = True
        '
        'frmSuspendOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(858, 585)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSuspendOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSuspendOrder"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdH As beldeLio.NetGrid
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grdD As beldeLio.NetGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As lbDataAccessHelper.lbnDataAccess.CtlSearch
End Class
