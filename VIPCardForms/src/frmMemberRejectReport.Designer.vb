<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberRejectReport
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
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDateRange0 = New lbDataAccessHelper.lbnDataAccess.CtlDateRange()
        Me.CtlPrintButtons0 = New VIPCardForms.CtlPrintButtons()
        Me.txtCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateTo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOrderDateFrom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.grd0 = New beldeLio.NetGrid()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.CtlDataNavigate0 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 298.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 263.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.CtlDateRange0, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CtlPrintButtons0, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtCardNo, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateTo, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtOrderDateFrom, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtShopID, 1, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(897, 76)
        Me.TableLayoutPanel4.TabIndex = 18
        '
        'CtlDateRange0
        '
        Me.CtlDateRange0.BackColor = System.Drawing.Color.White
        Me.CtlDateRange0.CurDateRangeIndex = lbDataAccessHelper.lbnDataAccess.lbeRecentDateRange.CustomRange
        Me.CtlDateRange0.CurMonthKey = 0
        Me.CtlDateRange0.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CtlDateRange0.Location = New System.Drawing.Point(0, 0)
        Me.CtlDateRange0.Name = "CtlDateRange0"
        Me.CtlDateRange0.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CtlDateRange0.ShowItemToolTips = False
        Me.CtlDateRange0.Size = New System.Drawing.Size(298, 26)
        Me.CtlDateRange0.TabIndex = 28
        Me.CtlDateRange0.Text = "CtlDateRange1"
        '
        'CtlPrintButtons0
        '
        Me.CtlPrintButtons0.Location = New System.Drawing.Point(637, 39)
        Me.CtlPrintButtons0.Name = "CtlPrintButtons0"
        Me.CtlPrintButtons0.Size = New System.Drawing.Size(256, 34)
        Me.CtlPrintButtons0.TabIndex = 17
        '
        'txtCardNo
        '
        Me.txtCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCardNo.EditorAutoSize = True
        Me.txtCardNo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtCardNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCardNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtCardNo.EditorLocked = False
        Me.txtCardNo.EditorMultiLine = False
        Me.txtCardNo.EditorText = ""
        Me.txtCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCardNo.EditorValue = ""
        Me.txtCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCardNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo.LabelText = "会员卡号/姓名/手机："
        Me.txtCardNo.LabelVisible = True
        Me.txtCardNo.LabelWidth = 120
        Me.txtCardNo.Location = New System.Drawing.Point(4, 39)
        Me.txtCardNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo.MarkText = ""
        Me.txtCardNo.MarkWidth = 9
        Me.txtCardNo.MaxLength = 0
        Me.txtCardNo.MaxValue = 0.0!
        Me.txtCardNo.MinValue = 0.0!
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo.NoteLeftIndent = 2
        Me.txtCardNo.NoteText = "Note"
        Me.txtCardNo.NoteVisible = False
        Me.txtCardNo.NoteWidth = 50
        Me.txtCardNo.Size = New System.Drawing.Size(290, 24)
        Me.txtCardNo.TabIndex = 22
        Me.txtCardNo.TextFormat = ""
        Me.txtCardNo.TextMultiLine = False
        Me.txtCardNo.TextWidth = 200
        '
        'txtOrderDateTo
        '
        Me.txtOrderDateTo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateTo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateTo.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateTo.EditorAutoSize = True
        Me.txtOrderDateTo.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateTo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateTo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.EditorLocked = False
        Me.txtOrderDateTo.EditorMultiLine = False
        Me.txtOrderDateTo.EditorText = ""
        Me.txtOrderDateTo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateTo.EditorValue = New Date(2013, 2, 27, 9, 58, 29, 460)
        Me.txtOrderDateTo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateTo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.LabelText = "至："
        Me.txtOrderDateTo.LabelVisible = True
        Me.txtOrderDateTo.LabelWidth = 70
        Me.txtOrderDateTo.Location = New System.Drawing.Point(470, 3)
        Me.txtOrderDateTo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateTo.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateTo.MarkText = ""
        Me.txtOrderDateTo.MarkWidth = 9
        Me.txtOrderDateTo.MaxLength = 0
        Me.txtOrderDateTo.MaxValue = 0.0!
        Me.txtOrderDateTo.MinValue = 0.0!
        Me.txtOrderDateTo.Name = "txtOrderDateTo"
        Me.txtOrderDateTo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateTo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateTo.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateTo.NoteLeftIndent = 2
        Me.txtOrderDateTo.NoteText = "Note"
        Me.txtOrderDateTo.NoteVisible = False
        Me.txtOrderDateTo.NoteWidth = 50
        Me.txtOrderDateTo.Size = New System.Drawing.Size(160, 24)
        Me.txtOrderDateTo.TabIndex = 20
        Me.txtOrderDateTo.TextFormat = ""
        Me.txtOrderDateTo.TextMultiLine = False
        Me.txtOrderDateTo.TextWidth = 200
        '
        'txtOrderDateFrom
        '
        Me.txtOrderDateFrom.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOrderDateFrom.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOrderDateFrom.ColumnSepWidth = CType(1, Byte)
        Me.txtOrderDateFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderDateFrom.EditorAutoSize = True
        Me.txtOrderDateFrom.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOrderDateFrom.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOrderDateFrom.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.EditorLocked = False
        Me.txtOrderDateFrom.EditorMultiLine = False
        Me.txtOrderDateFrom.EditorText = ""
        Me.txtOrderDateFrom.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtOrderDateFrom.EditorValue = New Date(2013, 2, 27, 9, 58, 22, 502)
        Me.txtOrderDateFrom.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOrderDateFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderDateFrom.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.LabelText = "消费日期："
        Me.txtOrderDateFrom.LabelVisible = True
        Me.txtOrderDateFrom.LabelWidth = 70
        Me.txtOrderDateFrom.Location = New System.Drawing.Point(302, 3)
        Me.txtOrderDateFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOrderDateFrom.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrderDateFrom.MarkText = ""
        Me.txtOrderDateFrom.MarkWidth = 9
        Me.txtOrderDateFrom.MaxLength = 0
        Me.txtOrderDateFrom.MaxValue = 0.0!
        Me.txtOrderDateFrom.MinValue = 0.0!
        Me.txtOrderDateFrom.Name = "txtOrderDateFrom"
        Me.txtOrderDateFrom.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOrderDateFrom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrderDateFrom.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrderDateFrom.NoteLeftIndent = 2
        Me.txtOrderDateFrom.NoteText = "Note"
        Me.txtOrderDateFrom.NoteVisible = False
        Me.txtOrderDateFrom.NoteWidth = 50
        Me.txtOrderDateFrom.Size = New System.Drawing.Size(160, 24)
        Me.txtOrderDateFrom.TabIndex = 19
        Me.txtOrderDateFrom.TextFormat = ""
        Me.txtOrderDateFrom.TextMultiLine = False
        Me.txtOrderDateFrom.TextWidth = 200
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShopID.EditorAutoSize = True
        Me.txtShopID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtShopID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtShopID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorLocked = False
        Me.txtShopID.EditorMultiLine = False
        Me.txtShopID.EditorText = ""
        Me.txtShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID.EditorValue = ""
        Me.txtShopID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID.LabelText = "店铺："
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 70
        Me.txtShopID.Location = New System.Drawing.Point(302, 39)
        Me.txtShopID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID.MarkText = ""
        Me.txtShopID.MarkWidth = 9
        Me.txtShopID.MaxLength = 0
        Me.txtShopID.MaxValue = 0.0!
        Me.txtShopID.MinValue = 0.0!
        Me.txtShopID.Name = "txtShopID"
        Me.txtShopID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID.NoteLeftIndent = 2
        Me.txtShopID.NoteText = "Note"
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(160, 24)
        Me.txtShopID.TabIndex = 20
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.grd0)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage0.Location = New System.Drawing.Point(4, 29)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(1)
        Me.TabPage0.Size = New System.Drawing.Size(899, 566)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "会员退货记录"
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
        Me.grd0.EditMode = beldeLio.Enums.NetGridEditMode.EditOnKeyDownOrDblClick
        Me.grd0.EnableTreeView = False
        Me.grd0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd0.GridID = "NetGrid2"
        Me.grd0.ImageList = Nothing
        Me.grd0.Location = New System.Drawing.Point(1, 77)
        Me.grd0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd0.Name = "grd0"
        Me.grd0.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd0.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd0.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd0.ShowTreeLines = False
        Me.grd0.ShowTreeNodeImage = False
        Me.grd0.Size = New System.Drawing.Size(897, 450)
        Me.grd0.StopValidateGrid = False
        Me.grd0.TabIndex = 14
        Me.grd0.Zoom = 1.0!
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 521.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.CtlDataNavigate0, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(1, 527)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(897, 38)
        Me.TableLayoutPanel7.TabIndex = 13
        '
        'CtlDataNavigate0
        '
        Me.CtlDataNavigate0.CurPageIndex = 1
        Me.CtlDataNavigate0.DateRangeButtonIdx = 0
        Me.CtlDataNavigate0.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate0.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate0.HasDateRangeLtd = False
        Me.CtlDataNavigate0.Location = New System.Drawing.Point(191, 9)
        Me.CtlDataNavigate0.Name = "CtlDataNavigate0"
        Me.CtlDataNavigate0.PageRecCountVisible = True
        Me.CtlDataNavigate0.Size = New System.Drawing.Size(515, 26)
        Me.CtlDataNavigate0.TabIndex = 4
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(84, 25)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(907, 599)
        Me.TabControl1.TabIndex = 4
        '
        'frmMemberRejectReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(907, 599)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmMemberRejectReport"
        Me.TabText = "会员退货报表"
        Me.Text = "会员退货报表"
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons0 As VIPCardForms.CtlPrintButtons
    Friend WithEvents txtCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtOrderDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents grd0 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate0 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents CtlDateRange0 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
End Class
