<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgramTaskType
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtTaskTypeText = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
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
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 89)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(386, 50)
        Me.TableLayoutPanel2.TabIndex = 109
        '
        'txtTaskTypeText
        '
        Me.txtTaskTypeText.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtTaskTypeText.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtTaskTypeText.EditorForeColor = System.Drawing.Color.Black
        Me.txtTaskTypeText.EditorLocked = False
        Me.txtTaskTypeText.EditorMultiLine = False
        Me.txtTaskTypeText.EditorText = ""
        Me.txtTaskTypeText.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTaskTypeText.EditorValue = ""
        Me.txtTaskTypeText.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtTaskTypeText.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskTypeText.LabelForeColor = System.Drawing.Color.Black
        Me.txtTaskTypeText.LabelText = "TaskTypeText"
        Me.txtTaskTypeText.LabelVisible = True
        Me.txtTaskTypeText.LabelWidth = 100
        Me.txtTaskTypeText.Location = New System.Drawing.Point(22, 22)
        Me.txtTaskTypeText.MarkForeColor = System.Drawing.Color.Red
        Me.txtTaskTypeText.MarkText = ""
        Me.txtTaskTypeText.MarkWidth = 11
        Me.txtTaskTypeText.MaxLength = 0
        Me.txtTaskTypeText.MaxValue = 0.0!
        Me.txtTaskTypeText.MinValue = 0.0!
        Me.txtTaskTypeText.Name = "txtTaskTypeText"
        Me.txtTaskTypeText.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTaskTypeText.NoteForeColor = System.Drawing.Color.Black
        Me.txtTaskTypeText.NoteLeftIndent = 2
        Me.txtTaskTypeText.NoteText = "Note"
        Me.txtTaskTypeText.NoteVisible = False
        Me.txtTaskTypeText.NoteWidth = 50
        Me.txtTaskTypeText.Size = New System.Drawing.Size(336, 23)
        Me.txtTaskTypeText.TabIndex = 107
        Me.txtTaskTypeText.TextFormat = ""
        Me.txtTaskTypeText.TextMultiLine = False
        Me.txtTaskTypeText.TextWidth = 200
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(157, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 44)
        Me.AC.TabIndex = 100
        '
        'frmProgramTaskType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 139)
        Me.Controls.Add(Me.txtTaskTypeText)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProgramTaskType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "任务类型"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTaskTypeText As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
End Class
