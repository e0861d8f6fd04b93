<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWarning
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.grd0 = New beldeLio.NetGrid()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate0 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDaysCount0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.btnSendMsg = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grd1 = New beldeLio.NetGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtShopID1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(724, 450)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.grd0)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage0.Size = New System.Drawing.Size(716, 424)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "今日生日提醒"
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
        Me.grd0.EditMode = beldeLio.Enums.NetGridEditMode.EditProgrammatically
        Me.grd0.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd0.GridID = "NetGrid2"
        Me.grd0.ImageList = Nothing
        Me.grd0.Location = New System.Drawing.Point(3, 39)
        Me.grd0.Margin = New System.Windows.Forms.Padding(1)
        Me.grd0.Name = "grd0"
        Me.grd0.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd0.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd0.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd0.Size = New System.Drawing.Size(710, 346)
        Me.grd0.StopValidateGrid = False
        Me.grd0.TabIndex = 10
        Me.grd0.Zoom = 1.0!
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 447.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate0, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 385)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(710, 36)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'CtlDataNavigate0
        '
        Me.CtlDataNavigate0.CurPageIndex = 1
        Me.CtlDataNavigate0.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate0.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate0.HasDateRangeLtd = False
        Me.CtlDataNavigate0.Location = New System.Drawing.Point(135, 7)
        Me.CtlDataNavigate0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate0.Name = "CtlDataNavigate0"
        Me.CtlDataNavigate0.Size = New System.Drawing.Size(439, 26)
        Me.CtlDataNavigate0.TabIndex = 4
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 309.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtDaysCount0, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnSendMsg, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(710, 36)
        Me.TableLayoutPanel4.TabIndex = 19
        '
        'txtDaysCount0
        '
        Me.txtDaysCount0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDaysCount0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDaysCount0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDaysCount0.EditorForeColor = System.Drawing.Color.Black
        Me.txtDaysCount0.EditorLocked = False
        Me.txtDaysCount0.EditorMultiLine = False
        Me.txtDaysCount0.EditorText = ""
        Me.txtDaysCount0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtDaysCount0.EditorValue = ""
        Me.txtDaysCount0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtDaysCount0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDaysCount0.LabelForeColor = System.Drawing.Color.Black
        Me.txtDaysCount0.LabelText = "离生日天数："
        Me.txtDaysCount0.LabelVisible = True
        Me.txtDaysCount0.LabelWidth = 100
        Me.txtDaysCount0.Location = New System.Drawing.Point(3, 3)
        Me.txtDaysCount0.MarkForeColor = System.Drawing.Color.Red
        Me.txtDaysCount0.MarkText = ""
        Me.txtDaysCount0.MarkWidth = 9
        Me.txtDaysCount0.MaxLength = 0
        Me.txtDaysCount0.MaxValue = 0.0!
        Me.txtDaysCount0.MinValue = 0.0!
        Me.txtDaysCount0.Name = "txtDaysCount0"
        Me.txtDaysCount0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDaysCount0.NoteForeColor = System.Drawing.Color.Black
        Me.txtDaysCount0.NoteLeftIndent = 2
        Me.txtDaysCount0.NoteText = "Note"
        Me.txtDaysCount0.NoteVisible = False
        Me.txtDaysCount0.NoteWidth = 50
        Me.txtDaysCount0.Size = New System.Drawing.Size(303, 30)
        Me.txtDaysCount0.TabIndex = 20
        Me.txtDaysCount0.TextFormat = ""
        Me.txtDaysCount0.TextMultiLine = False
        Me.txtDaysCount0.TextWidth = 200
        '
        'btnSendMsg
        '
        Me.btnSendMsg.Location = New System.Drawing.Point(312, 3)
        Me.btnSendMsg.Name = "btnSendMsg"
        Me.btnSendMsg.Size = New System.Drawing.Size(100, 27)
        Me.btnSendMsg.TabIndex = 21
        Me.btnSendMsg.TabStop = False
        Me.btnSendMsg.Text = "发送短信"
        Me.btnSendMsg.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grd1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(716, 424)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "库存报警提醒"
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
        Me.grd1.EditMode = beldeLio.Enums.NetGridEditMode.EditProgrammatically
        Me.grd1.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd1.GridID = "NetGrid2"
        Me.grd1.ImageList = Nothing
        Me.grd1.Location = New System.Drawing.Point(3, 39)
        Me.grd1.Margin = New System.Windows.Forms.Padding(1)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd1.Size = New System.Drawing.Size(710, 346)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 14
        Me.grd1.Zoom = 1.0!
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 447.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 385)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(710, 36)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = False
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(135, 7)
        Me.CtlDataNavigate1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(439, 26)
        Me.CtlDataNavigate1.TabIndex = 4
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 309.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtShopID1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(710, 36)
        Me.TableLayoutPanel3.TabIndex = 20
        '
        'txtShopID1
        '
        Me.txtShopID1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID1.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID1.EditorLocked = False
        Me.txtShopID1.EditorMultiLine = False
        Me.txtShopID1.EditorText = ""
        Me.txtShopID1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID1.EditorValue = ""
        Me.txtShopID1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID1.LabelText = "店铺："
        Me.txtShopID1.LabelVisible = True
        Me.txtShopID1.LabelWidth = 100
        Me.txtShopID1.Location = New System.Drawing.Point(3, 3)
        Me.txtShopID1.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID1.MarkText = ""
        Me.txtShopID1.MarkWidth = 9
        Me.txtShopID1.MaxLength = 0
        Me.txtShopID1.MaxValue = 0.0!
        Me.txtShopID1.MinValue = 0.0!
        Me.txtShopID1.Name = "txtShopID1"
        Me.txtShopID1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID1.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID1.NoteLeftIndent = 2
        Me.txtShopID1.NoteText = "Note"
        Me.txtShopID1.NoteVisible = False
        Me.txtShopID1.NoteWidth = 50
        Me.txtShopID1.Size = New System.Drawing.Size(303, 30)
        Me.txtShopID1.TabIndex = 20
        Me.txtShopID1.TextFormat = ""
        Me.txtShopID1.TextMultiLine = False
        Me.txtShopID1.TextWidth = 200
        '
        'frmWarning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 450)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmWarning"
        Me.TabText = "今日提醒"
        Me.Text = "今日提醒"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grd0 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate0 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtDaysCount0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtShopID1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnSendMsg As System.Windows.Forms.Button
End Class
