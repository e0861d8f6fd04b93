<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabaseInfo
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
        Me.txtServerIP = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtDatabaseName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtUserID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.lblConnString = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtServerIP
        '
        Me.txtServerIP.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtServerIP.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtServerIP.EditorForeColor = System.Drawing.Color.Black
        Me.txtServerIP.EditorLocked = False
        Me.txtServerIP.EditorMultiLine = False
        Me.txtServerIP.EditorText = ""
        Me.txtServerIP.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtServerIP.EditorValue = ""
        Me.txtServerIP.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtServerIP.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtServerIP.LabelForeColor = System.Drawing.Color.Black
        Me.txtServerIP.LabelText = "Server IP:"
        Me.txtServerIP.LabelVisible = True
        Me.txtServerIP.LabelWidth = 100
        Me.txtServerIP.Location = New System.Drawing.Point(27, 27)
        Me.txtServerIP.MarkForeColor = System.Drawing.Color.Red
        Me.txtServerIP.MarkText = ""
        Me.txtServerIP.MarkWidth = 9
        Me.txtServerIP.MaxLength = 0
        Me.txtServerIP.MaxValue = 0!
        Me.txtServerIP.MinValue = 0!
        Me.txtServerIP.Name = "txtServerIP"
        Me.txtServerIP.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtServerIP.NoteForeColor = System.Drawing.Color.Black
        Me.txtServerIP.NoteLeftIndent = 2
        Me.txtServerIP.NoteText = ""
        Me.txtServerIP.NoteVisible = False
        Me.txtServerIP.NoteWidth = 50
        Me.txtServerIP.Size = New System.Drawing.Size(424, 30)
        Me.txtServerIP.TabIndex = 17
        Me.txtServerIP.TextFormat = ""
        Me.txtServerIP.TextMultiLine = False
        Me.txtServerIP.TextWidth = 200
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDatabaseName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDatabaseName.EditorForeColor = System.Drawing.Color.Black
        Me.txtDatabaseName.EditorLocked = False
        Me.txtDatabaseName.EditorMultiLine = False
        Me.txtDatabaseName.EditorText = ""
        Me.txtDatabaseName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtDatabaseName.EditorValue = ""
        Me.txtDatabaseName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtDatabaseName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDatabaseName.LabelForeColor = System.Drawing.Color.Black
        Me.txtDatabaseName.LabelText = "Database Name:"
        Me.txtDatabaseName.LabelVisible = True
        Me.txtDatabaseName.LabelWidth = 100
        Me.txtDatabaseName.Location = New System.Drawing.Point(27, 63)
        Me.txtDatabaseName.MarkForeColor = System.Drawing.Color.Red
        Me.txtDatabaseName.MarkText = ""
        Me.txtDatabaseName.MarkWidth = 9
        Me.txtDatabaseName.MaxLength = 0
        Me.txtDatabaseName.MaxValue = 0!
        Me.txtDatabaseName.MinValue = 0!
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.txtDatabaseName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDatabaseName.NoteForeColor = System.Drawing.Color.Black
        Me.txtDatabaseName.NoteLeftIndent = 2
        Me.txtDatabaseName.NoteText = ""
        Me.txtDatabaseName.NoteVisible = False
        Me.txtDatabaseName.NoteWidth = 50
        Me.txtDatabaseName.Size = New System.Drawing.Size(424, 30)
        Me.txtDatabaseName.TabIndex = 18
        Me.txtDatabaseName.TextFormat = ""
        Me.txtDatabaseName.TextMultiLine = False
        Me.txtDatabaseName.TextWidth = 200
        '
        'txtUserID
        '
        Me.txtUserID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtUserID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtUserID.EditorForeColor = System.Drawing.Color.Black
        Me.txtUserID.EditorLocked = False
        Me.txtUserID.EditorMultiLine = False
        Me.txtUserID.EditorText = ""
        Me.txtUserID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtUserID.EditorValue = ""
        Me.txtUserID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtUserID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUserID.LabelForeColor = System.Drawing.Color.Black
        Me.txtUserID.LabelText = "User ID:"
        Me.txtUserID.LabelVisible = True
        Me.txtUserID.LabelWidth = 100
        Me.txtUserID.Location = New System.Drawing.Point(27, 99)
        Me.txtUserID.MarkForeColor = System.Drawing.Color.Red
        Me.txtUserID.MarkText = ""
        Me.txtUserID.MarkWidth = 9
        Me.txtUserID.MaxLength = 0
        Me.txtUserID.MaxValue = 0!
        Me.txtUserID.MinValue = 0!
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUserID.NoteForeColor = System.Drawing.Color.Black
        Me.txtUserID.NoteLeftIndent = 2
        Me.txtUserID.NoteText = ""
        Me.txtUserID.NoteVisible = False
        Me.txtUserID.NoteWidth = 50
        Me.txtUserID.Size = New System.Drawing.Size(424, 30)
        Me.txtUserID.TabIndex = 19
        Me.txtUserID.TextFormat = ""
        Me.txtUserID.TextMultiLine = False
        Me.txtUserID.TextWidth = 200
        '
        'lblConnString
        '
        Me.lblConnString.Location = New System.Drawing.Point(38, 134)
        Me.lblConnString.Name = "lblConnString"
        Me.lblConnString.Size = New System.Drawing.Size(411, 42)
        Me.lblConnString.TabIndex = 20
        Me.lblConnString.Text = "Connection String:"
        '
        'frmDatabaseInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(477, 185)
        Me.Controls.Add(Me.lblConnString)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.txtDatabaseName)
        Me.Controls.Add(Me.txtServerIP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDatabaseInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DatabaseInfo"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtServerIP As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDatabaseName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtUserID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents lblConnString As System.Windows.Forms.Label
End Class
