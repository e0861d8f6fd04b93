<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSysTableProperty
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
        Me.txtEditorColumns = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtDefaultEditorHeight = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtEditorRowSep = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtEditorColumnSep = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.txtEditorLabelWidth = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.SuspendLayout()
        '
        'txtEditorColumns
        '
        Me.txtEditorColumns.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEditorColumns.EditorForeColor = System.Drawing.Color.Black
        Me.txtEditorColumns.EditorMultiLine = False
        Me.txtEditorColumns.EditorText = ""
        Me.txtEditorColumns.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtEditorColumns.EditorValue = ""
        Me.txtEditorColumns.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorColumns.LabelForeColor = System.Drawing.Color.Black
        Me.txtEditorColumns.LabelText = "txtEditorColumns"
        Me.txtEditorColumns.LabelVisible = True
        Me.txtEditorColumns.LabelWidth = 100
        Me.txtEditorColumns.Location = New System.Drawing.Point(12, 23)
        Me.txtEditorColumns.MarkForeColor = System.Drawing.Color.Red
        Me.txtEditorColumns.MarkText = ""
        Me.txtEditorColumns.MarkWidth = 9
        Me.txtEditorColumns.MaxLength = 0
        Me.txtEditorColumns.Name = "txtEditorColumns"
        Me.txtEditorColumns.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorColumns.NoteForeColor = System.Drawing.Color.Black
        Me.txtEditorColumns.NoteLeftIndent = 2
        Me.txtEditorColumns.NoteText = ""
        Me.txtEditorColumns.NoteVisible = False
        Me.txtEditorColumns.NoteWidth = 50
        Me.txtEditorColumns.Size = New System.Drawing.Size(281, 22)
        Me.txtEditorColumns.TabIndex = 31
        Me.txtEditorColumns.TextMultiLine = False
        Me.txtEditorColumns.TextWidth = 200
        '
        'txtDefaultEditorHeight
        '
        Me.txtDefaultEditorHeight.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDefaultEditorHeight.EditorForeColor = System.Drawing.Color.Black
        Me.txtDefaultEditorHeight.EditorMultiLine = False
        Me.txtDefaultEditorHeight.EditorText = ""
        Me.txtDefaultEditorHeight.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtDefaultEditorHeight.EditorValue = ""
        Me.txtDefaultEditorHeight.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDefaultEditorHeight.LabelForeColor = System.Drawing.Color.Black
        Me.txtDefaultEditorHeight.LabelText = "txtDefaultEditorHeight"
        Me.txtDefaultEditorHeight.LabelVisible = True
        Me.txtDefaultEditorHeight.LabelWidth = 100
        Me.txtDefaultEditorHeight.Location = New System.Drawing.Point(12, 53)
        Me.txtDefaultEditorHeight.MarkForeColor = System.Drawing.Color.Red
        Me.txtDefaultEditorHeight.MarkText = ""
        Me.txtDefaultEditorHeight.MarkWidth = 9
        Me.txtDefaultEditorHeight.MaxLength = 0
        Me.txtDefaultEditorHeight.Name = "txtDefaultEditorHeight"
        Me.txtDefaultEditorHeight.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDefaultEditorHeight.NoteForeColor = System.Drawing.Color.Black
        Me.txtDefaultEditorHeight.NoteLeftIndent = 2
        Me.txtDefaultEditorHeight.NoteText = ""
        Me.txtDefaultEditorHeight.NoteVisible = False
        Me.txtDefaultEditorHeight.NoteWidth = 50
        Me.txtDefaultEditorHeight.Size = New System.Drawing.Size(281, 22)
        Me.txtDefaultEditorHeight.TabIndex = 32
        Me.txtDefaultEditorHeight.TextMultiLine = False
        Me.txtDefaultEditorHeight.TextWidth = 200
        '
        'txtEditorRowSep
        '
        Me.txtEditorRowSep.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEditorRowSep.EditorForeColor = System.Drawing.Color.Black
        Me.txtEditorRowSep.EditorMultiLine = False
        Me.txtEditorRowSep.EditorText = ""
        Me.txtEditorRowSep.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtEditorRowSep.EditorValue = ""
        Me.txtEditorRowSep.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorRowSep.LabelForeColor = System.Drawing.Color.Black
        Me.txtEditorRowSep.LabelText = "txtEditorRowSep"
        Me.txtEditorRowSep.LabelVisible = True
        Me.txtEditorRowSep.LabelWidth = 100
        Me.txtEditorRowSep.Location = New System.Drawing.Point(12, 83)
        Me.txtEditorRowSep.MarkForeColor = System.Drawing.Color.Red
        Me.txtEditorRowSep.MarkText = ""
        Me.txtEditorRowSep.MarkWidth = 9
        Me.txtEditorRowSep.MaxLength = 0
        Me.txtEditorRowSep.Name = "txtEditorRowSep"
        Me.txtEditorRowSep.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorRowSep.NoteForeColor = System.Drawing.Color.Black
        Me.txtEditorRowSep.NoteLeftIndent = 2
        Me.txtEditorRowSep.NoteText = ""
        Me.txtEditorRowSep.NoteVisible = False
        Me.txtEditorRowSep.NoteWidth = 50
        Me.txtEditorRowSep.Size = New System.Drawing.Size(281, 22)
        Me.txtEditorRowSep.TabIndex = 33
        Me.txtEditorRowSep.TextMultiLine = False
        Me.txtEditorRowSep.TextWidth = 200
        '
        'txtEditorColumnSep
        '
        Me.txtEditorColumnSep.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEditorColumnSep.EditorForeColor = System.Drawing.Color.Black
        Me.txtEditorColumnSep.EditorMultiLine = False
        Me.txtEditorColumnSep.EditorText = ""
        Me.txtEditorColumnSep.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtEditorColumnSep.EditorValue = ""
        Me.txtEditorColumnSep.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorColumnSep.LabelForeColor = System.Drawing.Color.Black
        Me.txtEditorColumnSep.LabelText = "txtEditorColumnSep"
        Me.txtEditorColumnSep.LabelVisible = True
        Me.txtEditorColumnSep.LabelWidth = 100
        Me.txtEditorColumnSep.Location = New System.Drawing.Point(12, 113)
        Me.txtEditorColumnSep.MarkForeColor = System.Drawing.Color.Red
        Me.txtEditorColumnSep.MarkText = ""
        Me.txtEditorColumnSep.MarkWidth = 9
        Me.txtEditorColumnSep.MaxLength = 0
        Me.txtEditorColumnSep.Name = "txtEditorColumnSep"
        Me.txtEditorColumnSep.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorColumnSep.NoteForeColor = System.Drawing.Color.Black
        Me.txtEditorColumnSep.NoteLeftIndent = 2
        Me.txtEditorColumnSep.NoteText = ""
        Me.txtEditorColumnSep.NoteVisible = False
        Me.txtEditorColumnSep.NoteWidth = 50
        Me.txtEditorColumnSep.Size = New System.Drawing.Size(281, 22)
        Me.txtEditorColumnSep.TabIndex = 34
        Me.txtEditorColumnSep.TextMultiLine = False
        Me.txtEditorColumnSep.TextWidth = 200
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(81, 174)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 30)
        Me.btnOK.TabIndex = 35
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(183, 174)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(87, 30)
        Me.btnExit.TabIndex = 36
        Me.btnExit.Text = "取消"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtEditorLabelWidth
        '
        Me.txtEditorLabelWidth.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEditorLabelWidth.EditorForeColor = System.Drawing.Color.Black
        Me.txtEditorLabelWidth.EditorMultiLine = False
        Me.txtEditorLabelWidth.EditorText = ""
        Me.txtEditorLabelWidth.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtEditorLabelWidth.EditorValue = ""
        Me.txtEditorLabelWidth.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorLabelWidth.LabelForeColor = System.Drawing.Color.Black
        Me.txtEditorLabelWidth.LabelText = "EditorLabelWidth"
        Me.txtEditorLabelWidth.LabelVisible = True
        Me.txtEditorLabelWidth.LabelWidth = 100
        Me.txtEditorLabelWidth.Location = New System.Drawing.Point(12, 141)
        Me.txtEditorLabelWidth.MarkForeColor = System.Drawing.Color.Red
        Me.txtEditorLabelWidth.MarkText = ""
        Me.txtEditorLabelWidth.MarkWidth = 9
        Me.txtEditorLabelWidth.MaxLength = 0
        Me.txtEditorLabelWidth.Name = "txtEditorLabelWidth"
        Me.txtEditorLabelWidth.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEditorLabelWidth.NoteForeColor = System.Drawing.Color.Black
        Me.txtEditorLabelWidth.NoteLeftIndent = 2
        Me.txtEditorLabelWidth.NoteText = ""
        Me.txtEditorLabelWidth.NoteVisible = False
        Me.txtEditorLabelWidth.NoteWidth = 50
        Me.txtEditorLabelWidth.Size = New System.Drawing.Size(281, 22)
        Me.txtEditorLabelWidth.TabIndex = 37
        Me.txtEditorLabelWidth.TextMultiLine = False
        Me.txtEditorLabelWidth.TextWidth = 200
        '
        'frmSysTableProperty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 219)
        Me.Controls.Add(Me.txtEditorLabelWidth)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtEditorColumns)
        Me.Controls.Add(Me.txtDefaultEditorHeight)
        Me.Controls.Add(Me.txtEditorRowSep)
        Me.Controls.Add(Me.txtEditorColumnSep)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSysTableProperty"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "扩展表属性"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEditorColumns As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDefaultEditorHeight As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEditorRowSep As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEditorColumnSep As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtEditorLabelWidth As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
