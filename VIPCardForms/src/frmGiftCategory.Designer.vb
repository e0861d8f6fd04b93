<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGiftCategory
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
        Me.txtCategoryName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtCategoryNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(49, 140)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(372, 50)
        Me.TableLayoutPanel2.TabIndex = 106
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(150, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 44)
        Me.AC.TabIndex = 100
        '
        'txtCategoryName
        '
        Me.txtCategoryName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCategoryName.EditorForeColor = System.Drawing.Color.Black
        Me.txtCategoryName.EditorLocked = False
        Me.txtCategoryName.EditorMultiLine = False
        Me.txtCategoryName.EditorText = ""
        Me.txtCategoryName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCategoryName.EditorValue = ""
        Me.txtCategoryName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCategoryName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryName.LabelForeColor = System.Drawing.Color.Black
        Me.txtCategoryName.LabelText = "txtCategoryName"
        Me.txtCategoryName.LabelVisible = True
        Me.txtCategoryName.LabelWidth = 100
        Me.txtCategoryName.Location = New System.Drawing.Point(12, 19)
        Me.txtCategoryName.MarkForeColor = System.Drawing.Color.Red
        Me.txtCategoryName.MarkText = ""
        Me.txtCategoryName.MarkWidth = 11
        Me.txtCategoryName.MaxLength = 0
        Me.txtCategoryName.Name = "txtCategoryName"
        Me.txtCategoryName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryName.NoteForeColor = System.Drawing.Color.Black
        Me.txtCategoryName.NoteLeftIndent = 2
        Me.txtCategoryName.NoteText = "Note"
        Me.txtCategoryName.NoteVisible = False
        Me.txtCategoryName.NoteWidth = 50
        Me.txtCategoryName.Size = New System.Drawing.Size(440, 23)
        Me.txtCategoryName.TabIndex = 102
        Me.txtCategoryName.TextFormat = ""
        Me.txtCategoryName.TextMultiLine = False
        Me.txtCategoryName.TextWidth = 200
        '
        'txtCategoryNote
        '
        Me.txtCategoryNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCategoryNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtCategoryNote.EditorLocked = False
        Me.txtCategoryNote.EditorMultiLine = True
        Me.txtCategoryNote.EditorText = ""
        Me.txtCategoryNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtCategoryNote.EditorValue = ""
        Me.txtCategoryNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCategoryNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtCategoryNote.LabelText = "txtCategoryNote"
        Me.txtCategoryNote.LabelVisible = True
        Me.txtCategoryNote.LabelWidth = 100
        Me.txtCategoryNote.Location = New System.Drawing.Point(12, 49)
        Me.txtCategoryNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtCategoryNote.MarkText = ""
        Me.txtCategoryNote.MarkWidth = 11
        Me.txtCategoryNote.MaxLength = 0
        Me.txtCategoryNote.Name = "txtCategoryNote"
        Me.txtCategoryNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCategoryNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtCategoryNote.NoteLeftIndent = 2
        Me.txtCategoryNote.NoteText = "Note"
        Me.txtCategoryNote.NoteVisible = False
        Me.txtCategoryNote.NoteWidth = 50
        Me.txtCategoryNote.Size = New System.Drawing.Size(440, 74)
        Me.txtCategoryNote.TabIndex = 105
        Me.txtCategoryNote.TextFormat = ""
        Me.txtCategoryNote.TextMultiLine = False
        Me.txtCategoryNote.TextWidth = 200
        '
        'frmGiftCategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 202)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtCategoryName)
        Me.Controls.Add(Me.txtCategoryNote)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGiftCategory"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "礼品类别"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtCategoryName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCategoryNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
