<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrinterSetupList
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
        Me.tvLeft = New System.Windows.Forms.TreeView
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtMarginBottom = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMarginRight = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMarginTop = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMarginLeft = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPageHeight = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPageWidth = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPaperType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtOrientation = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtFooterText = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtTitleText = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.CtlToolBar1 = New VIPCardLibrary.CtlToolBar
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvLeft
        '
        Me.tvLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLeft.Location = New System.Drawing.Point(3, 3)
        Me.tvLeft.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.tvLeft.Name = "tvLeft"
        Me.tvLeft.Size = New System.Drawing.Size(152, 395)
        Me.tvLeft.TabIndex = 14
        Me.tvLeft.TabStop = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(159, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(562, 395)
        Me.TableLayoutPanel4.TabIndex = 13
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtMarginBottom, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMarginRight, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMarginTop, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMarginLeft, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPageHeight, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPageWidth, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPaperType, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrientation, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtFooterText, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTitleText, 0, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(556, 389)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'txtMarginBottom
        '
        Me.txtMarginBottom.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtMarginBottom.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtMarginBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMarginBottom.EditorForeColor = System.Drawing.Color.Black
        Me.txtMarginBottom.EditorLocked = False
        Me.txtMarginBottom.EditorMultiLine = False
        Me.txtMarginBottom.EditorText = ""
        Me.txtMarginBottom.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtMarginBottom.EditorValue = ""
        Me.txtMarginBottom.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtMarginBottom.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMarginBottom.LabelForeColor = System.Drawing.Color.Black
        Me.txtMarginBottom.LabelText = "txtMarginBottom"
        Me.txtMarginBottom.LabelVisible = True
        Me.txtMarginBottom.LabelWidth = 100
        Me.txtMarginBottom.Location = New System.Drawing.Point(281, 113)
        Me.txtMarginBottom.MarkForeColor = System.Drawing.Color.Red
        Me.txtMarginBottom.MarkText = ""
        Me.txtMarginBottom.MarkWidth = 9
        Me.txtMarginBottom.MaxLength = 0
        Me.txtMarginBottom.MaxValue = 0
        Me.txtMarginBottom.MinValue = 0
        Me.txtMarginBottom.Name = "txtMarginBottom"
        Me.txtMarginBottom.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMarginBottom.NoteForeColor = System.Drawing.Color.Black
        Me.txtMarginBottom.NoteLeftIndent = 2
        Me.txtMarginBottom.NoteText = ""
        Me.txtMarginBottom.NoteVisible = False
        Me.txtMarginBottom.NoteWidth = 50
        Me.txtMarginBottom.Size = New System.Drawing.Size(272, 29)
        Me.txtMarginBottom.TabIndex = 35
        Me.txtMarginBottom.TextFormat = ""
        Me.txtMarginBottom.TextMultiLine = False
        Me.txtMarginBottom.TextWidth = 200
        '
        'txtMarginRight
        '
        Me.txtMarginRight.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtMarginRight.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtMarginRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMarginRight.EditorForeColor = System.Drawing.Color.Black
        Me.txtMarginRight.EditorLocked = False
        Me.txtMarginRight.EditorMultiLine = False
        Me.txtMarginRight.EditorText = ""
        Me.txtMarginRight.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtMarginRight.EditorValue = ""
        Me.txtMarginRight.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtMarginRight.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMarginRight.LabelForeColor = System.Drawing.Color.Black
        Me.txtMarginRight.LabelText = "txtMarginRight"
        Me.txtMarginRight.LabelVisible = True
        Me.txtMarginRight.LabelWidth = 100
        Me.txtMarginRight.Location = New System.Drawing.Point(3, 113)
        Me.txtMarginRight.MarkForeColor = System.Drawing.Color.Red
        Me.txtMarginRight.MarkText = ""
        Me.txtMarginRight.MarkWidth = 9
        Me.txtMarginRight.MaxLength = 0
        Me.txtMarginRight.MaxValue = 0
        Me.txtMarginRight.MinValue = 0
        Me.txtMarginRight.Name = "txtMarginRight"
        Me.txtMarginRight.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMarginRight.NoteForeColor = System.Drawing.Color.Black
        Me.txtMarginRight.NoteLeftIndent = 2
        Me.txtMarginRight.NoteText = ""
        Me.txtMarginRight.NoteVisible = False
        Me.txtMarginRight.NoteWidth = 50
        Me.txtMarginRight.Size = New System.Drawing.Size(272, 29)
        Me.txtMarginRight.TabIndex = 34
        Me.txtMarginRight.TextFormat = ""
        Me.txtMarginRight.TextMultiLine = False
        Me.txtMarginRight.TextWidth = 200
        '
        'txtMarginTop
        '
        Me.txtMarginTop.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtMarginTop.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtMarginTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMarginTop.EditorForeColor = System.Drawing.Color.Black
        Me.txtMarginTop.EditorLocked = False
        Me.txtMarginTop.EditorMultiLine = False
        Me.txtMarginTop.EditorText = ""
        Me.txtMarginTop.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtMarginTop.EditorValue = ""
        Me.txtMarginTop.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtMarginTop.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMarginTop.LabelForeColor = System.Drawing.Color.Black
        Me.txtMarginTop.LabelText = "txtMarginTop"
        Me.txtMarginTop.LabelVisible = True
        Me.txtMarginTop.LabelWidth = 100
        Me.txtMarginTop.Location = New System.Drawing.Point(281, 78)
        Me.txtMarginTop.MarkForeColor = System.Drawing.Color.Red
        Me.txtMarginTop.MarkText = ""
        Me.txtMarginTop.MarkWidth = 9
        Me.txtMarginTop.MaxLength = 0
        Me.txtMarginTop.MaxValue = 0
        Me.txtMarginTop.MinValue = 0
        Me.txtMarginTop.Name = "txtMarginTop"
        Me.txtMarginTop.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMarginTop.NoteForeColor = System.Drawing.Color.Black
        Me.txtMarginTop.NoteLeftIndent = 2
        Me.txtMarginTop.NoteText = ""
        Me.txtMarginTop.NoteVisible = False
        Me.txtMarginTop.NoteWidth = 50
        Me.txtMarginTop.Size = New System.Drawing.Size(272, 29)
        Me.txtMarginTop.TabIndex = 33
        Me.txtMarginTop.TextFormat = ""
        Me.txtMarginTop.TextMultiLine = False
        Me.txtMarginTop.TextWidth = 200
        '
        'txtMarginLeft
        '
        Me.txtMarginLeft.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtMarginLeft.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtMarginLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMarginLeft.EditorForeColor = System.Drawing.Color.Black
        Me.txtMarginLeft.EditorLocked = False
        Me.txtMarginLeft.EditorMultiLine = False
        Me.txtMarginLeft.EditorText = ""
        Me.txtMarginLeft.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtMarginLeft.EditorValue = ""
        Me.txtMarginLeft.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtMarginLeft.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMarginLeft.LabelForeColor = System.Drawing.Color.Black
        Me.txtMarginLeft.LabelText = "txtMarginLeft"
        Me.txtMarginLeft.LabelVisible = True
        Me.txtMarginLeft.LabelWidth = 100
        Me.txtMarginLeft.Location = New System.Drawing.Point(3, 78)
        Me.txtMarginLeft.MarkForeColor = System.Drawing.Color.Red
        Me.txtMarginLeft.MarkText = ""
        Me.txtMarginLeft.MarkWidth = 9
        Me.txtMarginLeft.MaxLength = 0
        Me.txtMarginLeft.MaxValue = 0
        Me.txtMarginLeft.MinValue = 0
        Me.txtMarginLeft.Name = "txtMarginLeft"
        Me.txtMarginLeft.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMarginLeft.NoteForeColor = System.Drawing.Color.Black
        Me.txtMarginLeft.NoteLeftIndent = 2
        Me.txtMarginLeft.NoteText = ""
        Me.txtMarginLeft.NoteVisible = False
        Me.txtMarginLeft.NoteWidth = 50
        Me.txtMarginLeft.Size = New System.Drawing.Size(272, 29)
        Me.txtMarginLeft.TabIndex = 32
        Me.txtMarginLeft.TextFormat = ""
        Me.txtMarginLeft.TextMultiLine = False
        Me.txtMarginLeft.TextWidth = 200
        '
        'txtPageHeight
        '
        Me.txtPageHeight.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtPageHeight.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtPageHeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPageHeight.EditorForeColor = System.Drawing.Color.Black
        Me.txtPageHeight.EditorLocked = False
        Me.txtPageHeight.EditorMultiLine = False
        Me.txtPageHeight.EditorText = ""
        Me.txtPageHeight.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtPageHeight.EditorValue = ""
        Me.txtPageHeight.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtPageHeight.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPageHeight.LabelForeColor = System.Drawing.Color.Black
        Me.txtPageHeight.LabelText = "txtPageHeight"
        Me.txtPageHeight.LabelVisible = True
        Me.txtPageHeight.LabelWidth = 100
        Me.txtPageHeight.Location = New System.Drawing.Point(281, 43)
        Me.txtPageHeight.MarkForeColor = System.Drawing.Color.Red
        Me.txtPageHeight.MarkText = ""
        Me.txtPageHeight.MarkWidth = 9
        Me.txtPageHeight.MaxLength = 0
        Me.txtPageHeight.MaxValue = 0
        Me.txtPageHeight.MinValue = 0
        Me.txtPageHeight.Name = "txtPageHeight"
        Me.txtPageHeight.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPageHeight.NoteForeColor = System.Drawing.Color.Black
        Me.txtPageHeight.NoteLeftIndent = 2
        Me.txtPageHeight.NoteText = ""
        Me.txtPageHeight.NoteVisible = False
        Me.txtPageHeight.NoteWidth = 50
        Me.txtPageHeight.Size = New System.Drawing.Size(272, 29)
        Me.txtPageHeight.TabIndex = 30
        Me.txtPageHeight.TextFormat = ""
        Me.txtPageHeight.TextMultiLine = False
        Me.txtPageHeight.TextWidth = 200
        '
        'txtPageWidth
        '
        Me.txtPageWidth.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtPageWidth.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtPageWidth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPageWidth.EditorForeColor = System.Drawing.Color.Black
        Me.txtPageWidth.EditorLocked = False
        Me.txtPageWidth.EditorMultiLine = False
        Me.txtPageWidth.EditorText = ""
        Me.txtPageWidth.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtPageWidth.EditorValue = ""
        Me.txtPageWidth.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtPageWidth.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPageWidth.LabelForeColor = System.Drawing.Color.Black
        Me.txtPageWidth.LabelText = "txtPageWidth"
        Me.txtPageWidth.LabelVisible = True
        Me.txtPageWidth.LabelWidth = 100
        Me.txtPageWidth.Location = New System.Drawing.Point(3, 43)
        Me.txtPageWidth.MarkForeColor = System.Drawing.Color.Red
        Me.txtPageWidth.MarkText = ""
        Me.txtPageWidth.MarkWidth = 9
        Me.txtPageWidth.MaxLength = 0
        Me.txtPageWidth.MaxValue = 0
        Me.txtPageWidth.MinValue = 0
        Me.txtPageWidth.Name = "txtPageWidth"
        Me.txtPageWidth.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPageWidth.NoteForeColor = System.Drawing.Color.Black
        Me.txtPageWidth.NoteLeftIndent = 2
        Me.txtPageWidth.NoteText = ""
        Me.txtPageWidth.NoteVisible = False
        Me.txtPageWidth.NoteWidth = 50
        Me.txtPageWidth.Size = New System.Drawing.Size(272, 29)
        Me.txtPageWidth.TabIndex = 29
        Me.txtPageWidth.TextFormat = ""
        Me.txtPageWidth.TextMultiLine = False
        Me.txtPageWidth.TextWidth = 200
        '
        'txtPaperType
        '
        Me.txtPaperType.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtPaperType.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtPaperType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPaperType.EditorForeColor = System.Drawing.Color.Black
        Me.txtPaperType.EditorLocked = False
        Me.txtPaperType.EditorMultiLine = False
        Me.txtPaperType.EditorText = ""
        Me.txtPaperType.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtPaperType.EditorValue = ""
        Me.txtPaperType.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtPaperType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPaperType.LabelForeColor = System.Drawing.Color.Black
        Me.txtPaperType.LabelText = "txtPageType"
        Me.txtPaperType.LabelVisible = True
        Me.txtPaperType.LabelWidth = 100
        Me.txtPaperType.Location = New System.Drawing.Point(3, 8)
        Me.txtPaperType.MarkForeColor = System.Drawing.Color.Red
        Me.txtPaperType.MarkText = ""
        Me.txtPaperType.MarkWidth = 9
        Me.txtPaperType.MaxLength = 0
        Me.txtPaperType.MaxValue = 0
        Me.txtPaperType.MinValue = 0
        Me.txtPaperType.Name = "txtPaperType"
        Me.txtPaperType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPaperType.NoteForeColor = System.Drawing.Color.Black
        Me.txtPaperType.NoteLeftIndent = 2
        Me.txtPaperType.NoteText = ""
        Me.txtPaperType.NoteVisible = False
        Me.txtPaperType.NoteWidth = 50
        Me.txtPaperType.Size = New System.Drawing.Size(272, 29)
        Me.txtPaperType.TabIndex = 28
        Me.txtPaperType.TextFormat = ""
        Me.txtPaperType.TextMultiLine = False
        Me.txtPaperType.TextWidth = 200
        '
        'txtOrientation
        '
        Me.txtOrientation.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtOrientation.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtOrientation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrientation.EditorForeColor = System.Drawing.Color.Black
        Me.txtOrientation.EditorLocked = False
        Me.txtOrientation.EditorMultiLine = False
        Me.txtOrientation.EditorText = ""
        Me.txtOrientation.EditorType = CType(1, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtOrientation.EditorValue = ""
        Me.txtOrientation.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtOrientation.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrientation.LabelForeColor = System.Drawing.Color.Black
        Me.txtOrientation.LabelText = "txtOrientation"
        Me.txtOrientation.LabelVisible = True
        Me.txtOrientation.LabelWidth = 100
        Me.txtOrientation.Location = New System.Drawing.Point(281, 8)
        Me.txtOrientation.MarkForeColor = System.Drawing.Color.Red
        Me.txtOrientation.MarkText = ""
        Me.txtOrientation.MarkWidth = 9
        Me.txtOrientation.MaxLength = 0
        Me.txtOrientation.MaxValue = 0
        Me.txtOrientation.MinValue = 0
        Me.txtOrientation.Name = "txtOrientation"
        Me.txtOrientation.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOrientation.NoteForeColor = System.Drawing.Color.Black
        Me.txtOrientation.NoteLeftIndent = 2
        Me.txtOrientation.NoteText = ""
        Me.txtOrientation.NoteVisible = False
        Me.txtOrientation.NoteWidth = 50
        Me.txtOrientation.Size = New System.Drawing.Size(272, 29)
        Me.txtOrientation.TabIndex = 31
        Me.txtOrientation.TextFormat = ""
        Me.txtOrientation.TextMultiLine = False
        Me.txtOrientation.TextWidth = 200
        '
        'txtFooterText
        '
        Me.txtFooterText.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtFooterText.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtFooterText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFooterText.EditorForeColor = System.Drawing.Color.Black
        Me.txtFooterText.EditorLocked = False
        Me.txtFooterText.EditorMultiLine = False
        Me.txtFooterText.EditorText = ""
        Me.txtFooterText.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtFooterText.EditorValue = ""
        Me.txtFooterText.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtFooterText.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFooterText.LabelForeColor = System.Drawing.Color.Black
        Me.txtFooterText.LabelText = "FooterText"
        Me.txtFooterText.LabelVisible = True
        Me.txtFooterText.LabelWidth = 100
        Me.txtFooterText.Location = New System.Drawing.Point(281, 148)
        Me.txtFooterText.MarkForeColor = System.Drawing.Color.Red
        Me.txtFooterText.MarkText = ""
        Me.txtFooterText.MarkWidth = 9
        Me.txtFooterText.MaxLength = 0
        Me.txtFooterText.MaxValue = 0
        Me.txtFooterText.MinValue = 0
        Me.txtFooterText.Name = "txtFooterText"
        Me.txtFooterText.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFooterText.NoteForeColor = System.Drawing.Color.Black
        Me.txtFooterText.NoteLeftIndent = 2
        Me.txtFooterText.NoteText = ""
        Me.txtFooterText.NoteVisible = False
        Me.txtFooterText.NoteWidth = 50
        Me.txtFooterText.Size = New System.Drawing.Size(272, 29)
        Me.txtFooterText.TabIndex = 36
        Me.txtFooterText.TextFormat = ""
        Me.txtFooterText.TextMultiLine = False
        Me.txtFooterText.TextWidth = 200
        '
        'txtTitleText
        '
        Me.txtTitleText.AutoSizeOption = CType(0, lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption)
        Me.txtTitleText.CharCase = CType(0, lbDataAccessHelper.lbnDataAccess.lbeCharCase)
        Me.txtTitleText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTitleText.EditorForeColor = System.Drawing.Color.Black
        Me.txtTitleText.EditorLocked = False
        Me.txtTitleText.EditorMultiLine = False
        Me.txtTitleText.EditorText = ""
        Me.txtTitleText.EditorType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorType)
        Me.txtTitleText.EditorValue = ""
        Me.txtTitleText.EditorValueType = CType(0, lbDataAccessHelper.lbnDataAccess.lbeEditorValueType)
        Me.txtTitleText.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTitleText.LabelForeColor = System.Drawing.Color.Black
        Me.txtTitleText.LabelText = "TitleText"
        Me.txtTitleText.LabelVisible = True
        Me.txtTitleText.LabelWidth = 100
        Me.txtTitleText.Location = New System.Drawing.Point(3, 148)
        Me.txtTitleText.MarkForeColor = System.Drawing.Color.Red
        Me.txtTitleText.MarkText = ""
        Me.txtTitleText.MarkWidth = 9
        Me.txtTitleText.MaxLength = 0
        Me.txtTitleText.MaxValue = 0
        Me.txtTitleText.MinValue = 0
        Me.txtTitleText.Name = "txtTitleText"
        Me.txtTitleText.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTitleText.NoteForeColor = System.Drawing.Color.Black
        Me.txtTitleText.NoteLeftIndent = 2
        Me.txtTitleText.NoteText = ""
        Me.txtTitleText.NoteVisible = False
        Me.txtTitleText.NoteWidth = 50
        Me.txtTitleText.Size = New System.Drawing.Size(272, 29)
        Me.txtTitleText.TabIndex = 37
        Me.txtTitleText.TextFormat = ""
        Me.txtTitleText.TextMultiLine = False
        Me.txtTitleText.TextWidth = 200
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.tvLeft, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(724, 401)
        Me.TableLayoutPanel3.TabIndex = 24
        '
        'CtlToolBar1
        '
        Me.CtlToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.CtlToolBar1.Name = "CtlToolBar1"
        Me.CtlToolBar1.Size = New System.Drawing.Size(724, 28)
        Me.CtlToolBar1.TabIndex = 0
        '
        'frmPrinterSetupList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 429)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.CtlToolBar1)
        Me.Name = "frmPrinterSetupList"
        Me.TabText = "打印机设置"
        Me.Text = "打印机设置"
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents tvLeft As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtPaperType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPageWidth As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMarginLeft As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMarginRight As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMarginBottom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMarginTop As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPageHeight As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrientation As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtFooterText As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtTitleText As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
