<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogViewer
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
        Me.CtlDataNavigate1 = New lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        Me.grd = New beldeLio.NetGrid
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtKeyWord = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOpUserID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnSearch = New System.Windows.Forms.Button
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CtlDataNavigate1
        '
        Me.CtlDataNavigate1.CurPageIndex = 1
        Me.CtlDataNavigate1.DateRangeButtonIdx = 0
        Me.CtlDataNavigate1.DefaultDateRangeIdx = CType(0, Byte)
        Me.CtlDataNavigate1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CtlDataNavigate1.HasDateRangeLtd = True
        Me.CtlDataNavigate1.Location = New System.Drawing.Point(43, 8)
        Me.CtlDataNavigate1.Name = "CtlDataNavigate1"
        Me.CtlDataNavigate1.PageRecCountVisible = True
        Me.CtlDataNavigate1.Size = New System.Drawing.Size(720, 26)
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
        Me.grd.EditMode = beldeLio.Enums.NetGridEditMode.EditOnKeyDownOrDblClick
        Me.grd.EnableTreeView = False
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(1, 1)
        Me.grd.Margin = New System.Windows.Forms.Padding(1)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd.ShowTreeLines = False
        Me.grd.ShowTreeNodeImage = False
        Me.grd.Size = New System.Drawing.Size(810, 379)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 9
        Me.grd.Zoom = 1.0!
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.grd, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 60)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(812, 424)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 726.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CtlDataNavigate1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 384)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(806, 37)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtKeyWord, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtShopID, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtOpUserID, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSearch, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(812, 60)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txtKeyWord
        '
        Me.txtKeyWord.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtKeyWord.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtKeyWord.ColumnSepWidth = CType(1, Byte)
        Me.txtKeyWord.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtKeyWord.EditorAutoSize = True
        Me.txtKeyWord.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtKeyWord.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtKeyWord.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtKeyWord.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtKeyWord.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtKeyWord.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtKeyWord.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtKeyWord.EditorForeColor = System.Drawing.Color.Black
        Me.txtKeyWord.EditorLocked = False
        Me.txtKeyWord.EditorMultiLine = False
        Me.txtKeyWord.EditorText = ""
        Me.txtKeyWord.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtKeyWord.EditorValue = ""
        Me.txtKeyWord.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtKeyWord.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKeyWord.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtKeyWord.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtKeyWord.LabelForeColor = System.Drawing.Color.Black
        Me.txtKeyWord.LabelText = "关键字："
        Me.txtKeyWord.LabelVisible = True
        Me.txtKeyWord.LabelWidth = 60
        Me.txtKeyWord.Location = New System.Drawing.Point(4, 3)
        Me.txtKeyWord.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtKeyWord.MarkForeColor = System.Drawing.Color.Red
        Me.txtKeyWord.MarkText = ""
        Me.txtKeyWord.MarkWidth = 9
        Me.txtKeyWord.MaxLength = 0
        Me.txtKeyWord.MaxValue = 0
        Me.txtKeyWord.MinValue = 0
        Me.txtKeyWord.Name = "txtKeyWord"
        Me.txtKeyWord.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtKeyWord.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtKeyWord.NoteForeColor = System.Drawing.Color.Black
        Me.txtKeyWord.NoteLeftIndent = 2
        Me.txtKeyWord.NoteText = ""
        Me.txtKeyWord.NoteVisible = False
        Me.txtKeyWord.NoteWidth = 50
        Me.txtKeyWord.Size = New System.Drawing.Size(242, 24)
        Me.txtKeyWord.TabIndex = 0
        Me.txtKeyWord.TextFormat = ""
        Me.txtKeyWord.TextMultiLine = False
        Me.txtKeyWord.TextWidth = 200
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID.Dock = System.Windows.Forms.DockStyle.Top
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
        Me.txtShopID.LabelText = "按店铺："
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 60
        Me.txtShopID.Location = New System.Drawing.Point(4, 33)
        Me.txtShopID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID.MarkText = ""
        Me.txtShopID.MarkWidth = 9
        Me.txtShopID.MaxLength = 0
        Me.txtShopID.MaxValue = 0
        Me.txtShopID.MinValue = 0
        Me.txtShopID.Name = "txtShopID"
        Me.txtShopID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID.NoteLeftIndent = 2
        Me.txtShopID.NoteText = ""
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(242, 24)
        Me.txtShopID.TabIndex = 3
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtOpUserID
        '
        Me.txtOpUserID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtOpUserID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOpUserID.ColumnSepWidth = CType(1, Byte)
        Me.txtOpUserID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtOpUserID.EditorAutoSize = True
        Me.txtOpUserID.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOpUserID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtOpUserID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOpUserID.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtOpUserID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtOpUserID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtOpUserID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtOpUserID.EditorForeColor = System.Drawing.Color.Black
        Me.txtOpUserID.EditorLocked = False
        Me.txtOpUserID.EditorMultiLine = False
        Me.txtOpUserID.EditorText = ""
        Me.txtOpUserID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtOpUserID.EditorValue = ""
        Me.txtOpUserID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOpUserID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpUserID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtOpUserID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOpUserID.LabelForeColor = System.Drawing.Color.Black
        Me.txtOpUserID.LabelText = "操作员："
        Me.txtOpUserID.LabelVisible = True
        Me.txtOpUserID.LabelWidth = 60
        Me.txtOpUserID.Location = New System.Drawing.Point(254, 33)
        Me.txtOpUserID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOpUserID.MarkForeColor = System.Drawing.Color.Red
        Me.txtOpUserID.MarkText = ""
        Me.txtOpUserID.MarkWidth = 9
        Me.txtOpUserID.MaxLength = 0
        Me.txtOpUserID.MaxValue = 0
        Me.txtOpUserID.MinValue = 0
        Me.txtOpUserID.Name = "txtOpUserID"
        Me.txtOpUserID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtOpUserID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOpUserID.NoteForeColor = System.Drawing.Color.Black
        Me.txtOpUserID.NoteLeftIndent = 2
        Me.txtOpUserID.NoteText = ""
        Me.txtOpUserID.NoteVisible = False
        Me.txtOpUserID.NoteWidth = 50
        Me.txtOpUserID.Size = New System.Drawing.Size(242, 24)
        Me.txtOpUserID.TabIndex = 4
        Me.txtOpUserID.TextFormat = ""
        Me.txtOpUserID.TextMultiLine = False
        Me.txtOpUserID.TextWidth = 200
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(503, 33)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(99, 24)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "搜索日志"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'frmLogViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 484)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmLogViewer"
        Me.TabText = "日志查看器"
        Me.Text = "日志查看器"
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtKeyWord As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOpUserID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
