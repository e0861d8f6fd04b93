Namespace NSales.NMember
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberBatchSendCountParam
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAdd_B = New System.Windows.Forms.Button()
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch()
        Me.txtInitProductValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtPeriodOfValidity_B = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtValidityTypeB = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grd2 = New beldeLio.NetGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnAdd_B, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtProductCode, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInitProductValue, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPeriodOfValidity_B, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtValidityTypeB, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(831, 35)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'btnAdd_B
        '
        Me.btnAdd_B.Location = New System.Drawing.Point(778, 3)
        Me.btnAdd_B.Name = "btnAdd_B"
        Me.btnAdd_B.Size = New System.Drawing.Size(50, 26)
        Me.btnAdd_B.TabIndex = 4
        Me.btnAdd_B.Text = "增加"
        Me.btnAdd_B.UseVisualStyleBackColor = True
        '
        'txtProductCode
        '
        Me.txtProductCode.BackColor = System.Drawing.Color.White
        Me.txtProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProductCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtProductCode.Key = Nothing
        Me.txtProductCode.Location = New System.Drawing.Point(79, 3)
        Me.txtProductCode.MaxLength = 32767
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(375, 24)
        Me.txtProductCode.TabIndex = 0
        Me.txtProductCode.VisibleOfHistoryButton = False
        Me.txtProductCode.VisibleOfSearchButton = True
        '
        'txtInitProductValue
        '
        Me.txtInitProductValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInitProductValue.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtInitProductValue.EditorForeColor = System.Drawing.Color.Black
        Me.txtInitProductValue.EditorLocked = False
        Me.txtInitProductValue.EditorMultiLine = False
        Me.txtInitProductValue.EditorText = ""
        Me.txtInitProductValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtInitProductValue.EditorValue = ""
        Me.txtInitProductValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInitProductValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtInitProductValue.LabelText = "数量"
        Me.txtInitProductValue.LabelVisible = True
        Me.txtInitProductValue.LabelWidth = 40
        Me.txtInitProductValue.Location = New System.Drawing.Point(460, 3)
        Me.txtInitProductValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtInitProductValue.MarkText = ""
        Me.txtInitProductValue.MarkWidth = 9
        Me.txtInitProductValue.MaxLength = 0
        Me.txtInitProductValue.Name = "txtInitProductValue"
        Me.txtInitProductValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInitProductValue.NoteForeColor = System.Drawing.Color.Black
        Me.txtInitProductValue.NoteLeftIndent = 2
        Me.txtInitProductValue.NoteText = "Note"
        Me.txtInitProductValue.NoteVisible = False
        Me.txtInitProductValue.NoteWidth = 50
        Me.txtInitProductValue.Size = New System.Drawing.Size(89, 25)
        Me.txtInitProductValue.TabIndex = 1
        Me.txtInitProductValue.TextMultiLine = False
        Me.txtInitProductValue.TextWidth = 200
        '
        'txtPeriodOfValidity_B
        '
        Me.txtPeriodOfValidity_B.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPeriodOfValidity_B.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPeriodOfValidity_B.EditorForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity_B.EditorLocked = False
        Me.txtPeriodOfValidity_B.EditorMultiLine = False
        Me.txtPeriodOfValidity_B.EditorText = ""
        Me.txtPeriodOfValidity_B.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtPeriodOfValidity_B.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPeriodOfValidity_B.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodOfValidity_B.LabelForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity_B.LabelText = "有效期:"
        Me.txtPeriodOfValidity_B.LabelVisible = True
        Me.txtPeriodOfValidity_B.LabelWidth = 60
        Me.txtPeriodOfValidity_B.Location = New System.Drawing.Point(555, 3)
        Me.txtPeriodOfValidity_B.MarkForeColor = System.Drawing.Color.Red
        Me.txtPeriodOfValidity_B.MarkText = ""
        Me.txtPeriodOfValidity_B.MarkWidth = 9
        Me.txtPeriodOfValidity_B.MaxLength = 0
        Me.txtPeriodOfValidity_B.Name = "txtPeriodOfValidity_B"
        Me.txtPeriodOfValidity_B.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPeriodOfValidity_B.NoteForeColor = System.Drawing.Color.Black
        Me.txtPeriodOfValidity_B.NoteLeftIndent = 2
        Me.txtPeriodOfValidity_B.NoteText = "Note"
        Me.txtPeriodOfValidity_B.NoteVisible = False
        Me.txtPeriodOfValidity_B.NoteWidth = 50
        Me.txtPeriodOfValidity_B.Size = New System.Drawing.Size(129, 25)
        Me.txtPeriodOfValidity_B.TabIndex = 2
        Me.txtPeriodOfValidity_B.TextMultiLine = False
        Me.txtPeriodOfValidity_B.TextWidth = 200
        '
        'txtValidityTypeB
        '
        Me.txtValidityTypeB.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtValidityTypeB.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtValidityTypeB.EditorForeColor = System.Drawing.Color.Black
        Me.txtValidityTypeB.EditorLocked = False
        Me.txtValidityTypeB.EditorMultiLine = False
        Me.txtValidityTypeB.EditorText = ""
        Me.txtValidityTypeB.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtValidityTypeB.EditorValue = ""
        Me.txtValidityTypeB.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtValidityTypeB.LabelForeColor = System.Drawing.Color.Black
        Me.txtValidityTypeB.LabelText = "txtValidityType"
        Me.txtValidityTypeB.LabelVisible = False
        Me.txtValidityTypeB.LabelWidth = 100
        Me.txtValidityTypeB.Location = New System.Drawing.Point(690, 3)
        Me.txtValidityTypeB.MarkForeColor = System.Drawing.Color.Red
        Me.txtValidityTypeB.MarkText = ""
        Me.txtValidityTypeB.MarkWidth = 9
        Me.txtValidityTypeB.MaxLength = 0
        Me.txtValidityTypeB.Name = "txtValidityTypeB"
        Me.txtValidityTypeB.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtValidityTypeB.NoteForeColor = System.Drawing.Color.Black
        Me.txtValidityTypeB.NoteLeftIndent = 2
        Me.txtValidityTypeB.NoteText = "Note"
        Me.txtValidityTypeB.NoteVisible = False
        Me.txtValidityTypeB.NoteWidth = 50
        Me.txtValidityTypeB.Size = New System.Drawing.Size(82, 25)
        Me.txtValidityTypeB.TabIndex = 3
        Me.txtValidityTypeB.TextMultiLine = False
        Me.txtValidityTypeB.TextWidth = 200
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 28)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "消费项目:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grd2
        '
        Me.grd2.AllowDrop = True
        Me.grd2.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd2.CurrentColumnIndex = -1
        Me.grd2.CurrentRowIndex = -1
        Me.grd2.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd2.Dock = System.Windows.Forms.DockStyle.Top
        Me.grd2.EditMode = beldeLio.Enums.NetGridEditMode.EditOnKeyDownOrDblClick
        Me.grd2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd2.GridID = "NetGrid2"
        Me.grd2.ImageList = Nothing
        Me.grd2.Location = New System.Drawing.Point(0, 35)
        Me.grd2.Margin = New System.Windows.Forms.Padding(1)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd2.Size = New System.Drawing.Size(831, 239)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 12
        Me.grd2.Zoom = 1.0!
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(329, 287)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(151, 33)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(69, 27)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(78, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'frmMemberBatchSendCountParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(831, 332)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.grd2)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberBatchSendCountParam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "赠送次数"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btnAdd_B As Button
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents txtInitProductValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPeriodOfValidity_B As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtValidityTypeB As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label1 As Label
    Friend WithEvents grd2 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
