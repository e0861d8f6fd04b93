<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeMentionList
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.grd0 = New beldeLio.NetGrid()
        Me.CtlToolBar0 = New VIPCardLibrary.CtlToolBar()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grd1 = New beldeLio.NetGrid()
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grd2 = New beldeLio.NetGrid()
        Me.CtlToolBar2 = New VIPCardLibrary.CtlToolBar()
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(886, 560)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.grd0)
        Me.TabPage0.Controls.Add(Me.CtlToolBar0)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage0.Size = New System.Drawing.Size(878, 534)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "消费提成"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'grd0
        '
        Me.grd0.AllowDrop = True
        Me.grd0.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd0.CurrentColumnIndex = -1
        Me.grd0.CurrentRowIndex = -1
        Me.grd0.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd0.EditMode = CType(0, beldeLio.Enums.NetGridEditMode)
        Me.grd0.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd0.GridID = "NetGrid2"
        Me.grd0.ImageList = Nothing
        Me.grd0.Location = New System.Drawing.Point(3, 31)
        Me.grd0.Margin = New System.Windows.Forms.Padding(1)
        Me.grd0.Name = "grd0"
        Me.grd0.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd0.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd0.SelectionMode = CType(0, beldeLio.Enums.NetGridSelectionMode)
        Me.grd0.Size = New System.Drawing.Size(872, 500)
        Me.grd0.StopValidateGrid = False
        Me.grd0.TabIndex = 10
        Me.grd0.Zoom = 1.0!
        '
        'CtlToolBar0
        '
        Me.CtlToolBar0.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar0.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar0.Name = "CtlToolBar0"
        Me.CtlToolBar0.Size = New System.Drawing.Size(872, 28)
        Me.CtlToolBar0.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grd1)
        Me.TabPage1.Controls.Add(Me.CtlToolBar1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(878, 534)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "售卡提成"
        Me.TabPage1.UseVisualStyleBackColor = True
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
        Me.grd1.EditMode = CType(0, beldeLio.Enums.NetGridEditMode)
        Me.grd1.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd1.GridID = "NetGrid2"
        Me.grd1.ImageList = Nothing
        Me.grd1.Location = New System.Drawing.Point(3, 31)
        Me.grd1.Margin = New System.Windows.Forms.Padding(1)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = CType(0, beldeLio.Enums.NetGridSelectionMode)
        Me.grd1.Size = New System.Drawing.Size(872, 500)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 11
        Me.grd1.Zoom = 1.0!
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(872, 28)
        Me.CtlToolBar1.TabIndex = 2
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grd2)
        Me.TabPage2.Controls.Add(Me.CtlToolBar2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(878, 534)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "充值充次提成"
        Me.TabPage2.UseVisualStyleBackColor = True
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
        Me.grd2.EditMode = CType(0, beldeLio.Enums.NetGridEditMode)
        Me.grd2.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd2.GridID = "NetGrid2"
        Me.grd2.ImageList = Nothing
        Me.grd2.Location = New System.Drawing.Point(3, 31)
        Me.grd2.Margin = New System.Windows.Forms.Padding(1)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = CType(0, beldeLio.Enums.NetGridSelectionMode)
        Me.grd2.Size = New System.Drawing.Size(872, 500)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 11
        Me.grd2.Zoom = 1.0!
        '
        'CtlToolBar2
        '
        Me.CtlToolBar2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar2.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar2.Name = "CtlToolBar2"
        Me.CtlToolBar2.Size = New System.Drawing.Size(872, 28)
        Me.CtlToolBar2.TabIndex = 2
        '
        'frmEmployeeMentionList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 560)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmEmployeeMentionList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TabText = "提成设置"
        Me.Text = "提成设置"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents CtlToolBar0 As VIPCardLibrary.CtlToolBar
    Friend WithEvents grd0 As beldeLio.NetGrid
    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents grd2 As beldeLio.NetGrid
    Friend WithEvents CtlToolBar2 As VIPCardLibrary.CtlToolBar
End Class
