<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSortList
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

    'Form 设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSortList))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.grdExpand = New beldeLio.NetGrid
        Me.grdMain = New beldeLio.NetGrid
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.btnToRight2 = New System.Windows.Forms.Button
        Me.btnToLeft = New System.Windows.Forms.Button
        Me.btnToRight1 = New System.Windows.Forms.Button
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.btnToUp = New System.Windows.Forms.Button
        Me.btnToDown = New System.Windows.Forms.Button
        Me.grdSelected = New beldeLio.NetGrid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grd = New beldeLio.NetGrid
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnSaveAndSort = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(745, 508)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(737, 482)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "排序字排选取"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel6, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel5, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.grdSelected, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 476.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(731, 476)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.grdExpand, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.grdMain, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(291, 470)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'grdExpand
        '
        Me.grdExpand.AllowDrop = True
        Me.grdExpand.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdExpand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdExpand.CurrentColumnIndex = -1
        Me.grdExpand.CurrentRowIndex = -1
        Me.grdExpand.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdExpand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdExpand.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdExpand.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdExpand.GridID = "NetGrid2"
        Me.grdExpand.ImageList = Nothing
        Me.grdExpand.Location = New System.Drawing.Point(4, 238)
        Me.grdExpand.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grdExpand.Name = "grdExpand"
        Me.grdExpand.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdExpand.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdExpand.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdExpand.Size = New System.Drawing.Size(283, 229)
        Me.grdExpand.StopValidateGrid = False
        Me.grdExpand.TabIndex = 7
        Me.grdExpand.TabStop = False
        Me.grdExpand.Zoom = 1.0!
        '
        'grdMain
        '
        Me.grdMain.AllowDrop = True
        Me.grdMain.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdMain.CurrentColumnIndex = -1
        Me.grdMain.CurrentRowIndex = -1
        Me.grdMain.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMain.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdMain.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdMain.GridID = "NetGrid2"
        Me.grdMain.ImageList = Nothing
        Me.grdMain.Location = New System.Drawing.Point(4, 3)
        Me.grdMain.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grdMain.Name = "grdMain"
        Me.grdMain.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdMain.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdMain.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdMain.Size = New System.Drawing.Size(283, 229)
        Me.grdMain.StopValidateGrid = False
        Me.grdMain.TabIndex = 6
        Me.grdMain.TabStop = False
        Me.grdMain.Zoom = 1.0!
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.btnToRight2, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.btnToLeft, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.btnToRight1, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(300, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 7
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(81, 470)
        Me.TableLayoutPanel6.TabIndex = 9
        '
        'btnToRight2
        '
        Me.btnToRight2.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnToRight2.Location = New System.Drawing.Point(3, 338)
        Me.btnToRight2.Name = "btnToRight2"
        Me.btnToRight2.Size = New System.Drawing.Size(75, 28)
        Me.btnToRight2.TabIndex = 2
        Me.btnToRight2.Text = ">>"
        Me.btnToRight2.UseVisualStyleBackColor = True
        '
        'btnToLeft
        '
        Me.btnToLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnToLeft.Location = New System.Drawing.Point(3, 217)
        Me.btnToLeft.Name = "btnToLeft"
        Me.btnToLeft.Size = New System.Drawing.Size(75, 34)
        Me.btnToLeft.TabIndex = 1
        Me.btnToLeft.Text = "<<"
        Me.btnToLeft.UseVisualStyleBackColor = True
        '
        'btnToRight1
        '
        Me.btnToRight1.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnToRight1.Location = New System.Drawing.Point(3, 98)
        Me.btnToRight1.Name = "btnToRight1"
        Me.btnToRight1.Size = New System.Drawing.Size(75, 28)
        Me.btnToRight1.TabIndex = 0
        Me.btnToRight1.Text = ">>"
        Me.btnToRight1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.btnToUp, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.btnToDown, 0, 2)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(684, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(44, 470)
        Me.TableLayoutPanel5.TabIndex = 8
        '
        'btnToUp
        '
        Me.btnToUp.Image = CType(resources.GetObject("btnToUp.Image"), System.Drawing.Image)
        Me.btnToUp.Location = New System.Drawing.Point(3, 204)
        Me.btnToUp.Name = "btnToUp"
        Me.btnToUp.Size = New System.Drawing.Size(38, 27)
        Me.btnToUp.TabIndex = 0
        Me.btnToUp.UseVisualStyleBackColor = True
        '
        'btnToDown
        '
        Me.btnToDown.Image = CType(resources.GetObject("btnToDown.Image"), System.Drawing.Image)
        Me.btnToDown.Location = New System.Drawing.Point(3, 238)
        Me.btnToDown.Name = "btnToDown"
        Me.btnToDown.Size = New System.Drawing.Size(38, 27)
        Me.btnToDown.TabIndex = 1
        Me.btnToDown.UseVisualStyleBackColor = True
        '
        'grdSelected
        '
        Me.grdSelected.AllowDrop = True
        Me.grdSelected.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdSelected.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdSelected.CurrentColumnIndex = -1
        Me.grdSelected.CurrentRowIndex = -1
        Me.grdSelected.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSelected.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdSelected.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grdSelected.GridID = "NetGrid2"
        Me.grdSelected.ImageList = Nothing
        Me.grdSelected.Location = New System.Drawing.Point(388, 3)
        Me.grdSelected.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grdSelected.Name = "grdSelected"
        Me.grdSelected.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdSelected.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdSelected.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdSelected.Size = New System.Drawing.Size(289, 470)
        Me.grdSelected.StopValidateGrid = False
        Me.grdSelected.TabIndex = 6
        Me.grdSelected.TabStop = False
        Me.grdSelected.Zoom = 1.0!
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grd)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(737, 482)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "我的排序器"
        Me.TabPage2.UseVisualStyleBackColor = True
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
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(3, 3)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd.Size = New System.Drawing.Size(731, 476)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 5
        Me.grd.TabStop = False
        Me.grd.Zoom = 1.0!
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnReset, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveAndSort, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 508)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(745, 40)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'btnReset
        '
        Me.btnReset.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnReset.Location = New System.Drawing.Point(375, 3)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(89, 27)
        Me.btnReset.TabIndex = 102
        Me.btnReset.Text = "重置"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCancel.Location = New System.Drawing.Point(470, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 27)
        Me.btnCancel.TabIndex = 103
        Me.btnCancel.Text = "退出"
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnOK.Location = New System.Drawing.Point(185, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(89, 27)
        Me.btnOK.TabIndex = 100
        Me.btnOK.Text = "排序"
        '
        'btnSaveAndSort
        '
        Me.btnSaveAndSort.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSaveAndSort.Location = New System.Drawing.Point(280, 3)
        Me.btnSaveAndSort.Name = "btnSaveAndSort"
        Me.btnSaveAndSort.Size = New System.Drawing.Size(89, 27)
        Me.btnSaveAndSort.TabIndex = 101
        Me.btnSaveAndSort.Text = "保存并排序"
        '
        'frmSortList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(745, 548)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSortList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSortList"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnSaveAndSort As System.Windows.Forms.Button
    Friend WithEvents grdSelected As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grdExpand As beldeLio.NetGrid
    Friend WithEvents grdMain As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnToUp As System.Windows.Forms.Button
    Friend WithEvents btnToDown As System.Windows.Forms.Button
    Friend WithEvents btnToRight2 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnToLeft As System.Windows.Forms.Button
    Friend WithEvents btnToRight1 As System.Windows.Forms.Button
End Class
