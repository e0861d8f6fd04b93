<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgTemplateList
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.tvLeft = New System.Windows.Forms.TreeView
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.txtTemplateName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtInsert4 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtInsert2 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtInsert0 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtInsert3 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtInsert1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtEnabled = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.txtRelatedFuncID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnReleatedFunc = New System.Windows.Forms.Button
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.btnRestoreDefault = New System.Windows.Forms.Button
        Me.btnSaveAsDefault = New System.Windows.Forms.Button
        Me.btnSendToSvr = New System.Windows.Forms.Button
        Me.btnSendAllToSvr = New System.Windows.Forms.Button
        Me.txtTemplateContent = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "请选择模板"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.tvLeft, 0, 2)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(225, 499)
        Me.TableLayoutPanel5.TabIndex = 14
        '
        'tvLeft
        '
        Me.tvLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLeft.Location = New System.Drawing.Point(3, 32)
        Me.tvLeft.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.tvLeft.Name = "tvLeft"
        Me.tvLeft.Size = New System.Drawing.Size(221, 464)
        Me.tvLeft.TabIndex = 14
        Me.tvLeft.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 229.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 30)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(871, 505)
        Me.TableLayoutPanel3.TabIndex = 18
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel7, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTemplateContent, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(232, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 174.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(636, 499)
        Me.TableLayoutPanel2.TabIndex = 15
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.txtTemplateName, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtInsert4, 1, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.txtInsert2, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.txtInsert0, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.txtInsert3, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.txtInsert1, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.txtEnabled, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 4
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(634, 172)
        Me.TableLayoutPanel6.TabIndex = 1
        '
        'txtTemplateName
        '
        Me.txtTemplateName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTemplateName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTemplateName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTemplateName.EditorForeColor = System.Drawing.Color.Black
        Me.txtTemplateName.EditorLocked = False
        Me.txtTemplateName.EditorMultiLine = False
        Me.txtTemplateName.EditorText = ""
        Me.txtTemplateName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTemplateName.EditorValue = ""
        Me.txtTemplateName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTemplateName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTemplateName.LabelForeColor = System.Drawing.Color.Black
        Me.txtTemplateName.LabelText = "TemplateName"
        Me.txtTemplateName.LabelVisible = True
        Me.txtTemplateName.LabelWidth = 100
        Me.txtTemplateName.Location = New System.Drawing.Point(3, 3)
        Me.txtTemplateName.MarkForeColor = System.Drawing.Color.Red
        Me.txtTemplateName.MarkText = ""
        Me.txtTemplateName.MarkWidth = 9
        Me.txtTemplateName.MaxLength = 0
        Me.txtTemplateName.MaxValue = 0
        Me.txtTemplateName.MinValue = 0
        Me.txtTemplateName.Name = "txtTemplateName"
        Me.txtTemplateName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTemplateName.NoteForeColor = System.Drawing.Color.Black
        Me.txtTemplateName.NoteLeftIndent = 2
        Me.txtTemplateName.NoteText = ""
        Me.txtTemplateName.NoteVisible = False
        Me.txtTemplateName.NoteWidth = 50
        Me.txtTemplateName.Size = New System.Drawing.Size(311, 37)
        Me.txtTemplateName.TabIndex = 0
        Me.txtTemplateName.TextFormat = ""
        Me.txtTemplateName.TextMultiLine = False
        Me.txtTemplateName.TextWidth = 100
        '
        'txtInsert4
        '
        Me.txtInsert4.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInsert4.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInsert4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInsert4.EditorForeColor = System.Drawing.Color.Black
        Me.txtInsert4.EditorLocked = False
        Me.txtInsert4.EditorMultiLine = False
        Me.txtInsert4.EditorText = ""
        Me.txtInsert4.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtInsert4.EditorValue = ""
        Me.txtInsert4.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtInsert4.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert4.LabelForeColor = System.Drawing.Color.Black
        Me.txtInsert4.LabelText = "插入汇总数据"
        Me.txtInsert4.LabelVisible = True
        Me.txtInsert4.LabelWidth = 100
        Me.txtInsert4.Location = New System.Drawing.Point(320, 132)
        Me.txtInsert4.MarkForeColor = System.Drawing.Color.Red
        Me.txtInsert4.MarkText = ""
        Me.txtInsert4.MarkWidth = 9
        Me.txtInsert4.MaxLength = 0
        Me.txtInsert4.MaxValue = 0
        Me.txtInsert4.MinValue = 0
        Me.txtInsert4.Name = "txtInsert4"
        Me.txtInsert4.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert4.NoteForeColor = System.Drawing.Color.Black
        Me.txtInsert4.NoteLeftIndent = 2
        Me.txtInsert4.NoteText = ""
        Me.txtInsert4.NoteVisible = False
        Me.txtInsert4.NoteWidth = 50
        Me.txtInsert4.Size = New System.Drawing.Size(311, 37)
        Me.txtInsert4.TabIndex = 6
        Me.txtInsert4.TextFormat = ""
        Me.txtInsert4.TextMultiLine = False
        Me.txtInsert4.TextWidth = 100
        '
        'txtInsert2
        '
        Me.txtInsert2.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInsert2.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInsert2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInsert2.EditorForeColor = System.Drawing.Color.Black
        Me.txtInsert2.EditorLocked = False
        Me.txtInsert2.EditorMultiLine = False
        Me.txtInsert2.EditorText = ""
        Me.txtInsert2.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtInsert2.EditorValue = ""
        Me.txtInsert2.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtInsert2.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert2.LabelForeColor = System.Drawing.Color.Black
        Me.txtInsert2.LabelText = "插入销售数据："
        Me.txtInsert2.LabelVisible = True
        Me.txtInsert2.LabelWidth = 100
        Me.txtInsert2.Location = New System.Drawing.Point(320, 89)
        Me.txtInsert2.MarkForeColor = System.Drawing.Color.Red
        Me.txtInsert2.MarkText = ""
        Me.txtInsert2.MarkWidth = 9
        Me.txtInsert2.MaxLength = 0
        Me.txtInsert2.MaxValue = 0
        Me.txtInsert2.MinValue = 0
        Me.txtInsert2.Name = "txtInsert2"
        Me.txtInsert2.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert2.NoteForeColor = System.Drawing.Color.Black
        Me.txtInsert2.NoteLeftIndent = 2
        Me.txtInsert2.NoteText = ""
        Me.txtInsert2.NoteVisible = False
        Me.txtInsert2.NoteWidth = 50
        Me.txtInsert2.Size = New System.Drawing.Size(311, 37)
        Me.txtInsert2.TabIndex = 4
        Me.txtInsert2.TextFormat = ""
        Me.txtInsert2.TextMultiLine = False
        Me.txtInsert2.TextWidth = 100
        '
        'txtInsert0
        '
        Me.txtInsert0.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInsert0.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInsert0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInsert0.EditorForeColor = System.Drawing.Color.Black
        Me.txtInsert0.EditorLocked = False
        Me.txtInsert0.EditorMultiLine = False
        Me.txtInsert0.EditorText = ""
        Me.txtInsert0.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtInsert0.EditorValue = ""
        Me.txtInsert0.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtInsert0.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert0.LabelForeColor = System.Drawing.Color.Black
        Me.txtInsert0.LabelText = "插入店面信息："
        Me.txtInsert0.LabelVisible = True
        Me.txtInsert0.LabelWidth = 100
        Me.txtInsert0.Location = New System.Drawing.Point(320, 46)
        Me.txtInsert0.MarkForeColor = System.Drawing.Color.Red
        Me.txtInsert0.MarkText = ""
        Me.txtInsert0.MarkWidth = 9
        Me.txtInsert0.MaxLength = 0
        Me.txtInsert0.MaxValue = 0
        Me.txtInsert0.MinValue = 0
        Me.txtInsert0.Name = "txtInsert0"
        Me.txtInsert0.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert0.NoteForeColor = System.Drawing.Color.Black
        Me.txtInsert0.NoteLeftIndent = 2
        Me.txtInsert0.NoteText = ""
        Me.txtInsert0.NoteVisible = False
        Me.txtInsert0.NoteWidth = 50
        Me.txtInsert0.Size = New System.Drawing.Size(311, 37)
        Me.txtInsert0.TabIndex = 24
        Me.txtInsert0.TextFormat = ""
        Me.txtInsert0.TextMultiLine = False
        Me.txtInsert0.TextWidth = 100
        '
        'txtInsert3
        '
        Me.txtInsert3.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInsert3.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInsert3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInsert3.EditorForeColor = System.Drawing.Color.Black
        Me.txtInsert3.EditorLocked = False
        Me.txtInsert3.EditorMultiLine = False
        Me.txtInsert3.EditorText = ""
        Me.txtInsert3.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtInsert3.EditorValue = ""
        Me.txtInsert3.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtInsert3.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert3.LabelForeColor = System.Drawing.Color.Black
        Me.txtInsert3.LabelText = "插入员工数据："
        Me.txtInsert3.LabelVisible = True
        Me.txtInsert3.LabelWidth = 100
        Me.txtInsert3.Location = New System.Drawing.Point(3, 132)
        Me.txtInsert3.MarkForeColor = System.Drawing.Color.Red
        Me.txtInsert3.MarkText = ""
        Me.txtInsert3.MarkWidth = 9
        Me.txtInsert3.MaxLength = 0
        Me.txtInsert3.MaxValue = 0
        Me.txtInsert3.MinValue = 0
        Me.txtInsert3.Name = "txtInsert3"
        Me.txtInsert3.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert3.NoteForeColor = System.Drawing.Color.Black
        Me.txtInsert3.NoteLeftIndent = 2
        Me.txtInsert3.NoteText = ""
        Me.txtInsert3.NoteVisible = False
        Me.txtInsert3.NoteWidth = 50
        Me.txtInsert3.Size = New System.Drawing.Size(311, 37)
        Me.txtInsert3.TabIndex = 5
        Me.txtInsert3.TextFormat = ""
        Me.txtInsert3.TextMultiLine = False
        Me.txtInsert3.TextWidth = 100
        '
        'txtInsert1
        '
        Me.txtInsert1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtInsert1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtInsert1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInsert1.EditorForeColor = System.Drawing.Color.Black
        Me.txtInsert1.EditorLocked = False
        Me.txtInsert1.EditorMultiLine = False
        Me.txtInsert1.EditorText = ""
        Me.txtInsert1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtInsert1.EditorValue = ""
        Me.txtInsert1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtInsert1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert1.LabelForeColor = System.Drawing.Color.Black
        Me.txtInsert1.LabelText = "插入会员数据："
        Me.txtInsert1.LabelVisible = True
        Me.txtInsert1.LabelWidth = 100
        Me.txtInsert1.Location = New System.Drawing.Point(3, 89)
        Me.txtInsert1.MarkForeColor = System.Drawing.Color.Red
        Me.txtInsert1.MarkText = ""
        Me.txtInsert1.MarkWidth = 9
        Me.txtInsert1.MaxLength = 0
        Me.txtInsert1.MaxValue = 0
        Me.txtInsert1.MinValue = 0
        Me.txtInsert1.Name = "txtInsert1"
        Me.txtInsert1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtInsert1.NoteForeColor = System.Drawing.Color.Black
        Me.txtInsert1.NoteLeftIndent = 2
        Me.txtInsert1.NoteText = ""
        Me.txtInsert1.NoteVisible = False
        Me.txtInsert1.NoteWidth = 50
        Me.txtInsert1.Size = New System.Drawing.Size(311, 37)
        Me.txtInsert1.TabIndex = 3
        Me.txtInsert1.TextFormat = ""
        Me.txtInsert1.TextMultiLine = False
        Me.txtInsert1.TextWidth = 100
        '
        'txtEnabled
        '
        Me.txtEnabled.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEnabled.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtEnabled.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEnabled.EditorForeColor = System.Drawing.Color.Black
        Me.txtEnabled.EditorLocked = False
        Me.txtEnabled.EditorMultiLine = False
        Me.txtEnabled.EditorText = ""
        Me.txtEnabled.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtEnabled.EditorValue = ""
        Me.txtEnabled.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtEnabled.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEnabled.LabelForeColor = System.Drawing.Color.Black
        Me.txtEnabled.LabelText = "Enabled"
        Me.txtEnabled.LabelVisible = True
        Me.txtEnabled.LabelWidth = 100
        Me.txtEnabled.Location = New System.Drawing.Point(3, 46)
        Me.txtEnabled.MarkForeColor = System.Drawing.Color.Red
        Me.txtEnabled.MarkText = ""
        Me.txtEnabled.MarkWidth = 9
        Me.txtEnabled.MaxLength = 0
        Me.txtEnabled.MaxValue = 0
        Me.txtEnabled.MinValue = 0
        Me.txtEnabled.Name = "txtEnabled"
        Me.txtEnabled.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEnabled.NoteForeColor = System.Drawing.Color.Black
        Me.txtEnabled.NoteLeftIndent = 2
        Me.txtEnabled.NoteText = ""
        Me.txtEnabled.NoteVisible = False
        Me.txtEnabled.NoteWidth = 50
        Me.txtEnabled.Size = New System.Drawing.Size(311, 37)
        Me.txtEnabled.TabIndex = 1
        Me.txtEnabled.TextFormat = ""
        Me.txtEnabled.TextMultiLine = False
        Me.txtEnabled.TextWidth = 100
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtRelatedFuncID, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnReleatedFunc, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(318, 1)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(315, 41)
        Me.TableLayoutPanel4.TabIndex = 25
        '
        'txtRelatedFuncID
        '
        Me.txtRelatedFuncID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRelatedFuncID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRelatedFuncID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRelatedFuncID.EditorForeColor = System.Drawing.Color.Black
        Me.txtRelatedFuncID.EditorLocked = False
        Me.txtRelatedFuncID.EditorMultiLine = False
        Me.txtRelatedFuncID.EditorText = ""
        Me.txtRelatedFuncID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtRelatedFuncID.EditorValue = ""
        Me.txtRelatedFuncID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRelatedFuncID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRelatedFuncID.LabelForeColor = System.Drawing.Color.Black
        Me.txtRelatedFuncID.LabelText = "相关联的功能："
        Me.txtRelatedFuncID.LabelVisible = True
        Me.txtRelatedFuncID.LabelWidth = 100
        Me.txtRelatedFuncID.Location = New System.Drawing.Point(3, 3)
        Me.txtRelatedFuncID.MarkForeColor = System.Drawing.Color.Red
        Me.txtRelatedFuncID.MarkText = ""
        Me.txtRelatedFuncID.MarkWidth = 9
        Me.txtRelatedFuncID.MaxLength = 0
        Me.txtRelatedFuncID.MaxValue = 0
        Me.txtRelatedFuncID.MinValue = 0
        Me.txtRelatedFuncID.Name = "txtRelatedFuncID"
        Me.txtRelatedFuncID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRelatedFuncID.NoteForeColor = System.Drawing.Color.Black
        Me.txtRelatedFuncID.NoteLeftIndent = 2
        Me.txtRelatedFuncID.NoteText = ""
        Me.txtRelatedFuncID.NoteVisible = False
        Me.txtRelatedFuncID.NoteWidth = 50
        Me.txtRelatedFuncID.Size = New System.Drawing.Size(253, 35)
        Me.txtRelatedFuncID.TabIndex = 15
        Me.txtRelatedFuncID.TextFormat = ""
        Me.txtRelatedFuncID.TextMultiLine = False
        Me.txtRelatedFuncID.TextWidth = 100
        '
        'btnReleatedFunc
        '
        Me.btnReleatedFunc.Location = New System.Drawing.Point(262, 3)
        Me.btnReleatedFunc.Name = "btnReleatedFunc"
        Me.btnReleatedFunc.Size = New System.Drawing.Size(46, 30)
        Me.btnReleatedFunc.TabIndex = 16
        Me.btnReleatedFunc.TabStop = False
        Me.btnReleatedFunc.Text = "..."
        Me.btnReleatedFunc.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 6
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.cmdExit, 4, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.cmdSave, 3, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.btnRestoreDefault, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.btnSaveAsDefault, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.btnSendToSvr, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.btnSendAllToSvr, 5, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 452)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(630, 44)
        Me.TableLayoutPanel7.TabIndex = 3
        '
        'cmdExit
        '
        Me.cmdExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdExit.Location = New System.Drawing.Point(418, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(94, 38)
        Me.cmdExit.TabIndex = 14
        Me.cmdExit.Text = "关闭"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdSave.Location = New System.Drawing.Point(318, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(94, 38)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'btnRestoreDefault
        '
        Me.btnRestoreDefault.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRestoreDefault.Location = New System.Drawing.Point(218, 3)
        Me.btnRestoreDefault.Name = "btnRestoreDefault"
        Me.btnRestoreDefault.Size = New System.Drawing.Size(94, 38)
        Me.btnRestoreDefault.TabIndex = 12
        Me.btnRestoreDefault.Text = "恢复默认值"
        Me.btnRestoreDefault.UseVisualStyleBackColor = True
        '
        'btnSaveAsDefault
        '
        Me.btnSaveAsDefault.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveAsDefault.Location = New System.Drawing.Point(118, 3)
        Me.btnSaveAsDefault.Name = "btnSaveAsDefault"
        Me.btnSaveAsDefault.Size = New System.Drawing.Size(94, 38)
        Me.btnSaveAsDefault.TabIndex = 11
        Me.btnSaveAsDefault.Text = "保存为默认值"
        Me.btnSaveAsDefault.UseVisualStyleBackColor = True
        '
        'btnSendToSvr
        '
        Me.btnSendToSvr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSendToSvr.Location = New System.Drawing.Point(3, 3)
        Me.btnSendToSvr.Name = "btnSendToSvr"
        Me.btnSendToSvr.Size = New System.Drawing.Size(109, 38)
        Me.btnSendToSvr.TabIndex = 15
        Me.btnSendToSvr.Text = "发送当前模板到Svr"
        Me.btnSendToSvr.UseVisualStyleBackColor = True
        Me.btnSendToSvr.Visible = False
        '
        'btnSendAllToSvr
        '
        Me.btnSendAllToSvr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSendAllToSvr.Location = New System.Drawing.Point(518, 3)
        Me.btnSendAllToSvr.Name = "btnSendAllToSvr"
        Me.btnSendAllToSvr.Size = New System.Drawing.Size(109, 38)
        Me.btnSendAllToSvr.TabIndex = 16
        Me.btnSendAllToSvr.Text = "发送所有模板到Svr"
        Me.btnSendAllToSvr.UseVisualStyleBackColor = True
        Me.btnSendAllToSvr.Visible = False
        '
        'txtTemplateContent
        '
        Me.txtTemplateContent.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTemplateContent.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTemplateContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTemplateContent.EditorForeColor = System.Drawing.Color.Black
        Me.txtTemplateContent.EditorLocked = False
        Me.txtTemplateContent.EditorMultiLine = True
        Me.txtTemplateContent.EditorText = ""
        Me.txtTemplateContent.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTemplateContent.EditorValue = ""
        Me.txtTemplateContent.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTemplateContent.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTemplateContent.LabelForeColor = System.Drawing.Color.Black
        Me.txtTemplateContent.LabelText = "TemplateContent"
        Me.txtTemplateContent.LabelVisible = True
        Me.txtTemplateContent.LabelWidth = 100
        Me.txtTemplateContent.Location = New System.Drawing.Point(3, 177)
        Me.txtTemplateContent.MarkForeColor = System.Drawing.Color.Black
        Me.txtTemplateContent.MarkText = ""
        Me.txtTemplateContent.MarkWidth = 9
        Me.txtTemplateContent.MaxLength = 0
        Me.txtTemplateContent.MaxValue = 0
        Me.txtTemplateContent.MinValue = 0
        Me.txtTemplateContent.Name = "txtTemplateContent"
        Me.txtTemplateContent.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTemplateContent.NoteForeColor = System.Drawing.Color.Black
        Me.txtTemplateContent.NoteLeftIndent = 2
        Me.txtTemplateContent.NoteText = ""
        Me.txtTemplateContent.NoteVisible = False
        Me.txtTemplateContent.NoteWidth = 50
        Me.txtTemplateContent.Size = New System.Drawing.Size(630, 269)
        Me.txtTemplateContent.TabIndex = 7
        Me.txtTemplateContent.TextFormat = ""
        Me.txtTemplateContent.TextMultiLine = False
        Me.txtTemplateContent.TextWidth = 100
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1025.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CtlToolBar1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(871, 30)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(3, 3)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(1019, 24)
        Me.CtlToolBar1.TabIndex = 0
        '
        'frmMsgTemplateList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(871, 535)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmMsgTemplateList"
        Me.TabText = "短信模板"
        Me.Text = "短信模板"
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tvLeft As System.Windows.Forms.TreeView
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtTemplateContent As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTemplateName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtEnabled As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents btnRestoreDefault As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtInsert3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtInsert1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtInsert0 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtInsert4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtInsert2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnSaveAsDefault As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtRelatedFuncID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnReleatedFunc As System.Windows.Forms.Button
    Friend WithEvents btnSendToSvr As System.Windows.Forms.Button
    Friend WithEvents btnSendAllToSvr As System.Windows.Forms.Button
End Class
