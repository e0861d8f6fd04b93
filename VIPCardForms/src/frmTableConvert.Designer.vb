<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTableConvert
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnAll = New System.Windows.Forms.Button
        Me.btnSyncSql = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnSyncSqlAll = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.grd2 = New beldeLio.NetGrid
        Me.grd = New beldeLio.NetGrid
        Me.grd1 = New beldeLio.NetGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtOrace = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.txtFireBird = New ICSharpCode.TextEditor.TextEditorControl
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.btnRunFirebird = New System.Windows.Forms.Button
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.btnGetFirebirdFile = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.btnRunFirebirdCmd = New System.Windows.Forms.Button
        Me.txtFirebirdScript2 = New ICSharpCode.TextEditor.TextEditorControl
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.btnGetFile2 = New System.Windows.Forms.Button
        Me.btnCopy = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.txtTableName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtLog = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFUserId = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFPwd = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFirebirdFile = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFirebirdUser2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFirebirdPwd2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFirebirdFile2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnGenProc = New System.Windows.Forms.Button
        Me.btnCreateView = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnAll, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSyncSql, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSyncSqlAll, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatus, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGenProc, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCreateView, 3, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 41)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(917, 77)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnAll
        '
        Me.btnAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAll.Location = New System.Drawing.Point(203, 3)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(94, 31)
        Me.btnAll.TabIndex = 2
        Me.btnAll.Text = "产生所有表"
        '
        'btnSyncSql
        '
        Me.btnSyncSql.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSyncSql.Location = New System.Drawing.Point(103, 40)
        Me.btnSyncSql.Name = "btnSyncSql"
        Me.btnSyncSql.Size = New System.Drawing.Size(94, 34)
        Me.btnSyncSql.TabIndex = 5
        Me.btnSyncSql.Text = "产生单个表"
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(103, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(94, 31)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "产生单个表"
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 37)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "产生表脚本"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 40)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "数据同步脚本"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSyncSqlAll
        '
        Me.btnSyncSqlAll.Location = New System.Drawing.Point(203, 40)
        Me.btnSyncSqlAll.Name = "btnSyncSqlAll"
        Me.btnSyncSqlAll.Size = New System.Drawing.Size(94, 31)
        Me.btnSyncSqlAll.TabIndex = 8
        Me.btnSyncSqlAll.Text = "产生所有表"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(410, 37)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(237, 40)
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.Text = "Label6"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(812, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(102, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "退出"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.grd2, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.grd, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.grd1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(909, 424)
        Me.TableLayoutPanel2.TabIndex = 1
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
        Me.grd2.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd2.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd2.GridID = "NetGrid2"
        Me.grd2.ImageList = Nothing
        Me.grd2.Location = New System.Drawing.Point(1, 351)
        Me.grd2.Margin = New System.Windows.Forms.Padding(1)
        Me.grd2.Name = "grd2"
        Me.grd2.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd2.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd2.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd2.Size = New System.Drawing.Size(907, 72)
        Me.grd2.StopValidateGrid = False
        Me.grd2.TabIndex = 12
        Me.grd2.Zoom = 1.0!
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
        Me.grd.Location = New System.Drawing.Point(1, 29)
        Me.grd.Margin = New System.Windows.Forms.Padding(1)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(907, 192)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 10
        Me.grd.Zoom = 1.0!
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
        Me.grd1.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd1.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd1.GridID = "NetGrid2"
        Me.grd1.ImageList = Nothing
        Me.grd1.Location = New System.Drawing.Point(1, 245)
        Me.grd1.Margin = New System.Windows.Forms.Padding(1)
        Me.grd1.Name = "grd1"
        Me.grd1.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd1.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd1.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd1.Size = New System.Drawing.Size(907, 83)
        Me.grd1.StopValidateGrid = False
        Me.grd1.TabIndex = 11
        Me.grd1.Zoom = 1.0!
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "表字段定义"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 222)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "表索引"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 329)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 12)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "表Identify字段"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage0)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(923, 456)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage0.Size = New System.Drawing.Size(915, 430)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "MSSql表结构"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtOrace)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(915, 430)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Oracle表定义"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtOrace
        '
        Me.txtOrace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrace.HideSelection = False
        Me.txtOrace.Location = New System.Drawing.Point(3, 3)
        Me.txtOrace.Multiline = True
        Me.txtOrace.Name = "txtOrace"
        Me.txtOrace.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOrace.Size = New System.Drawing.Size(909, 424)
        Me.txtOrace.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel9)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(915, 430)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Firebird表定义"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.txtFireBird, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.TableLayoutPanel10, 0, 1)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 3
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(909, 424)
        Me.TableLayoutPanel9.TabIndex = 12
        '
        'txtFireBird
        '
        Me.txtFireBird.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtFireBird.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFireBird.IsReadOnly = False
        Me.txtFireBird.Location = New System.Drawing.Point(3, 3)
        Me.txtFireBird.Name = "txtFireBird"
        Me.txtFireBird.ShowVRuler = False
        Me.txtFireBird.Size = New System.Drawing.Size(903, 338)
        Me.txtFireBird.TabIndex = 11
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtFUserId, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtFPwd, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnRunFirebird, 2, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 387)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(903, 34)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'btnRunFirebird
        '
        Me.btnRunFirebird.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnRunFirebird.Location = New System.Drawing.Point(805, 3)
        Me.btnRunFirebird.Name = "btnRunFirebird"
        Me.btnRunFirebird.Size = New System.Drawing.Size(95, 26)
        Me.btnRunFirebird.TabIndex = 21
        Me.btnRunFirebird.Text = "执行命令"
        Me.btnRunFirebird.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.btnGetFirebirdFile, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.txtFirebirdFile, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 347)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(903, 34)
        Me.TableLayoutPanel10.TabIndex = 12
        '
        'btnGetFirebirdFile
        '
        Me.btnGetFirebirdFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnGetFirebirdFile.Location = New System.Drawing.Point(806, 3)
        Me.btnGetFirebirdFile.Name = "btnGetFirebirdFile"
        Me.btnGetFirebirdFile.Size = New System.Drawing.Size(94, 26)
        Me.btnGetFirebirdFile.TabIndex = 0
        Me.btnGetFirebirdFile.Text = "..."
        Me.btnGetFirebirdFile.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(915, 430)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Firebird命令执行器"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel8, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.txtFirebirdScript2, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel7, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 3
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(909, 424)
        Me.TableLayoutPanel6.TabIndex = 21
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.txtFirebirdUser2, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.btnRunFirebirdCmd, 2, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtFirebirdPwd2, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 387)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(903, 34)
        Me.TableLayoutPanel8.TabIndex = 22
        '
        'btnRunFirebirdCmd
        '
        Me.btnRunFirebirdCmd.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnRunFirebirdCmd.Location = New System.Drawing.Point(805, 3)
        Me.btnRunFirebirdCmd.Name = "btnRunFirebirdCmd"
        Me.btnRunFirebirdCmd.Size = New System.Drawing.Size(95, 26)
        Me.btnRunFirebirdCmd.TabIndex = 20
        Me.btnRunFirebirdCmd.Text = "执行命令"
        Me.btnRunFirebirdCmd.UseVisualStyleBackColor = True
        '
        'txtFirebirdScript2
        '
        Me.txtFirebirdScript2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtFirebirdScript2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFirebirdScript2.IsReadOnly = False
        Me.txtFirebirdScript2.Location = New System.Drawing.Point(3, 3)
        Me.txtFirebirdScript2.Name = "txtFirebirdScript2"
        Me.txtFirebirdScript2.ShowVRuler = False
        Me.txtFirebirdScript2.Size = New System.Drawing.Size(903, 338)
        Me.txtFirebirdScript2.TabIndex = 10
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.btnGetFile2, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtFirebirdFile2, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 347)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(903, 34)
        Me.TableLayoutPanel7.TabIndex = 11
        '
        'btnGetFile2
        '
        Me.btnGetFile2.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnGetFile2.Location = New System.Drawing.Point(806, 3)
        Me.btnGetFile2.Name = "btnGetFile2"
        Me.btnGetFile2.Size = New System.Drawing.Size(94, 26)
        Me.btnGetFile2.TabIndex = 0
        Me.btnGetFile2.Text = "..."
        Me.btnGetFile2.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCopy.Location = New System.Drawing.Point(719, 3)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(87, 26)
        Me.btnCopy.TabIndex = 4
        Me.btnCopy.Text = "拷贝"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtLog, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 456)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(923, 195)
        Me.TableLayoutPanel4.TabIndex = 5
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.txtTableName, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnCopy, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(917, 32)
        Me.TableLayoutPanel5.TabIndex = 6
        '
        'txtTableName
        '
        Me.txtTableName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTableName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTableName.ColumnSepWidth = CType(1, Byte)
        Me.txtTableName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTableName.EditorAutoSize = True
        Me.txtTableName.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTableName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtTableName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTableName.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtTableName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtTableName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtTableName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtTableName.EditorForeColor = System.Drawing.Color.Black
        Me.txtTableName.EditorLocked = False
        Me.txtTableName.EditorMultiLine = False
        Me.txtTableName.EditorText = ""
        Me.txtTableName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtTableName.EditorValue = ""
        Me.txtTableName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTableName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTableName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtTableName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTableName.LabelForeColor = System.Drawing.Color.Black
        Me.txtTableName.LabelText = "数据表："
        Me.txtTableName.LabelVisible = True
        Me.txtTableName.LabelWidth = 80
        Me.txtTableName.Location = New System.Drawing.Point(4, 3)
        Me.txtTableName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtTableName.MarkForeColor = System.Drawing.Color.Black
        Me.txtTableName.MarkText = ""
        Me.txtTableName.MarkWidth = 11
        Me.txtTableName.MaxLength = 0
        Me.txtTableName.MaxValue = 0!
        Me.txtTableName.MinValue = 0!
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtTableName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTableName.NoteForeColor = System.Drawing.Color.Black
        Me.txtTableName.NoteLeftIndent = 2
        Me.txtTableName.NoteText = "Note"
        Me.txtTableName.NoteVisible = False
        Me.txtTableName.NoteWidth = 50
        Me.txtTableName.Size = New System.Drawing.Size(708, 24)
        Me.txtTableName.TabIndex = 3
        Me.txtTableName.TextFormat = ""
        Me.txtTableName.TextMultiLine = False
        Me.txtTableName.TextWidth = 100
        '
        'txtLog
        '
        Me.txtLog.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtLog.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtLog.ColumnSepWidth = CType(1, Byte)
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLog.EditorAutoSize = True
        Me.txtLog.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtLog.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtLog.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtLog.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtLog.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtLog.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtLog.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtLog.EditorForeColor = System.Drawing.Color.Black
        Me.txtLog.EditorLocked = False
        Me.txtLog.EditorMultiLine = True
        Me.txtLog.EditorText = ""
        Me.txtLog.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtLog.EditorValue = ""
        Me.txtLog.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtLog.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtLog.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLog.LabelForeColor = System.Drawing.Color.Black
        Me.txtLog.LabelText = "日志"
        Me.txtLog.LabelVisible = True
        Me.txtLog.LabelWidth = 87
        Me.txtLog.Location = New System.Drawing.Point(4, 124)
        Me.txtLog.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLog.MarkForeColor = System.Drawing.Color.Black
        Me.txtLog.MarkText = ""
        Me.txtLog.MarkWidth = 11
        Me.txtLog.MaxLength = 0
        Me.txtLog.MaxValue = 0!
        Me.txtLog.MinValue = 0!
        Me.txtLog.Name = "txtLog"
        Me.txtLog.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtLog.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLog.NoteForeColor = System.Drawing.Color.Black
        Me.txtLog.NoteLeftIndent = 2
        Me.txtLog.NoteText = "Note"
        Me.txtLog.NoteVisible = False
        Me.txtLog.NoteWidth = 50
        Me.txtLog.Size = New System.Drawing.Size(915, 68)
        Me.txtLog.TabIndex = 10
        Me.txtLog.TextFormat = ""
        Me.txtLog.TextMultiLine = False
        Me.txtLog.TextWidth = 100
        '
        'txtFUserId
        '
        Me.txtFUserId.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFUserId.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtFUserId.ColumnSepWidth = CType(1, Byte)
        Me.txtFUserId.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFUserId.EditorAutoSize = True
        Me.txtFUserId.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFUserId.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtFUserId.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFUserId.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFUserId.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtFUserId.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFUserId.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtFUserId.EditorForeColor = System.Drawing.Color.Black
        Me.txtFUserId.EditorLocked = False
        Me.txtFUserId.EditorMultiLine = False
        Me.txtFUserId.EditorText = ""
        Me.txtFUserId.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFUserId.EditorValue = ""
        Me.txtFUserId.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtFUserId.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFUserId.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtFUserId.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFUserId.LabelForeColor = System.Drawing.Color.Black
        Me.txtFUserId.LabelText = "用户名:"
        Me.txtFUserId.LabelVisible = True
        Me.txtFUserId.LabelWidth = 60
        Me.txtFUserId.Location = New System.Drawing.Point(4, 3)
        Me.txtFUserId.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFUserId.MarkForeColor = System.Drawing.Color.Red
        Me.txtFUserId.MarkText = ""
        Me.txtFUserId.MarkWidth = 9
        Me.txtFUserId.MaxLength = 0
        Me.txtFUserId.MaxValue = 0!
        Me.txtFUserId.MinValue = 0!
        Me.txtFUserId.Name = "txtFUserId"
        Me.txtFUserId.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtFUserId.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFUserId.NoteForeColor = System.Drawing.Color.Black
        Me.txtFUserId.NoteLeftIndent = 2
        Me.txtFUserId.NoteText = ""
        Me.txtFUserId.NoteVisible = False
        Me.txtFUserId.NoteWidth = 50
        Me.txtFUserId.Size = New System.Drawing.Size(393, 24)
        Me.txtFUserId.TabIndex = 17
        Me.txtFUserId.TextFormat = ""
        Me.txtFUserId.TextMultiLine = False
        Me.txtFUserId.TextWidth = 200
        '
        'txtFPwd
        '
        Me.txtFPwd.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFPwd.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtFPwd.ColumnSepWidth = CType(1, Byte)
        Me.txtFPwd.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFPwd.EditorAutoSize = True
        Me.txtFPwd.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFPwd.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtFPwd.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFPwd.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFPwd.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtFPwd.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFPwd.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtFPwd.EditorForeColor = System.Drawing.Color.Black
        Me.txtFPwd.EditorLocked = False
        Me.txtFPwd.EditorMultiLine = False
        Me.txtFPwd.EditorText = ""
        Me.txtFPwd.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFPwd.EditorValue = ""
        Me.txtFPwd.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtFPwd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFPwd.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtFPwd.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFPwd.LabelForeColor = System.Drawing.Color.Black
        Me.txtFPwd.LabelText = "密码:"
        Me.txtFPwd.LabelVisible = True
        Me.txtFPwd.LabelWidth = 60
        Me.txtFPwd.Location = New System.Drawing.Point(405, 3)
        Me.txtFPwd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFPwd.MarkForeColor = System.Drawing.Color.Red
        Me.txtFPwd.MarkText = ""
        Me.txtFPwd.MarkWidth = 9
        Me.txtFPwd.MaxLength = 0
        Me.txtFPwd.MaxValue = 0!
        Me.txtFPwd.MinValue = 0!
        Me.txtFPwd.Name = "txtFPwd"
        Me.txtFPwd.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtFPwd.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFPwd.NoteForeColor = System.Drawing.Color.Black
        Me.txtFPwd.NoteLeftIndent = 2
        Me.txtFPwd.NoteText = ""
        Me.txtFPwd.NoteVisible = False
        Me.txtFPwd.NoteWidth = 50
        Me.txtFPwd.Size = New System.Drawing.Size(393, 24)
        Me.txtFPwd.TabIndex = 18
        Me.txtFPwd.TextFormat = ""
        Me.txtFPwd.TextMultiLine = False
        Me.txtFPwd.TextWidth = 200
        '
        'txtFirebirdFile
        '
        Me.txtFirebirdFile.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFirebirdFile.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtFirebirdFile.ColumnSepWidth = CType(1, Byte)
        Me.txtFirebirdFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFirebirdFile.EditorAutoSize = True
        Me.txtFirebirdFile.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirebirdFile.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdFile.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirebirdFile.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirebirdFile.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdFile.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirebirdFile.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtFirebirdFile.EditorForeColor = System.Drawing.Color.Black
        Me.txtFirebirdFile.EditorLocked = False
        Me.txtFirebirdFile.EditorMultiLine = False
        Me.txtFirebirdFile.EditorText = ""
        Me.txtFirebirdFile.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFirebirdFile.EditorValue = ""
        Me.txtFirebirdFile.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtFirebirdFile.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirebirdFile.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdFile.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirebirdFile.LabelForeColor = System.Drawing.Color.Black
        Me.txtFirebirdFile.LabelText = "Firebird文件名:"
        Me.txtFirebirdFile.LabelVisible = True
        Me.txtFirebirdFile.LabelWidth = 100
        Me.txtFirebirdFile.Location = New System.Drawing.Point(4, 3)
        Me.txtFirebirdFile.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFirebirdFile.MarkForeColor = System.Drawing.Color.Red
        Me.txtFirebirdFile.MarkText = ""
        Me.txtFirebirdFile.MarkWidth = 9
        Me.txtFirebirdFile.MaxLength = 0
        Me.txtFirebirdFile.MaxValue = 0!
        Me.txtFirebirdFile.MinValue = 0!
        Me.txtFirebirdFile.Name = "txtFirebirdFile"
        Me.txtFirebirdFile.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdFile.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirebirdFile.NoteForeColor = System.Drawing.Color.Black
        Me.txtFirebirdFile.NoteLeftIndent = 2
        Me.txtFirebirdFile.NoteText = ""
        Me.txtFirebirdFile.NoteVisible = False
        Me.txtFirebirdFile.NoteWidth = 50
        Me.txtFirebirdFile.Size = New System.Drawing.Size(795, 24)
        Me.txtFirebirdFile.TabIndex = 16
        Me.txtFirebirdFile.TextFormat = ""
        Me.txtFirebirdFile.TextMultiLine = False
        Me.txtFirebirdFile.TextWidth = 200
        '
        'txtFirebirdUser2
        '
        Me.txtFirebirdUser2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFirebirdUser2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtFirebirdUser2.ColumnSepWidth = CType(1, Byte)
        Me.txtFirebirdUser2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFirebirdUser2.EditorAutoSize = True
        Me.txtFirebirdUser2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirebirdUser2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdUser2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirebirdUser2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirebirdUser2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdUser2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirebirdUser2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtFirebirdUser2.EditorForeColor = System.Drawing.Color.Black
        Me.txtFirebirdUser2.EditorLocked = False
        Me.txtFirebirdUser2.EditorMultiLine = False
        Me.txtFirebirdUser2.EditorText = ""
        Me.txtFirebirdUser2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFirebirdUser2.EditorValue = ""
        Me.txtFirebirdUser2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtFirebirdUser2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirebirdUser2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdUser2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirebirdUser2.LabelForeColor = System.Drawing.Color.Black
        Me.txtFirebirdUser2.LabelText = "用户名:"
        Me.txtFirebirdUser2.LabelVisible = True
        Me.txtFirebirdUser2.LabelWidth = 100
        Me.txtFirebirdUser2.Location = New System.Drawing.Point(4, 3)
        Me.txtFirebirdUser2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFirebirdUser2.MarkForeColor = System.Drawing.Color.Red
        Me.txtFirebirdUser2.MarkText = ""
        Me.txtFirebirdUser2.MarkWidth = 11
        Me.txtFirebirdUser2.MaxLength = 0
        Me.txtFirebirdUser2.MaxValue = 0!
        Me.txtFirebirdUser2.MinValue = 0!
        Me.txtFirebirdUser2.Name = "txtFirebirdUser2"
        Me.txtFirebirdUser2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdUser2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirebirdUser2.NoteForeColor = System.Drawing.Color.Black
        Me.txtFirebirdUser2.NoteLeftIndent = 2
        Me.txtFirebirdUser2.NoteText = ""
        Me.txtFirebirdUser2.NoteVisible = False
        Me.txtFirebirdUser2.NoteWidth = 50
        Me.txtFirebirdUser2.Size = New System.Drawing.Size(393, 24)
        Me.txtFirebirdUser2.TabIndex = 17
        Me.txtFirebirdUser2.TextFormat = ""
        Me.txtFirebirdUser2.TextMultiLine = False
        Me.txtFirebirdUser2.TextWidth = 200
        '
        'txtFirebirdPwd2
        '
        Me.txtFirebirdPwd2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFirebirdPwd2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtFirebirdPwd2.ColumnSepWidth = CType(1, Byte)
        Me.txtFirebirdPwd2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFirebirdPwd2.EditorAutoSize = True
        Me.txtFirebirdPwd2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirebirdPwd2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdPwd2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirebirdPwd2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirebirdPwd2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdPwd2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirebirdPwd2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtFirebirdPwd2.EditorForeColor = System.Drawing.Color.Black
        Me.txtFirebirdPwd2.EditorLocked = False
        Me.txtFirebirdPwd2.EditorMultiLine = False
        Me.txtFirebirdPwd2.EditorText = ""
        Me.txtFirebirdPwd2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFirebirdPwd2.EditorValue = ""
        Me.txtFirebirdPwd2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtFirebirdPwd2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirebirdPwd2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdPwd2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirebirdPwd2.LabelForeColor = System.Drawing.Color.Black
        Me.txtFirebirdPwd2.LabelText = "密码:"
        Me.txtFirebirdPwd2.LabelVisible = True
        Me.txtFirebirdPwd2.LabelWidth = 100
        Me.txtFirebirdPwd2.Location = New System.Drawing.Point(405, 3)
        Me.txtFirebirdPwd2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFirebirdPwd2.MarkForeColor = System.Drawing.Color.Red
        Me.txtFirebirdPwd2.MarkText = ""
        Me.txtFirebirdPwd2.MarkWidth = 11
        Me.txtFirebirdPwd2.MaxLength = 0
        Me.txtFirebirdPwd2.MaxValue = 0!
        Me.txtFirebirdPwd2.MinValue = 0!
        Me.txtFirebirdPwd2.Name = "txtFirebirdPwd2"
        Me.txtFirebirdPwd2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdPwd2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirebirdPwd2.NoteForeColor = System.Drawing.Color.Black
        Me.txtFirebirdPwd2.NoteLeftIndent = 2
        Me.txtFirebirdPwd2.NoteText = ""
        Me.txtFirebirdPwd2.NoteVisible = False
        Me.txtFirebirdPwd2.NoteWidth = 50
        Me.txtFirebirdPwd2.Size = New System.Drawing.Size(393, 24)
        Me.txtFirebirdPwd2.TabIndex = 18
        Me.txtFirebirdPwd2.TextFormat = ""
        Me.txtFirebirdPwd2.TextMultiLine = False
        Me.txtFirebirdPwd2.TextWidth = 200
        '
        'txtFirebirdFile2
        '
        Me.txtFirebirdFile2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFirebirdFile2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtFirebirdFile2.ColumnSepWidth = CType(1, Byte)
        Me.txtFirebirdFile2.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFirebirdFile2.EditorAutoSize = True
        Me.txtFirebirdFile2.EditorBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirebirdFile2.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdFile2.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirebirdFile2.EditorDisabledBackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtFirebirdFile2.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdFile2.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtFirebirdFile2.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtFirebirdFile2.EditorForeColor = System.Drawing.Color.Black
        Me.txtFirebirdFile2.EditorLocked = False
        Me.txtFirebirdFile2.EditorMultiLine = False
        Me.txtFirebirdFile2.EditorText = ""
        Me.txtFirebirdFile2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFirebirdFile2.EditorValue = ""
        Me.txtFirebirdFile2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtFirebirdFile2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirebirdFile2.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdFile2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirebirdFile2.LabelForeColor = System.Drawing.Color.Black
        Me.txtFirebirdFile2.LabelText = "Firebird文件名:"
        Me.txtFirebirdFile2.LabelVisible = True
        Me.txtFirebirdFile2.LabelWidth = 100
        Me.txtFirebirdFile2.Location = New System.Drawing.Point(4, 3)
        Me.txtFirebirdFile2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFirebirdFile2.MarkForeColor = System.Drawing.Color.Red
        Me.txtFirebirdFile2.MarkText = ""
        Me.txtFirebirdFile2.MarkWidth = 11
        Me.txtFirebirdFile2.MaxLength = 0
        Me.txtFirebirdFile2.MaxValue = 0!
        Me.txtFirebirdFile2.MinValue = 0!
        Me.txtFirebirdFile2.Name = "txtFirebirdFile2"
        Me.txtFirebirdFile2.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtFirebirdFile2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFirebirdFile2.NoteForeColor = System.Drawing.Color.Black
        Me.txtFirebirdFile2.NoteLeftIndent = 2
        Me.txtFirebirdFile2.NoteText = ""
        Me.txtFirebirdFile2.NoteVisible = False
        Me.txtFirebirdFile2.NoteWidth = 50
        Me.txtFirebirdFile2.Size = New System.Drawing.Size(795, 24)
        Me.txtFirebirdFile2.TabIndex = 16
        Me.txtFirebirdFile2.TextFormat = ""
        Me.txtFirebirdFile2.TextMultiLine = False
        Me.txtFirebirdFile2.TextWidth = 200
        '
        'btnGenProc
        '
        Me.btnGenProc.Location = New System.Drawing.Point(303, 3)
        Me.btnGenProc.Name = "btnGenProc"
        Me.btnGenProc.Size = New System.Drawing.Size(101, 31)
        Me.btnGenProc.TabIndex = 10
        Me.btnGenProc.Text = "产生存储过程"
        '
        'btnCreateView
        '
        Me.btnCreateView.Location = New System.Drawing.Point(303, 40)
        Me.btnCreateView.Name = "btnCreateView"
        Me.btnCreateView.Size = New System.Drawing.Size(101, 31)
        Me.btnCreateView.TabIndex = 11
        Me.btnCreateView.Text = "产生视图"
        '
        'frmTableConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(923, 651)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmTableConvert"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TabText = "MSSql数据表转换成Oracle,Firebird"
        Me.Text = "MSSql数据表转换成Oracle,Firebird"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grd2 As beldeLio.NetGrid
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtOrace As System.Windows.Forms.TextBox
    Friend WithEvents txtTableName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtFPwd As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtFirebirdFile As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtFUserId As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnGetFirebirdFile As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtFirebirdFile2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtFirebirdUser2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnGetFile2 As System.Windows.Forms.Button
    Friend WithEvents btnRunFirebirdCmd As System.Windows.Forms.Button
    Friend WithEvents txtFirebirdPwd2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnSyncSql As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSyncSqlAll As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtLog As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtFirebirdScript2 As ICSharpCode.TextEditor.TextEditorControl
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnRunFirebird As System.Windows.Forms.Button
    Friend WithEvents txtFireBird As ICSharpCode.TextEditor.TextEditorControl
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnGenProc As System.Windows.Forms.Button
    Friend WithEvents btnCreateView As System.Windows.Forms.Button
End Class
