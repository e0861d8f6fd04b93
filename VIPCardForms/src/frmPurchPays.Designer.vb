<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchPays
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtVendorName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnFind = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.grd = New beldeLio.NetGrid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.txtPayAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtVendorID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnExit2 = New System.Windows.Forms.Button
        Me.btnPrint2 = New System.Windows.Forms.Button
        Me.btnPay = New System.Windows.Forms.Button
        Me.grdPay = New beldeLio.NetGrid
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(725, 493)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtVendorName)
        Me.TabPage1.Controls.Add(Me.btnExit)
        Me.TabPage1.Controls.Add(Me.btnPrint)
        Me.TabPage1.Controls.Add(Me.btnFind)
        Me.TabPage1.Controls.Add(Me.btnRefresh)
        Me.TabPage1.Controls.Add(Me.grd)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(717, 467)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "应付报表"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtVendorName
        '
        Me.txtVendorName.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtVendorName.EditorForeColor = System.Drawing.Color.Black
        Me.txtVendorName.EditorLocked = False
        Me.txtVendorName.EditorMultiLine = False
        Me.txtVendorName.EditorText = ""
        Me.txtVendorName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtVendorName.EditorValue = ""
        Me.txtVendorName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorName.LabelForeColor = System.Drawing.Color.Black
        Me.txtVendorName.LabelText = "供应商："
        Me.txtVendorName.LabelVisible = True
        Me.txtVendorName.LabelWidth = 100
        Me.txtVendorName.Location = New System.Drawing.Point(8, 431)
        Me.txtVendorName.MarkForeColor = System.Drawing.Color.Red
        Me.txtVendorName.MarkText = ""
        Me.txtVendorName.MarkWidth = 9
        Me.txtVendorName.MaxLength = 0
        Me.txtVendorName.Name = "txtVendorName"
        Me.txtVendorName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorName.NoteForeColor = System.Drawing.Color.Black
        Me.txtVendorName.NoteLeftIndent = 2
        Me.txtVendorName.NoteText = ""
        Me.txtVendorName.NoteVisible = False
        Me.txtVendorName.NoteWidth = 50
        Me.txtVendorName.Size = New System.Drawing.Size(265, 27)
        Me.txtVendorName.TabIndex = 179
        Me.txtVendorName.TextMultiLine = False
        Me.txtVendorName.TextWidth = 200
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(635, 429)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(76, 29)
        Me.btnExit.TabIndex = 178
        Me.btnExit.Text = "退出"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(553, 429)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(76, 29)
        Me.btnPrint.TabIndex = 177
        Me.btnPrint.Text = "打印"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(279, 429)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(76, 29)
        Me.btnFind.TabIndex = 176
        Me.btnFind.Text = "查找"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(471, 429)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(76, 29)
        Me.btnRefresh.TabIndex = 175
        Me.btnRefresh.Text = "刷新"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'grd
        '
        Me.grd.AllowDrop = True
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd.CurrentColumnIndex = -1
        Me.grd.CurrentRowIndex = -1
        Me.grd.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd.Dock = System.Windows.Forms.DockStyle.Top
        Me.grd.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(3, 3)
        Me.grd.Margin = New System.Windows.Forms.Padding(1)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd.Size = New System.Drawing.Size(711, 410)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 174
        Me.grd.Zoom = 1.0!
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CtlDataNavigate1)
        Me.TabPage2.Controls.Add(Me.txtPayAmount)
        Me.TabPage2.Controls.Add(Me.txtVendorID)
        Me.TabPage2.Controls.Add(Me.btnExit2)
        Me.TabPage2.Controls.Add(Me.btnPrint2)
        Me.TabPage2.Controls.Add(Me.btnPay)
        Me.TabPage2.Controls.Add(Me.grdPay)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(717, 467)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "付款流水"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(7, 430)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(456, 26)
        Me.CtlDataNavigate1.TabIndex = 186
        '
        'txtPayAmount
        '
        Me.txtPayAmount.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtPayAmount.EditorForeColor = System.Drawing.Color.Black
        Me.txtPayAmount.EditorLocked = True
        Me.txtPayAmount.EditorMultiLine = False
        Me.txtPayAmount.EditorText = ""
        Me.txtPayAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPayAmount.EditorValue = ""
        Me.txtPayAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtPayAmount.LabelText = "PayAmount"
        Me.txtPayAmount.LabelVisible = True
        Me.txtPayAmount.LabelWidth = 80
        Me.txtPayAmount.Location = New System.Drawing.Point(385, 15)
        Me.txtPayAmount.MarkForeColor = System.Drawing.Color.Black
        Me.txtPayAmount.MarkText = ""
        Me.txtPayAmount.MarkWidth = 9
        Me.txtPayAmount.MaxLength = 0
        Me.txtPayAmount.Name = "txtPayAmount"
        Me.txtPayAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtPayAmount.NoteLeftIndent = 2
        Me.txtPayAmount.NoteText = "Note"
        Me.txtPayAmount.NoteVisible = False
        Me.txtPayAmount.NoteWidth = 50
        Me.txtPayAmount.Size = New System.Drawing.Size(312, 26)
        Me.txtPayAmount.TabIndex = 185
        Me.txtPayAmount.TextMultiLine = False
        Me.txtPayAmount.TextWidth = 100
        '
        'txtVendorID
        '
        Me.txtVendorID.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtVendorID.EditorForeColor = System.Drawing.Color.Black
        Me.txtVendorID.EditorLocked = False
        Me.txtVendorID.EditorMultiLine = False
        Me.txtVendorID.EditorText = ""
        Me.txtVendorID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtVendorID.EditorValue = ""
        Me.txtVendorID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID.LabelForeColor = System.Drawing.Color.Black
        Me.txtVendorID.LabelText = "VendorID"
        Me.txtVendorID.LabelVisible = True
        Me.txtVendorID.LabelWidth = 80
        Me.txtVendorID.Location = New System.Drawing.Point(17, 15)
        Me.txtVendorID.MarkForeColor = System.Drawing.Color.Black
        Me.txtVendorID.MarkText = ""
        Me.txtVendorID.MarkWidth = 9
        Me.txtVendorID.MaxLength = 0
        Me.txtVendorID.Name = "txtVendorID"
        Me.txtVendorID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVendorID.NoteForeColor = System.Drawing.Color.Black
        Me.txtVendorID.NoteLeftIndent = 2
        Me.txtVendorID.NoteText = "Note"
        Me.txtVendorID.NoteVisible = False
        Me.txtVendorID.NoteWidth = 50
        Me.txtVendorID.Size = New System.Drawing.Size(325, 27)
        Me.txtVendorID.TabIndex = 184
        Me.txtVendorID.TextMultiLine = False
        Me.txtVendorID.TextWidth = 100
        '
        'btnExit2
        '
        Me.btnExit2.Location = New System.Drawing.Point(633, 429)
        Me.btnExit2.Name = "btnExit2"
        Me.btnExit2.Size = New System.Drawing.Size(76, 29)
        Me.btnExit2.TabIndex = 183
        Me.btnExit2.Text = "退出"
        Me.btnExit2.UseVisualStyleBackColor = True
        '
        'btnPrint2
        '
        Me.btnPrint2.Location = New System.Drawing.Point(551, 429)
        Me.btnPrint2.Name = "btnPrint2"
        Me.btnPrint2.Size = New System.Drawing.Size(76, 29)
        Me.btnPrint2.TabIndex = 182
        Me.btnPrint2.Text = "打印"
        Me.btnPrint2.UseVisualStyleBackColor = True
        '
        'btnPay
        '
        Me.btnPay.Location = New System.Drawing.Point(469, 429)
        Me.btnPay.Name = "btnPay"
        Me.btnPay.Size = New System.Drawing.Size(76, 29)
        Me.btnPay.TabIndex = 181
        Me.btnPay.Text = "付款"
        Me.btnPay.UseVisualStyleBackColor = True
        '
        'grdPay
        '
        Me.grdPay.AllowDrop = True
        Me.grdPay.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grdPay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdPay.CurrentColumnIndex = -1
        Me.grdPay.CurrentRowIndex = -1
        Me.grdPay.DefaultDateFormat = "yyyy-MM-dd"
        Me.grdPay.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grdPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grdPay.GridID = "NetGrid2"
        Me.grdPay.ImageList = Nothing
        Me.grdPay.Location = New System.Drawing.Point(2, 49)
        Me.grdPay.Margin = New System.Windows.Forms.Padding(1)
        Me.grdPay.Name = "grdPay"
        Me.grdPay.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grdPay.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grdPay.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grdPay.Size = New System.Drawing.Size(711, 362)
        Me.grdPay.StopValidateGrid = False
        Me.grdPay.TabIndex = 179
        Me.grdPay.Zoom = 1.0!
        '
        'frmPurchPays
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 493)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchPays"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "付款单"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents btnExit2 As System.Windows.Forms.Button
    Friend WithEvents btnPrint2 As System.Windows.Forms.Button
    Friend WithEvents btnPay As System.Windows.Forms.Button
    Friend WithEvents grdPay As beldeLio.NetGrid
    Friend WithEvents txtPayAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtVendorID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents txtVendorName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
