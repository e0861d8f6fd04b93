<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgramTask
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
        Me.txtTaskName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtTaskState = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtTaskStartDate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtTaskDays = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSharedWithAll = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtTaskNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtSovledFileID = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtFileID = New System.Windows.Forms.RichTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtTaskTypeID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTaskName
        '
        Me.txtTaskName.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtTaskName.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtTaskName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTaskName.EditorForeColor = System.Drawing.Color.Black
        Me.txtTaskName.EditorLocked = False
        Me.txtTaskName.EditorMultiLine = False
        Me.txtTaskName.EditorText = ""
        Me.txtTaskName.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtTaskName.EditorValue = ""
        Me.txtTaskName.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtTaskName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskName.LabelForeColor = System.Drawing.Color.Black
        Me.txtTaskName.LabelText = "TaskName"
        Me.txtTaskName.LabelVisible = True
        Me.txtTaskName.LabelWidth = 100
        Me.txtTaskName.Location = New System.Drawing.Point(3, 3)
        Me.txtTaskName.MarkForeColor = System.Drawing.Color.Red
        Me.txtTaskName.MarkText = ""
        Me.txtTaskName.MarkWidth = 11
        Me.txtTaskName.MaxLength = 0
        Me.txtTaskName.MaxValue = 0!
        Me.txtTaskName.MinValue = 0!
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskName.NoteForeColor = System.Drawing.Color.Black
        Me.txtTaskName.NoteLeftIndent = 2
        Me.txtTaskName.NoteText = ""
        Me.txtTaskName.NoteVisible = False
        Me.txtTaskName.NoteWidth = 50
        Me.txtTaskName.Size = New System.Drawing.Size(832, 25)
        Me.txtTaskName.TabIndex = 0
        Me.txtTaskName.TextFormat = ""
        Me.txtTaskName.TextMultiLine = False
        Me.txtTaskName.TextWidth = 200
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(380, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 32)
        Me.AC.TabIndex = 8
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 426)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(832, 38)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'txtTaskState
        '
        Me.txtTaskState.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtTaskState.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtTaskState.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTaskState.EditorForeColor = System.Drawing.Color.Black
        Me.txtTaskState.EditorLocked = False
        Me.txtTaskState.EditorMultiLine = False
        Me.txtTaskState.EditorText = ""
        Me.txtTaskState.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtTaskState.EditorValue = ""
        Me.txtTaskState.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtTaskState.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskState.LabelForeColor = System.Drawing.Color.Black
        Me.txtTaskState.LabelText = "TaskState"
        Me.txtTaskState.LabelVisible = True
        Me.txtTaskState.LabelWidth = 100
        Me.txtTaskState.Location = New System.Drawing.Point(559, 3)
        Me.txtTaskState.MarkForeColor = System.Drawing.Color.Red
        Me.txtTaskState.MarkText = ""
        Me.txtTaskState.MarkWidth = 11
        Me.txtTaskState.MaxLength = 0
        Me.txtTaskState.MaxValue = 0!
        Me.txtTaskState.MinValue = 0!
        Me.txtTaskState.Name = "txtTaskState"
        Me.txtTaskState.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskState.NoteForeColor = System.Drawing.Color.Black
        Me.txtTaskState.NoteLeftIndent = 2
        Me.txtTaskState.NoteText = ""
        Me.txtTaskState.NoteVisible = False
        Me.txtTaskState.NoteWidth = 50
        Me.txtTaskState.Size = New System.Drawing.Size(274, 23)
        Me.txtTaskState.TabIndex = 1
        Me.txtTaskState.TextFormat = ""
        Me.txtTaskState.TextMultiLine = False
        Me.txtTaskState.TextWidth = 200
        '
        'txtTaskStartDate
        '
        Me.txtTaskStartDate.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtTaskStartDate.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtTaskStartDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTaskStartDate.EditorForeColor = System.Drawing.Color.Black
        Me.txtTaskStartDate.EditorLocked = False
        Me.txtTaskStartDate.EditorMultiLine = False
        Me.txtTaskStartDate.EditorText = ""
        Me.txtTaskStartDate.EditorType = CType(4, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtTaskStartDate.EditorValue = New Date(2013, 9, 5, 9, 29, 29, 644)
        Me.txtTaskStartDate.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtTaskStartDate.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskStartDate.LabelForeColor = System.Drawing.Color.Black
        Me.txtTaskStartDate.LabelText = "TaskStartDate"
        Me.txtTaskStartDate.LabelVisible = True
        Me.txtTaskStartDate.LabelWidth = 100
        Me.txtTaskStartDate.Location = New System.Drawing.Point(3, 3)
        Me.txtTaskStartDate.MarkForeColor = System.Drawing.Color.Red
        Me.txtTaskStartDate.MarkText = ""
        Me.txtTaskStartDate.MarkWidth = 11
        Me.txtTaskStartDate.MaxLength = 0
        Me.txtTaskStartDate.MaxValue = 0!
        Me.txtTaskStartDate.MinValue = 0!
        Me.txtTaskStartDate.Name = "txtTaskStartDate"
        Me.txtTaskStartDate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskStartDate.NoteForeColor = System.Drawing.Color.Black
        Me.txtTaskStartDate.NoteLeftIndent = 2
        Me.txtTaskStartDate.NoteText = ""
        Me.txtTaskStartDate.NoteVisible = False
        Me.txtTaskStartDate.NoteWidth = 50
        Me.txtTaskStartDate.Size = New System.Drawing.Size(272, 23)
        Me.txtTaskStartDate.TabIndex = 3
        Me.txtTaskStartDate.TextFormat = ""
        Me.txtTaskStartDate.TextMultiLine = False
        Me.txtTaskStartDate.TextWidth = 200
        '
        'txtTaskDays
        '
        Me.txtTaskDays.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtTaskDays.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtTaskDays.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTaskDays.EditorForeColor = System.Drawing.Color.Black
        Me.txtTaskDays.EditorLocked = False
        Me.txtTaskDays.EditorMultiLine = False
        Me.txtTaskDays.EditorText = ""
        Me.txtTaskDays.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtTaskDays.EditorValue = ""
        Me.txtTaskDays.EditorValueType = CType(2, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtTaskDays.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskDays.LabelForeColor = System.Drawing.Color.Black
        Me.txtTaskDays.LabelText = "TaskDays"
        Me.txtTaskDays.LabelVisible = True
        Me.txtTaskDays.LabelWidth = 100
        Me.txtTaskDays.Location = New System.Drawing.Point(281, 3)
        Me.txtTaskDays.MarkForeColor = System.Drawing.Color.Red
        Me.txtTaskDays.MarkText = ""
        Me.txtTaskDays.MarkWidth = 11
        Me.txtTaskDays.MaxLength = 0
        Me.txtTaskDays.MaxValue = 0!
        Me.txtTaskDays.MinValue = 0!
        Me.txtTaskDays.Name = "txtTaskDays"
        Me.txtTaskDays.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskDays.NoteForeColor = System.Drawing.Color.Black
        Me.txtTaskDays.NoteLeftIndent = 2
        Me.txtTaskDays.NoteText = ""
        Me.txtTaskDays.NoteVisible = False
        Me.txtTaskDays.NoteWidth = 50
        Me.txtTaskDays.Size = New System.Drawing.Size(272, 23)
        Me.txtTaskDays.TabIndex = 4
        Me.txtTaskDays.TextFormat = ""
        Me.txtTaskDays.TextMultiLine = False
        Me.txtTaskDays.TextWidth = 200
        '
        'txtSharedWithAll
        '
        Me.txtSharedWithAll.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtSharedWithAll.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtSharedWithAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSharedWithAll.EditorForeColor = System.Drawing.Color.Black
        Me.txtSharedWithAll.EditorLocked = False
        Me.txtSharedWithAll.EditorMultiLine = False
        Me.txtSharedWithAll.EditorText = "SharedWithAll"
        Me.txtSharedWithAll.EditorType = CType(2, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtSharedWithAll.EditorValue = 0
        Me.txtSharedWithAll.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtSharedWithAll.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSharedWithAll.LabelForeColor = System.Drawing.Color.Black
        Me.txtSharedWithAll.LabelText = "SharedWithAll"
        Me.txtSharedWithAll.LabelVisible = False
        Me.txtSharedWithAll.LabelWidth = 100
        Me.txtSharedWithAll.Location = New System.Drawing.Point(281, 3)
        Me.txtSharedWithAll.MarkForeColor = System.Drawing.Color.Red
        Me.txtSharedWithAll.MarkText = ""
        Me.txtSharedWithAll.MarkWidth = 11
        Me.txtSharedWithAll.MaxLength = 0
        Me.txtSharedWithAll.MaxValue = 0!
        Me.txtSharedWithAll.MinValue = 0!
        Me.txtSharedWithAll.Name = "txtSharedWithAll"
        Me.txtSharedWithAll.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSharedWithAll.NoteForeColor = System.Drawing.Color.Black
        Me.txtSharedWithAll.NoteLeftIndent = 2
        Me.txtSharedWithAll.NoteText = ""
        Me.txtSharedWithAll.NoteVisible = False
        Me.txtSharedWithAll.NoteWidth = 50
        Me.txtSharedWithAll.Size = New System.Drawing.Size(272, 23)
        Me.txtSharedWithAll.TabIndex = 2
        Me.txtSharedWithAll.TextFormat = ""
        Me.txtSharedWithAll.TextMultiLine = False
        Me.txtSharedWithAll.TextWidth = 200
        '
        'txtTaskNote
        '
        Me.txtTaskNote.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtTaskNote.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtTaskNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTaskNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtTaskNote.EditorLocked = False
        Me.txtTaskNote.EditorMultiLine = True
        Me.txtTaskNote.EditorText = ""
        Me.txtTaskNote.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtTaskNote.EditorValue = ""
        Me.txtTaskNote.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtTaskNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtTaskNote.LabelText = "TaskNote"
        Me.txtTaskNote.LabelVisible = True
        Me.txtTaskNote.LabelWidth = 100
        Me.txtTaskNote.Location = New System.Drawing.Point(3, 96)
        Me.txtTaskNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtTaskNote.MarkText = ""
        Me.txtTaskNote.MarkWidth = 11
        Me.txtTaskNote.MaxLength = 0
        Me.txtTaskNote.MaxValue = 0!
        Me.txtTaskNote.MinValue = 0!
        Me.txtTaskNote.Name = "txtTaskNote"
        Me.txtTaskNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtTaskNote.NoteLeftIndent = 2
        Me.txtTaskNote.NoteText = ""
        Me.txtTaskNote.NoteVisible = False
        Me.txtTaskNote.NoteWidth = 50
        Me.txtTaskNote.Size = New System.Drawing.Size(832, 48)
        Me.txtTaskNote.TabIndex = 5
        Me.txtTaskNote.TextFormat = ""
        Me.txtTaskNote.TextMultiLine = False
        Me.txtTaskNote.TextWidth = 200
        '
        'txtSovledFileID
        '
        Me.txtSovledFileID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSovledFileID.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSovledFileID.HideSelection = False
        Me.txtSovledFileID.Location = New System.Drawing.Point(3, 3)
        Me.txtSovledFileID.Name = "txtSovledFileID"
        Me.txtSovledFileID.Size = New System.Drawing.Size(818, 239)
        Me.txtSovledFileID.TabIndex = 7
        Me.txtSovledFileID.Text = ""
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTaskName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTaskNote, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(838, 467)
        Me.TableLayoutPanel1.TabIndex = 19
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 150)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(832, 270)
        Me.TabControl1.TabIndex = 20
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtFileID)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(824, 245)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "任务内容"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtFileID
        '
        Me.txtFileID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFileID.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileID.HideSelection = False
        Me.txtFileID.Location = New System.Drawing.Point(3, 3)
        Me.txtFileID.Name = "txtFileID"
        Me.txtFileID.Size = New System.Drawing.Size(818, 239)
        Me.txtFileID.TabIndex = 8
        Me.txtFileID.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtSovledFileID)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(824, 245)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "解决方案"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtTaskStartDate, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtTaskDays, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(1, 63)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(836, 29)
        Me.TableLayoutPanel4.TabIndex = 21
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtTaskTypeID, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtSharedWithAll, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtTaskState, 2, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(1, 32)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(836, 29)
        Me.TableLayoutPanel3.TabIndex = 20
        '
        'txtTaskTypeID
        '
        Me.txtTaskTypeID.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtTaskTypeID.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtTaskTypeID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTaskTypeID.EditorForeColor = System.Drawing.Color.Black
        Me.txtTaskTypeID.EditorLocked = False
        Me.txtTaskTypeID.EditorMultiLine = False
        Me.txtTaskTypeID.EditorText = ""
        Me.txtTaskTypeID.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtTaskTypeID.EditorValue = ""
        Me.txtTaskTypeID.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtTaskTypeID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskTypeID.LabelForeColor = System.Drawing.Color.Black
        Me.txtTaskTypeID.LabelText = "TaskTypeID"
        Me.txtTaskTypeID.LabelVisible = True
        Me.txtTaskTypeID.LabelWidth = 100
        Me.txtTaskTypeID.Location = New System.Drawing.Point(3, 3)
        Me.txtTaskTypeID.MarkForeColor = System.Drawing.Color.Red
        Me.txtTaskTypeID.MarkText = ""
        Me.txtTaskTypeID.MarkWidth = 11
        Me.txtTaskTypeID.MaxLength = 0
        Me.txtTaskTypeID.MaxValue = 0!
        Me.txtTaskTypeID.MinValue = 0!
        Me.txtTaskTypeID.Name = "txtTaskTypeID"
        Me.txtTaskTypeID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskTypeID.NoteForeColor = System.Drawing.Color.Black
        Me.txtTaskTypeID.NoteLeftIndent = 2
        Me.txtTaskTypeID.NoteText = ""
        Me.txtTaskTypeID.NoteVisible = False
        Me.txtTaskTypeID.NoteWidth = 50
        Me.txtTaskTypeID.Size = New System.Drawing.Size(272, 23)
        Me.txtTaskTypeID.TabIndex = 9
        Me.txtTaskTypeID.TextFormat = ""
        Me.txtTaskTypeID.TextMultiLine = False
        Me.txtTaskTypeID.TextWidth = 200
        '
        'frmProgramTask
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 467)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmProgramTask"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "我的任务"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTaskName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtTaskState As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTaskStartDate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTaskDays As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSharedWithAll As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTaskNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSovledFileID As System.Windows.Forms.RichTextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtFileID As System.Windows.Forms.RichTextBox
    Friend WithEvents txtTaskTypeID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
