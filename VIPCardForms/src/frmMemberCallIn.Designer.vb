<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberCallIn
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Me.closedev = New System.Windows.Forms.Button()
        Me.opendev = New System.Windows.Forms.Button()
        Me.label1 = New System.Windows.Forms.Label()
        Me.selchannel = New System.Windows.Forms.ComboBox()
        Me.chkAutoOpen = New System.Windows.Forms.CheckBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.grd = New beldeLio.NetGrid()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'closedev
        '
        Me.closedev.Dock = System.Windows.Forms.DockStyle.Fill
        Me.closedev.Location = New System.Drawing.Point(708, 3)
        Me.closedev.Name = "closedev"
        Me.closedev.Size = New System.Drawing.Size(84, 32)
        Me.closedev.TabIndex = 6
        Me.closedev.Text = "关闭设备"
        Me.closedev.UseVisualStyleBackColor = True
        '
        'opendev
        '
        Me.opendev.Dock = System.Windows.Forms.DockStyle.Fill
        Me.opendev.Location = New System.Drawing.Point(618, 3)
        Me.opendev.Name = "opendev"
        Me.opendev.Size = New System.Drawing.Size(84, 32)
        Me.opendev.TabIndex = 5
        Me.opendev.Text = "打开设备"
        Me.opendev.UseVisualStyleBackColor = True
        '
        'label1
        '
        Me.label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.label1.Location = New System.Drawing.Point(145, 0)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(96, 38)
        Me.label1.TabIndex = 8
        Me.label1.Text = "当前控制通道："
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'selchannel
        '
        Me.selchannel.Dock = System.Windows.Forms.DockStyle.Top
        Me.selchannel.FormattingEnabled = True
        Me.selchannel.Location = New System.Drawing.Point(0, 0)
        Me.selchannel.Name = "selchannel"
        Me.selchannel.Size = New System.Drawing.Size(117, 21)
        Me.selchannel.TabIndex = 7
        '
        'chkAutoOpen
        '
        Me.chkAutoOpen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoOpen.Location = New System.Drawing.Point(3, 3)
        Me.chkAutoOpen.Name = "chkAutoOpen"
        Me.chkAutoOpen.Size = New System.Drawing.Size(136, 32)
        Me.chkAutoOpen.TabIndex = 10
        Me.chkAutoOpen.Text = "是否自动打开设备"
        Me.chkAutoOpen.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClear.Location = New System.Drawing.Point(798, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(84, 32)
        Me.btnClear.TabIndex = 11
        Me.btnClear.Text = "清空信息"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.grd, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(704, 421)
        Me.TableLayoutPanel4.TabIndex = 21
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 686.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(1, 380)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(702, 38)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DateRangeButtonIdx = 0
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = True
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(11, 9)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.PageRecCountVisible = True
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(680, 26)
        Me.CtlDataNavigate1.TabIndex = 4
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
        Me.grd.EnableTreeView = False
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(1, 1)
        Me.grd.Margin = New System.Windows.Forms.Padding(1)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd.ShowTreeLines = False
        Me.grd.ShowTreeNodeImage = False
        Me.grd.Size = New System.Drawing.Size(702, 377)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 9
        Me.grd.Zoom = 1.0!
        '
        'lstLog
        '
        Me.lstLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLog.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.ItemHeight = 14
        Me.lstLog.Location = New System.Drawing.Point(0, 0)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(267, 410)
        Me.lstLog.TabIndex = 22
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 8
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 142.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 123.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chkAutoOpen, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.label1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnClear, 6, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.closedev, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.opendev, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnExit, 7, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 2, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 421)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(975, 38)
        Me.TableLayoutPanel3.TabIndex = 13
        '
        'btnExit
        '
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExit.Location = New System.Drawing.Point(888, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(84, 32)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "退出"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.selchannel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(247, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(117, 25)
        Me.Panel1.TabIndex = 13
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstLog)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.SplitContainer1.Size = New System.Drawing.Size(975, 421)
        Me.SplitContainer1.SplitterDistance = 267
        Me.SplitContainer1.TabIndex = 14
        '
        'frmMemberCallIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 459)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Name = "frmMemberCallIn"
        Me.TabText = "来电记录"
        Me.Text = "来电记录"
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents closedev As System.Windows.Forms.Button
    Friend WithEvents opendev As System.Windows.Forms.Button
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents selchannel As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoOpen As System.Windows.Forms.CheckBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
End Class
