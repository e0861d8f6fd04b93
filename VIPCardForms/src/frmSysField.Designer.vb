<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSysField
    Inherits System.Windows.Forms.Form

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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.txtFieldType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFieldText = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtEditorWidthMode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtValueList = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtDataLength = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCanRepeated = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAllowNull = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtEditorHeight = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtEditorHeightMode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtEditorWidth = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtEditorType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShowInGrid = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtIsSearchField = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 417)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(580, 47)
        Me.TableLayoutPanel2.TabIndex = 9
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(254, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 41)
        Me.AC.TabIndex = 10
        '
        'txtFieldType
        '
        Me.txtFieldType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFieldType.EditorForeColor = System.Drawing.Color.Black
        Me.txtFieldType.EditorLocked = False
        Me.txtFieldType.EditorMultiLine = False
        Me.txtFieldType.EditorText = ""
        Me.txtFieldType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtFieldType.EditorValue = ""
        Me.txtFieldType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFieldType.LabelForeColor = System.Drawing.Color.Black
        Me.txtFieldType.LabelText = "txtFieldType"
        Me.txtFieldType.LabelVisible = True
        Me.txtFieldType.LabelWidth = 100
        Me.txtFieldType.Location = New System.Drawing.Point(31, 19)
        Me.txtFieldType.MarkForeColor = System.Drawing.Color.Red
        Me.txtFieldType.MarkText = ""
        Me.txtFieldType.MarkWidth = 11
        Me.txtFieldType.MaxLength = 0
        Me.txtFieldType.Name = "txtFieldType"
        Me.txtFieldType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFieldType.NoteForeColor = System.Drawing.Color.Black
        Me.txtFieldType.NoteLeftIndent = 2
        Me.txtFieldType.NoteText = ""
        Me.txtFieldType.NoteVisible = False
        Me.txtFieldType.NoteWidth = 50
        Me.txtFieldType.Size = New System.Drawing.Size(303, 27)
        Me.txtFieldType.TabIndex = 20
        Me.txtFieldType.TextMultiLine = False
        Me.txtFieldType.TextWidth = 200
        '
        'txtFieldText
        '
        Me.txtFieldText.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFieldText.EditorForeColor = System.Drawing.Color.Black
        Me.txtFieldText.EditorLocked = False
        Me.txtFieldText.EditorMultiLine = False
        Me.txtFieldText.EditorText = ""
        Me.txtFieldText.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFieldText.EditorValue = ""
        Me.txtFieldText.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFieldText.LabelForeColor = System.Drawing.Color.Black
        Me.txtFieldText.LabelText = "txtFieldText"
        Me.txtFieldText.LabelVisible = True
        Me.txtFieldText.LabelWidth = 100
        Me.txtFieldText.Location = New System.Drawing.Point(31, 46)
        Me.txtFieldText.MarkForeColor = System.Drawing.Color.Red
        Me.txtFieldText.MarkText = ""
        Me.txtFieldText.MarkWidth = 11
        Me.txtFieldText.MaxLength = 0
        Me.txtFieldText.Name = "txtFieldText"
        Me.txtFieldText.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFieldText.NoteForeColor = System.Drawing.Color.Black
        Me.txtFieldText.NoteLeftIndent = 2
        Me.txtFieldText.NoteText = ""
        Me.txtFieldText.NoteVisible = False
        Me.txtFieldText.NoteWidth = 50
        Me.txtFieldText.Size = New System.Drawing.Size(303, 27)
        Me.txtFieldText.TabIndex = 21
        Me.txtFieldText.TextMultiLine = False
        Me.txtFieldText.TextWidth = 200
        '
        'txtEditorWidthMode
        '
        Me.txtEditorWidthMode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEditorWidthMode.EditorForeColor = System.Drawing.Color.Black
        Me.txtEditorWidthMode.EditorLocked = False
        Me.txtEditorWidthMode.EditorMultiLine = False
        Me.txtEditorWidthMode.EditorText = ""
        Me.txtEditorWidthMode.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtEditorWidthMode.EditorValue = ""
        Me.txtEditorWidthMode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorWidthMode.LabelForeColor = System.Drawing.Color.Black
        Me.txtEditorWidthMode.LabelText = "EditorWidthMode"
        Me.txtEditorWidthMode.LabelVisible = True
        Me.txtEditorWidthMode.LabelWidth = 100
        Me.txtEditorWidthMode.Location = New System.Drawing.Point(19, 56)
        Me.txtEditorWidthMode.MarkForeColor = System.Drawing.Color.Red
        Me.txtEditorWidthMode.MarkText = ""
        Me.txtEditorWidthMode.MarkWidth = 11
        Me.txtEditorWidthMode.MaxLength = 0
        Me.txtEditorWidthMode.Name = "txtEditorWidthMode"
        Me.txtEditorWidthMode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorWidthMode.NoteForeColor = System.Drawing.Color.Black
        Me.txtEditorWidthMode.NoteLeftIndent = 2
        Me.txtEditorWidthMode.NoteText = ""
        Me.txtEditorWidthMode.NoteVisible = False
        Me.txtEditorWidthMode.NoteWidth = 50
        Me.txtEditorWidthMode.Size = New System.Drawing.Size(297, 27)
        Me.txtEditorWidthMode.TabIndex = 24
        Me.txtEditorWidthMode.TextMultiLine = False
        Me.txtEditorWidthMode.TextWidth = 200
        '
        'txtValueList
        '
        Me.txtValueList.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtValueList.EditorForeColor = System.Drawing.Color.Black
        Me.txtValueList.EditorLocked = False
        Me.txtValueList.EditorMultiLine = True
        Me.txtValueList.EditorText = ""
        Me.txtValueList.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtValueList.EditorValue = ""
        Me.txtValueList.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtValueList.LabelForeColor = System.Drawing.Color.Black
        Me.txtValueList.LabelText = "txtValueList"
        Me.txtValueList.LabelVisible = True
        Me.txtValueList.LabelWidth = 100
        Me.txtValueList.Location = New System.Drawing.Point(19, 121)
        Me.txtValueList.MarkForeColor = System.Drawing.Color.Red
        Me.txtValueList.MarkText = ""
        Me.txtValueList.MarkWidth = 11
        Me.txtValueList.MaxLength = 0
        Me.txtValueList.Name = "txtValueList"
        Me.txtValueList.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtValueList.NoteForeColor = System.Drawing.Color.Black
        Me.txtValueList.NoteLeftIndent = 2
        Me.txtValueList.NoteText = ""
        Me.txtValueList.NoteVisible = False
        Me.txtValueList.NoteWidth = 50
        Me.txtValueList.Size = New System.Drawing.Size(505, 134)
        Me.txtValueList.TabIndex = 25
        Me.txtValueList.TextMultiLine = False
        Me.txtValueList.TextWidth = 200
        '
        'txtDataLength
        '
        Me.txtDataLength.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDataLength.EditorForeColor = System.Drawing.Color.Black
        Me.txtDataLength.EditorLocked = False
        Me.txtDataLength.EditorMultiLine = False
        Me.txtDataLength.EditorText = ""
        Me.txtDataLength.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtDataLength.EditorValue = ""
        Me.txtDataLength.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDataLength.LabelForeColor = System.Drawing.Color.Black
        Me.txtDataLength.LabelText = "txtDataLength"
        Me.txtDataLength.LabelVisible = True
        Me.txtDataLength.LabelWidth = 80
        Me.txtDataLength.Location = New System.Drawing.Point(346, 46)
        Me.txtDataLength.MarkForeColor = System.Drawing.Color.Red
        Me.txtDataLength.MarkText = ""
        Me.txtDataLength.MarkWidth = 11
        Me.txtDataLength.MaxLength = 0
        Me.txtDataLength.Name = "txtDataLength"
        Me.txtDataLength.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDataLength.NoteForeColor = System.Drawing.Color.Black
        Me.txtDataLength.NoteLeftIndent = 2
        Me.txtDataLength.NoteText = ""
        Me.txtDataLength.NoteVisible = False
        Me.txtDataLength.NoteWidth = 50
        Me.txtDataLength.Size = New System.Drawing.Size(190, 27)
        Me.txtDataLength.TabIndex = 26
        Me.txtDataLength.TextMultiLine = False
        Me.txtDataLength.TextWidth = 200
        '
        'txtCanRepeated
        '
        Me.txtCanRepeated.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtCanRepeated.EditorForeColor = System.Drawing.Color.Black
        Me.txtCanRepeated.EditorLocked = False
        Me.txtCanRepeated.EditorMultiLine = False
        Me.txtCanRepeated.EditorText = "txtCanRepeated"
        Me.txtCanRepeated.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtCanRepeated.EditorValue = 0
        Me.txtCanRepeated.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCanRepeated.LabelForeColor = System.Drawing.Color.Black
        Me.txtCanRepeated.LabelText = ""
        Me.txtCanRepeated.LabelVisible = True
        Me.txtCanRepeated.LabelWidth = 100
        Me.txtCanRepeated.Location = New System.Drawing.Point(140, 76)
        Me.txtCanRepeated.MarkForeColor = System.Drawing.Color.Red
        Me.txtCanRepeated.MarkText = ""
        Me.txtCanRepeated.MarkWidth = 9
        Me.txtCanRepeated.MaxLength = 0
        Me.txtCanRepeated.Name = "txtCanRepeated"
        Me.txtCanRepeated.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCanRepeated.NoteForeColor = System.Drawing.Color.Black
        Me.txtCanRepeated.NoteLeftIndent = 2
        Me.txtCanRepeated.NoteText = ""
        Me.txtCanRepeated.NoteVisible = False
        Me.txtCanRepeated.NoteWidth = 50
        Me.txtCanRepeated.Size = New System.Drawing.Size(188, 24)
        Me.txtCanRepeated.TabIndex = 28
        Me.txtCanRepeated.TextMultiLine = False
        Me.txtCanRepeated.TextWidth = 200
        '
        'txtAllowNull
        '
        Me.txtAllowNull.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtAllowNull.EditorForeColor = System.Drawing.Color.Black
        Me.txtAllowNull.EditorLocked = False
        Me.txtAllowNull.EditorMultiLine = False
        Me.txtAllowNull.EditorText = "txtAllowNull"
        Me.txtAllowNull.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtAllowNull.EditorValue = 0
        Me.txtAllowNull.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowNull.LabelForeColor = System.Drawing.Color.Black
        Me.txtAllowNull.LabelText = ""
        Me.txtAllowNull.LabelVisible = True
        Me.txtAllowNull.LabelWidth = 100
        Me.txtAllowNull.Location = New System.Drawing.Point(357, 76)
        Me.txtAllowNull.MarkForeColor = System.Drawing.Color.Red
        Me.txtAllowNull.MarkText = ""
        Me.txtAllowNull.MarkWidth = 9
        Me.txtAllowNull.MaxLength = 0
        Me.txtAllowNull.Name = "txtAllowNull"
        Me.txtAllowNull.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAllowNull.NoteForeColor = System.Drawing.Color.Black
        Me.txtAllowNull.NoteLeftIndent = 2
        Me.txtAllowNull.NoteText = ""
        Me.txtAllowNull.NoteVisible = False
        Me.txtAllowNull.NoteWidth = 50
        Me.txtAllowNull.Size = New System.Drawing.Size(179, 24)
        Me.txtAllowNull.TabIndex = 29
        Me.txtAllowNull.TextMultiLine = False
        Me.txtAllowNull.TextWidth = 200
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtEditorHeight)
        Me.GroupBox1.Controls.Add(Me.txtEditorHeightMode)
        Me.GroupBox1.Controls.Add(Me.txtEditorWidth)
        Me.GroupBox1.Controls.Add(Me.txtEditorType)
        Me.GroupBox1.Controls.Add(Me.txtEditorWidthMode)
        Me.GroupBox1.Controls.Add(Me.txtValueList)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 131)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(548, 271)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "编辑器属性"
        '
        'txtEditorHeight
        '
        Me.txtEditorHeight.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEditorHeight.EditorForeColor = System.Drawing.Color.Black
        Me.txtEditorHeight.EditorLocked = False
        Me.txtEditorHeight.EditorMultiLine = False
        Me.txtEditorHeight.EditorText = ""
        Me.txtEditorHeight.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtEditorHeight.EditorValue = ""
        Me.txtEditorHeight.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorHeight.LabelForeColor = System.Drawing.Color.Black
        Me.txtEditorHeight.LabelText = "EditorHeight"
        Me.txtEditorHeight.LabelVisible = True
        Me.txtEditorHeight.LabelWidth = 80
        Me.txtEditorHeight.Location = New System.Drawing.Point(333, 89)
        Me.txtEditorHeight.MarkForeColor = System.Drawing.Color.Red
        Me.txtEditorHeight.MarkText = ""
        Me.txtEditorHeight.MarkWidth = 11
        Me.txtEditorHeight.MaxLength = 0
        Me.txtEditorHeight.Name = "txtEditorHeight"
        Me.txtEditorHeight.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorHeight.NoteForeColor = System.Drawing.Color.Black
        Me.txtEditorHeight.NoteLeftIndent = 2
        Me.txtEditorHeight.NoteText = ""
        Me.txtEditorHeight.NoteVisible = False
        Me.txtEditorHeight.NoteWidth = 50
        Me.txtEditorHeight.Size = New System.Drawing.Size(191, 27)
        Me.txtEditorHeight.TabIndex = 29
        Me.txtEditorHeight.TextMultiLine = False
        Me.txtEditorHeight.TextWidth = 200
        '
        'txtEditorHeightMode
        '
        Me.txtEditorHeightMode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEditorHeightMode.EditorForeColor = System.Drawing.Color.Black
        Me.txtEditorHeightMode.EditorLocked = False
        Me.txtEditorHeightMode.EditorMultiLine = False
        Me.txtEditorHeightMode.EditorText = ""
        Me.txtEditorHeightMode.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtEditorHeightMode.EditorValue = ""
        Me.txtEditorHeightMode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorHeightMode.LabelForeColor = System.Drawing.Color.Black
        Me.txtEditorHeightMode.LabelText = "EditorHeightMode"
        Me.txtEditorHeightMode.LabelVisible = True
        Me.txtEditorHeightMode.LabelWidth = 100
        Me.txtEditorHeightMode.Location = New System.Drawing.Point(19, 88)
        Me.txtEditorHeightMode.MarkForeColor = System.Drawing.Color.Red
        Me.txtEditorHeightMode.MarkText = ""
        Me.txtEditorHeightMode.MarkWidth = 11
        Me.txtEditorHeightMode.MaxLength = 0
        Me.txtEditorHeightMode.Name = "txtEditorHeightMode"
        Me.txtEditorHeightMode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorHeightMode.NoteForeColor = System.Drawing.Color.Black
        Me.txtEditorHeightMode.NoteLeftIndent = 2
        Me.txtEditorHeightMode.NoteText = ""
        Me.txtEditorHeightMode.NoteVisible = False
        Me.txtEditorHeightMode.NoteWidth = 50
        Me.txtEditorHeightMode.Size = New System.Drawing.Size(297, 27)
        Me.txtEditorHeightMode.TabIndex = 28
        Me.txtEditorHeightMode.TextMultiLine = False
        Me.txtEditorHeightMode.TextWidth = 200
        '
        'txtEditorWidth
        '
        Me.txtEditorWidth.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEditorWidth.EditorForeColor = System.Drawing.Color.Black
        Me.txtEditorWidth.EditorLocked = False
        Me.txtEditorWidth.EditorMultiLine = False
        Me.txtEditorWidth.EditorText = ""
        Me.txtEditorWidth.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtEditorWidth.EditorValue = ""
        Me.txtEditorWidth.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorWidth.LabelForeColor = System.Drawing.Color.Black
        Me.txtEditorWidth.LabelText = "EditorWidth"
        Me.txtEditorWidth.LabelVisible = True
        Me.txtEditorWidth.LabelWidth = 80
        Me.txtEditorWidth.Location = New System.Drawing.Point(333, 57)
        Me.txtEditorWidth.MarkForeColor = System.Drawing.Color.Red
        Me.txtEditorWidth.MarkText = ""
        Me.txtEditorWidth.MarkWidth = 11
        Me.txtEditorWidth.MaxLength = 0
        Me.txtEditorWidth.Name = "txtEditorWidth"
        Me.txtEditorWidth.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorWidth.NoteForeColor = System.Drawing.Color.Black
        Me.txtEditorWidth.NoteLeftIndent = 2
        Me.txtEditorWidth.NoteText = ""
        Me.txtEditorWidth.NoteVisible = False
        Me.txtEditorWidth.NoteWidth = 50
        Me.txtEditorWidth.Size = New System.Drawing.Size(191, 27)
        Me.txtEditorWidth.TabIndex = 27
        Me.txtEditorWidth.TextMultiLine = False
        Me.txtEditorWidth.TextWidth = 200
        '
        'txtEditorType
        '
        Me.txtEditorType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEditorType.EditorForeColor = System.Drawing.Color.Black
        Me.txtEditorType.EditorLocked = False
        Me.txtEditorType.EditorMultiLine = False
        Me.txtEditorType.EditorText = ""
        Me.txtEditorType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtEditorType.EditorValue = ""
        Me.txtEditorType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorType.LabelForeColor = System.Drawing.Color.Black
        Me.txtEditorType.LabelText = "txtEditorType"
        Me.txtEditorType.LabelVisible = True
        Me.txtEditorType.LabelWidth = 100
        Me.txtEditorType.Location = New System.Drawing.Point(19, 25)
        Me.txtEditorType.MarkForeColor = System.Drawing.Color.Red
        Me.txtEditorType.MarkText = ""
        Me.txtEditorType.MarkWidth = 11
        Me.txtEditorType.MaxLength = 0
        Me.txtEditorType.Name = "txtEditorType"
        Me.txtEditorType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorType.NoteForeColor = System.Drawing.Color.Black
        Me.txtEditorType.NoteLeftIndent = 2
        Me.txtEditorType.NoteText = ""
        Me.txtEditorType.NoteVisible = False
        Me.txtEditorType.NoteWidth = 50
        Me.txtEditorType.Size = New System.Drawing.Size(297, 27)
        Me.txtEditorType.TabIndex = 25
        Me.txtEditorType.TextMultiLine = False
        Me.txtEditorType.TextWidth = 200
        '
        'txtShowInGrid
        '
        Me.txtShowInGrid.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtShowInGrid.EditorForeColor = System.Drawing.Color.Black
        Me.txtShowInGrid.EditorLocked = False
        Me.txtShowInGrid.EditorMultiLine = False
        Me.txtShowInGrid.EditorText = "txtShowInGrid"
        Me.txtShowInGrid.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtShowInGrid.EditorValue = 0
        Me.txtShowInGrid.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShowInGrid.LabelForeColor = System.Drawing.Color.Black
        Me.txtShowInGrid.LabelText = ""
        Me.txtShowInGrid.LabelVisible = True
        Me.txtShowInGrid.LabelWidth = 100
        Me.txtShowInGrid.Location = New System.Drawing.Point(140, 102)
        Me.txtShowInGrid.MarkForeColor = System.Drawing.Color.Red
        Me.txtShowInGrid.MarkText = ""
        Me.txtShowInGrid.MarkWidth = 9
        Me.txtShowInGrid.MaxLength = 0
        Me.txtShowInGrid.Name = "txtShowInGrid"
        Me.txtShowInGrid.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShowInGrid.NoteForeColor = System.Drawing.Color.Black
        Me.txtShowInGrid.NoteLeftIndent = 2
        Me.txtShowInGrid.NoteText = ""
        Me.txtShowInGrid.NoteVisible = False
        Me.txtShowInGrid.NoteWidth = 50
        Me.txtShowInGrid.Size = New System.Drawing.Size(188, 24)
        Me.txtShowInGrid.TabIndex = 23
        Me.txtShowInGrid.TextMultiLine = False
        Me.txtShowInGrid.TextWidth = 200
        '
        'txtIsSearchField
        '
        Me.txtIsSearchField.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtIsSearchField.EditorForeColor = System.Drawing.Color.Black
        Me.txtIsSearchField.EditorLocked = False
        Me.txtIsSearchField.EditorMultiLine = False
        Me.txtIsSearchField.EditorText = "IsSearchField"
        Me.txtIsSearchField.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtIsSearchField.EditorValue = 0
        Me.txtIsSearchField.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIsSearchField.LabelForeColor = System.Drawing.Color.Black
        Me.txtIsSearchField.LabelText = ""
        Me.txtIsSearchField.LabelVisible = True
        Me.txtIsSearchField.LabelWidth = 100
        Me.txtIsSearchField.Location = New System.Drawing.Point(357, 101)
        Me.txtIsSearchField.MarkForeColor = System.Drawing.Color.Red
        Me.txtIsSearchField.MarkText = ""
        Me.txtIsSearchField.MarkWidth = 9
        Me.txtIsSearchField.MaxLength = 0
        Me.txtIsSearchField.Name = "txtIsSearchField"
        Me.txtIsSearchField.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtIsSearchField.NoteForeColor = System.Drawing.Color.Black
        Me.txtIsSearchField.NoteLeftIndent = 2
        Me.txtIsSearchField.NoteText = ""
        Me.txtIsSearchField.NoteVisible = False
        Me.txtIsSearchField.NoteWidth = 50
        Me.txtIsSearchField.Size = New System.Drawing.Size(188, 24)
        Me.txtIsSearchField.TabIndex = 31
        Me.txtIsSearchField.TextMultiLine = False
        Me.txtIsSearchField.TextWidth = 200
        '
        'frmSysField
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 464)
        Me.Controls.Add(Me.txtIsSearchField)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtFieldType)
        Me.Controls.Add(Me.txtFieldText)
        Me.Controls.Add(Me.txtShowInGrid)
        Me.Controls.Add(Me.txtDataLength)
        Me.Controls.Add(Me.txtCanRepeated)
        Me.Controls.Add(Me.txtAllowNull)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSysField"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "字段属性"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtFieldType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtFieldText As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEditorWidthMode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtValueList As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDataLength As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCanRepeated As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAllowNull As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEditorHeight As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEditorHeightMode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEditorWidth As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEditorType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShowInGrid As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtIsSearchField As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
