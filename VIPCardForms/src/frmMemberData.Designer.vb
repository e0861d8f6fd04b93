<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberData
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtSubCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCardNo = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMemberName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCut_Off_Date = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtStoredScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtAccTotalScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtStoredValueAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtMemberGradeID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtlToolBarTop = New VIPCardLibrary.CtlToolBar()
        Me.grd = New beldeLio.NetGrid()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtSubCardNo, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCardNo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMemberName, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtShopID, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCut_Off_Date, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStoredScoreQty, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAccTotalScoreQty, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtStoredValueAmount, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMemberGradeID, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 29)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1040, 146)
        Me.TableLayoutPanel1.TabIndex = 166
        '
        'txtSubCardNo
        '
        Me.txtSubCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSubCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSubCardNo.ColumnSepWidth = CType(1, Byte)
        Me.txtSubCardNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtSubCardNo.EditorAutoSize = True
        Me.txtSubCardNo.EditorBackColor = System.Drawing.Color.White
        Me.txtSubCardNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtSubCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSubCardNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtSubCardNo.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtSubCardNo.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtSubCardNo.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtSubCardNo.EditorForeColor = System.Drawing.Color.Black
        Me.txtSubCardNo.EditorLocked = False
        Me.txtSubCardNo.EditorMultiLine = False
        Me.txtSubCardNo.EditorText = ""
        Me.txtSubCardNo.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSubCardNo.EditorValue = ""
        Me.txtSubCardNo.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtSubCardNo.Enabled = False
        Me.txtSubCardNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubCardNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtSubCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSubCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtSubCardNo.LabelText = "SubCardNo"
        Me.txtSubCardNo.LabelVisible = True
        Me.txtSubCardNo.LabelWidth = 90
        Me.txtSubCardNo.Location = New System.Drawing.Point(351, 3)
        Me.txtSubCardNo.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtSubCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtSubCardNo.MarkText = ""
        Me.txtSubCardNo.MarkWidth = 9
        Me.txtSubCardNo.MaxLength = 0
        Me.txtSubCardNo.MaxValue = 0!
        Me.txtSubCardNo.MinValue = 0!
        Me.txtSubCardNo.Name = "txtSubCardNo"
        Me.txtSubCardNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtSubCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSubCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtSubCardNo.NoteLeftIndent = 2
        Me.txtSubCardNo.NoteText = ""
        Me.txtSubCardNo.NoteVisible = False
        Me.txtSubCardNo.NoteWidth = 50
        Me.txtSubCardNo.Size = New System.Drawing.Size(336, 24)
        Me.txtSubCardNo.TabIndex = 200
        Me.txtSubCardNo.TextFormat = ""
        Me.txtSubCardNo.TextMultiLine = False
        Me.txtSubCardNo.TextWidth = 200
        '
        'txtCardNo
        '
        Me.txtCardNo.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCardNo.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCardNo.ColumnSepWidth = CType(1, Byte)
        Me.txtCardNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCardNo.EditorAutoSize = True
        Me.txtCardNo.EditorBackColor = System.Drawing.Color.White
        Me.txtCardNo.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.EditorDisabledBackColor = System.Drawing.Color.LightGray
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
        Me.txtCardNo.Enabled = False
        Me.txtCardNo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardNo.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.LabelForeColor = System.Drawing.Color.Black
        Me.txtCardNo.LabelText = "CardNo"
        Me.txtCardNo.LabelVisible = True
        Me.txtCardNo.LabelWidth = 90
        Me.txtCardNo.Location = New System.Drawing.Point(5, 3)
        Me.txtCardNo.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtCardNo.MarkForeColor = System.Drawing.Color.Red
        Me.txtCardNo.MarkText = ""
        Me.txtCardNo.MarkWidth = 9
        Me.txtCardNo.MaxLength = 0
        Me.txtCardNo.MaxValue = 0!
        Me.txtCardNo.MinValue = 0!
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCardNo.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCardNo.NoteForeColor = System.Drawing.Color.Black
        Me.txtCardNo.NoteLeftIndent = 2
        Me.txtCardNo.NoteText = ""
        Me.txtCardNo.NoteVisible = False
        Me.txtCardNo.NoteWidth = 50
        Me.txtCardNo.Size = New System.Drawing.Size(336, 24)
        Me.txtCardNo.TabIndex = 171
        Me.txtCardNo.TextFormat = ""
        Me.txtCardNo.TextMultiLine = False
        Me.txtCardNo.TextWidth = 200
        '
        'txtMemberName
        '
        Me.txtMemberName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberName.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMemberName.EditorAutoSize = True
        Me.txtMemberName.EditorBackColor = System.Drawing.Color.White
        Me.txtMemberName.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtMemberName.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberName.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberName.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberName.EditorLocked = False
        Me.txtMemberName.EditorMultiLine = False
        Me.txtMemberName.EditorText = ""
        Me.txtMemberName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMemberName.EditorValue = ""
        Me.txtMemberName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberName.Enabled = False
        Me.txtMemberName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberName.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberName.LabelText = "MemberName"
        Me.txtMemberName.LabelVisible = True
        Me.txtMemberName.LabelWidth = 90
        Me.txtMemberName.Location = New System.Drawing.Point(697, 3)
        Me.txtMemberName.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMemberName.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberName.MarkText = ""
        Me.txtMemberName.MarkWidth = 9
        Me.txtMemberName.MaxLength = 0
        Me.txtMemberName.MaxValue = 0!
        Me.txtMemberName.MinValue = 0!
        Me.txtMemberName.Name = "txtMemberName"
        Me.txtMemberName.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberName.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberName.NoteLeftIndent = 2
        Me.txtMemberName.NoteText = ""
        Me.txtMemberName.NoteVisible = False
        Me.txtMemberName.NoteWidth = 50
        Me.txtMemberName.Size = New System.Drawing.Size(338, 24)
        Me.txtMemberName.TabIndex = 176
        Me.txtMemberName.TextFormat = ""
        Me.txtMemberName.TextMultiLine = False
        Me.txtMemberName.TextWidth = 200
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID.ColumnSepWidth = CType(1, Byte)
        Me.txtShopID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtShopID.EditorAutoSize = True
        Me.txtShopID.EditorBackColor = System.Drawing.Color.White
        Me.txtShopID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.EditorDisabledBackColor = System.Drawing.Color.LightGray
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
        Me.txtShopID.Enabled = False
        Me.txtShopID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShopID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID.LabelText = "ShopID"
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 90
        Me.txtShopID.Location = New System.Drawing.Point(351, 40)
        Me.txtShopID.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID.MarkText = ""
        Me.txtShopID.MarkWidth = 9
        Me.txtShopID.MaxLength = 0
        Me.txtShopID.MaxValue = 0!
        Me.txtShopID.MinValue = 0!
        Me.txtShopID.Name = "txtShopID"
        Me.txtShopID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID.NoteLeftIndent = 2
        Me.txtShopID.NoteText = ""
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(336, 24)
        Me.txtShopID.TabIndex = 193
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtCut_Off_Date
        '
        Me.txtCut_Off_Date.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCut_Off_Date.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCut_Off_Date.ColumnSepWidth = CType(1, Byte)
        Me.txtCut_Off_Date.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCut_Off_Date.EditorAutoSize = True
        Me.txtCut_Off_Date.EditorBackColor = System.Drawing.Color.White
        Me.txtCut_Off_Date.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtCut_Off_Date.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCut_Off_Date.EditorDisabledBackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCut_Off_Date.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtCut_Off_Date.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCut_Off_Date.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_Date.EditorForeColor = System.Drawing.Color.Red
        Me.txtCut_Off_Date.EditorLocked = True
        Me.txtCut_Off_Date.EditorMultiLine = False
        Me.txtCut_Off_Date.EditorText = ""
        Me.txtCut_Off_Date.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtCut_Off_Date.EditorValue = New Date(2013, 12, 4, 16, 29, 42, 869)
        Me.txtCut_Off_Date.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCut_Off_Date.Enabled = False
        Me.txtCut_Off_Date.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.txtCut_Off_Date.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtCut_Off_Date.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCut_Off_Date.LabelForeColor = System.Drawing.Color.Black
        Me.txtCut_Off_Date.LabelText = "Cut_Off_Date"
        Me.txtCut_Off_Date.LabelVisible = True
        Me.txtCut_Off_Date.LabelWidth = 90
        Me.txtCut_Off_Date.Location = New System.Drawing.Point(697, 41)
        Me.txtCut_Off_Date.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCut_Off_Date.MarkForeColor = System.Drawing.Color.Red
        Me.txtCut_Off_Date.MarkText = ""
        Me.txtCut_Off_Date.MarkWidth = 9
        Me.txtCut_Off_Date.MaxLength = 0
        Me.txtCut_Off_Date.MaxValue = 0!
        Me.txtCut_Off_Date.MinValue = 0!
        Me.txtCut_Off_Date.Name = "txtCut_Off_Date"
        Me.txtCut_Off_Date.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtCut_Off_Date.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtCut_Off_Date.NoteForeColor = System.Drawing.Color.Red
        Me.txtCut_Off_Date.NoteLeftIndent = 2
        Me.txtCut_Off_Date.NoteText = ""
        Me.txtCut_Off_Date.NoteVisible = True
        Me.txtCut_Off_Date.NoteWidth = 60
        Me.txtCut_Off_Date.Size = New System.Drawing.Size(338, 24)
        Me.txtCut_Off_Date.TabIndex = 166
        Me.txtCut_Off_Date.TextFormat = ""
        Me.txtCut_Off_Date.TextMultiLine = False
        Me.txtCut_Off_Date.TextWidth = 200
        '
        'txtStoredScoreQty
        '
        Me.txtStoredScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredScoreQty.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredScoreQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredScoreQty.EditorAutoSize = True
        Me.txtStoredScoreQty.EditorBackColor = System.Drawing.Color.White
        Me.txtStoredScoreQty.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredScoreQty.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtStoredScoreQty.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredScoreQty.EditorDisabledForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQty.EditorForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQty.EditorLocked = True
        Me.txtStoredScoreQty.EditorMultiLine = False
        Me.txtStoredScoreQty.EditorText = ""
        Me.txtStoredScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtStoredScoreQty.EditorValue = ""
        Me.txtStoredScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredScoreQty.Enabled = False
        Me.txtStoredScoreQty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredScoreQty.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.LabelText = "可用积分："
        Me.txtStoredScoreQty.LabelVisible = True
        Me.txtStoredScoreQty.LabelWidth = 90
        Me.txtStoredScoreQty.Location = New System.Drawing.Point(351, 78)
        Me.txtStoredScoreQty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtStoredScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredScoreQty.MarkText = ""
        Me.txtStoredScoreQty.MarkWidth = 9
        Me.txtStoredScoreQty.MaxLength = 0
        Me.txtStoredScoreQty.MaxValue = 0!
        Me.txtStoredScoreQty.MinValue = 0!
        Me.txtStoredScoreQty.Name = "txtStoredScoreQty"
        Me.txtStoredScoreQty.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredScoreQty.NoteLeftIndent = 2
        Me.txtStoredScoreQty.NoteText = ""
        Me.txtStoredScoreQty.NoteVisible = False
        Me.txtStoredScoreQty.NoteWidth = 50
        Me.txtStoredScoreQty.Size = New System.Drawing.Size(336, 25)
        Me.txtStoredScoreQty.TabIndex = 167
        Me.txtStoredScoreQty.TextFormat = ""
        Me.txtStoredScoreQty.TextMultiLine = False
        Me.txtStoredScoreQty.TextWidth = 200
        '
        'txtAccTotalScoreQty
        '
        Me.txtAccTotalScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAccTotalScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAccTotalScoreQty.ColumnSepWidth = CType(1, Byte)
        Me.txtAccTotalScoreQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtAccTotalScoreQty.EditorAutoSize = True
        Me.txtAccTotalScoreQty.EditorBackColor = System.Drawing.Color.White
        Me.txtAccTotalScoreQty.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtAccTotalScoreQty.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAccTotalScoreQty.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtAccTotalScoreQty.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtAccTotalScoreQty.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtAccTotalScoreQty.EditorDisabledForeColor = System.Drawing.Color.Red
        Me.txtAccTotalScoreQty.EditorForeColor = System.Drawing.Color.Red
        Me.txtAccTotalScoreQty.EditorLocked = True
        Me.txtAccTotalScoreQty.EditorMultiLine = False
        Me.txtAccTotalScoreQty.EditorText = ""
        Me.txtAccTotalScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtAccTotalScoreQty.EditorValue = ""
        Me.txtAccTotalScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAccTotalScoreQty.Enabled = False
        Me.txtAccTotalScoreQty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccTotalScoreQty.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtAccTotalScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAccTotalScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtAccTotalScoreQty.LabelText = "累计积分："
        Me.txtAccTotalScoreQty.LabelVisible = True
        Me.txtAccTotalScoreQty.LabelWidth = 90
        Me.txtAccTotalScoreQty.Location = New System.Drawing.Point(697, 78)
        Me.txtAccTotalScoreQty.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtAccTotalScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtAccTotalScoreQty.MarkText = ""
        Me.txtAccTotalScoreQty.MarkWidth = 9
        Me.txtAccTotalScoreQty.MaxLength = 0
        Me.txtAccTotalScoreQty.MaxValue = 0!
        Me.txtAccTotalScoreQty.MinValue = 0!
        Me.txtAccTotalScoreQty.Name = "txtAccTotalScoreQty"
        Me.txtAccTotalScoreQty.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtAccTotalScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAccTotalScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtAccTotalScoreQty.NoteLeftIndent = 2
        Me.txtAccTotalScoreQty.NoteText = ""
        Me.txtAccTotalScoreQty.NoteVisible = False
        Me.txtAccTotalScoreQty.NoteWidth = 50
        Me.txtAccTotalScoreQty.Size = New System.Drawing.Size(338, 25)
        Me.txtAccTotalScoreQty.TabIndex = 168
        Me.txtAccTotalScoreQty.TextFormat = ""
        Me.txtAccTotalScoreQty.TextMultiLine = False
        Me.txtAccTotalScoreQty.TextWidth = 200
        '
        'txtStoredValueAmount
        '
        Me.txtStoredValueAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStoredValueAmount.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtStoredValueAmount.ColumnSepWidth = CType(1, Byte)
        Me.txtStoredValueAmount.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStoredValueAmount.EditorAutoSize = True
        Me.txtStoredValueAmount.EditorBackColor = System.Drawing.Color.White
        Me.txtStoredValueAmount.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtStoredValueAmount.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtStoredValueAmount.EditorDisabledForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.EditorForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.EditorLocked = True
        Me.txtStoredValueAmount.EditorMultiLine = False
        Me.txtStoredValueAmount.EditorText = ""
        Me.txtStoredValueAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtStoredValueAmount.EditorValue = ""
        Me.txtStoredValueAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtStoredValueAmount.Enabled = False
        Me.txtStoredValueAmount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStoredValueAmount.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.LabelText = "可用储值："
        Me.txtStoredValueAmount.LabelVisible = True
        Me.txtStoredValueAmount.LabelWidth = 90
        Me.txtStoredValueAmount.Location = New System.Drawing.Point(5, 78)
        Me.txtStoredValueAmount.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtStoredValueAmount.MarkForeColor = System.Drawing.Color.Red
        Me.txtStoredValueAmount.MarkText = ""
        Me.txtStoredValueAmount.MarkWidth = 9
        Me.txtStoredValueAmount.MaxLength = 0
        Me.txtStoredValueAmount.MaxValue = 0!
        Me.txtStoredValueAmount.MinValue = 0!
        Me.txtStoredValueAmount.Name = "txtStoredValueAmount"
        Me.txtStoredValueAmount.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtStoredValueAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStoredValueAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtStoredValueAmount.NoteLeftIndent = 2
        Me.txtStoredValueAmount.NoteText = ""
        Me.txtStoredValueAmount.NoteVisible = False
        Me.txtStoredValueAmount.NoteWidth = 50
        Me.txtStoredValueAmount.Size = New System.Drawing.Size(336, 25)
        Me.txtStoredValueAmount.TabIndex = 195
        Me.txtStoredValueAmount.TextFormat = ""
        Me.txtStoredValueAmount.TextMultiLine = False
        Me.txtStoredValueAmount.TextWidth = 200
        '
        'txtMemberGradeID
        '
        Me.txtMemberGradeID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemberGradeID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemberGradeID.ColumnSepWidth = CType(1, Byte)
        Me.txtMemberGradeID.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtMemberGradeID.EditorAutoSize = True
        Me.txtMemberGradeID.EditorBackColor = System.Drawing.Color.White
        Me.txtMemberGradeID.EditorBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGradeID.EditorBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeID.EditorDisabledBackColor = System.Drawing.Color.LightGray
        Me.txtMemberGradeID.EditorDisabledBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGradeID.EditorDisabledBorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.txtMemberGradeID.EditorDisabledForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.EditorLocked = False
        Me.txtMemberGradeID.EditorMultiLine = False
        Me.txtMemberGradeID.EditorText = ""
        Me.txtMemberGradeID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtMemberGradeID.EditorValue = ""
        Me.txtMemberGradeID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemberGradeID.Enabled = False
        Me.txtMemberGradeID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemberGradeID.LabelBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGradeID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeID.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.LabelText = "MemberGradeID"
        Me.txtMemberGradeID.LabelVisible = True
        Me.txtMemberGradeID.LabelWidth = 90
        Me.txtMemberGradeID.Location = New System.Drawing.Point(5, 40)
        Me.txtMemberGradeID.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMemberGradeID.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemberGradeID.MarkText = ""
        Me.txtMemberGradeID.MarkWidth = 9
        Me.txtMemberGradeID.MaxLength = 0
        Me.txtMemberGradeID.MaxValue = 0!
        Me.txtMemberGradeID.MinValue = 0!
        Me.txtMemberGradeID.Name = "txtMemberGradeID"
        Me.txtMemberGradeID.NoteBorderColor = System.Drawing.Color.Gray
        Me.txtMemberGradeID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemberGradeID.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemberGradeID.NoteLeftIndent = 2
        Me.txtMemberGradeID.NoteText = ""
        Me.txtMemberGradeID.NoteVisible = False
        Me.txtMemberGradeID.NoteWidth = 50
        Me.txtMemberGradeID.Size = New System.Drawing.Size(336, 24)
        Me.txtMemberGradeID.TabIndex = 197
        Me.txtMemberGradeID.TextFormat = ""
        Me.txtMemberGradeID.TextMultiLine = False
        Me.txtMemberGradeID.TextWidth = 200
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 111)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(340, 35)
        Me.Label1.TabIndex = 201
        Me.Label1.Text = "    各独立店面储值积分数据 "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtlToolBarTop
        '
        Me.CtlToolBarTop.BackColor = System.Drawing.Color.Transparent
        Me.CtlToolBarTop.ButtonImageSizeType = VIPCardLibrary.Enums.lbeButtonImageSizeType.SmallIcon
        Me.CtlToolBarTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlToolBarTop.Location = New System.Drawing.Point(0, 0)
        Me.CtlToolBarTop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlToolBarTop.Name = "CtlToolBarTop"
        Me.CtlToolBarTop.Size = New System.Drawing.Size(1040, 29)
        Me.CtlToolBarTop.TabIndex = 167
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
        Me.grd.Location = New System.Drawing.Point(0, 175)
        Me.grd.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.FullRowSelect
        Me.grd.ShowTreeLines = False
        Me.grd.ShowTreeNodeImage = False
        Me.grd.Size = New System.Drawing.Size(1040, 245)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 168
        Me.grd.Zoom = 1.0!
        '
        'frmMemberData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1040, 420)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.CtlToolBarTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "查看会员数据"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtStoredValueAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCut_Off_Date As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAccTotalScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlToolBarTop As VIPCardLibrary.CtlToolBar
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents txtSubCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberGradeID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
