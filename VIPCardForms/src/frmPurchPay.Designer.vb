<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchPay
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtShouldPayAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAdjustNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAdjustAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPayAmount = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtWorkerID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(118, 232)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 32)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 26)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 26)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "退出"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(129, 172)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 32)
        Me.Label1.TabIndex = 190
        Me.Label1.Text = "实付金额+调帐金额=合计付款"
        '
        'txtShouldPayAmount
        '
        Me.txtShouldPayAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShouldPayAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtShouldPayAmount.EditorForeColor = System.Drawing.Color.Red
        Me.txtShouldPayAmount.EditorLocked = True
        Me.txtShouldPayAmount.EditorMultiLine = False
        Me.txtShouldPayAmount.EditorText = ""
        Me.txtShouldPayAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtShouldPayAmount.EditorValue = ""
        Me.txtShouldPayAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShouldPayAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShouldPayAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShouldPayAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtShouldPayAmount.LabelText = "应付金额："
        Me.txtShouldPayAmount.LabelVisible = True
        Me.txtShouldPayAmount.LabelWidth = 80
        Me.txtShouldPayAmount.Location = New System.Drawing.Point(4, 4)
        Me.txtShouldPayAmount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtShouldPayAmount.MarkForeColor = System.Drawing.Color.Black
        Me.txtShouldPayAmount.MarkText = ""
        Me.txtShouldPayAmount.MarkWidth = 11
        Me.txtShouldPayAmount.MaxLength = 0
        Me.txtShouldPayAmount.Name = "txtShouldPayAmount"
        Me.txtShouldPayAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShouldPayAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtShouldPayAmount.NoteLeftIndent = 2
        Me.txtShouldPayAmount.NoteText = "Note"
        Me.txtShouldPayAmount.NoteVisible = False
        Me.txtShouldPayAmount.NoteWidth = 50
        Me.txtShouldPayAmount.Size = New System.Drawing.Size(287, 32)
        Me.txtShouldPayAmount.TabIndex = 191
        Me.txtShouldPayAmount.TabStop = False
        Me.txtShouldPayAmount.TextFormat = ""
        Me.txtShouldPayAmount.TextMultiLine = False
        Me.txtShouldPayAmount.TextWidth = 100
        '
        'txtAdjustNote
        '
        Me.txtAdjustNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAdjustNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustNote.EditorLocked = False
        Me.txtAdjustNote.EditorMultiLine = False
        Me.txtAdjustNote.EditorText = ""
        Me.txtAdjustNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAdjustNote.EditorValue = ""
        Me.txtAdjustNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAdjustNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustNote.LabelText = "AdjustNote"
        Me.txtAdjustNote.LabelVisible = True
        Me.txtAdjustNote.LabelWidth = 80
        Me.txtAdjustNote.Location = New System.Drawing.Point(3, 142)
        Me.txtAdjustNote.MarkForeColor = System.Drawing.Color.Black
        Me.txtAdjustNote.MarkText = ""
        Me.txtAdjustNote.MarkWidth = 9
        Me.txtAdjustNote.MaxLength = 0
        Me.txtAdjustNote.Name = "txtAdjustNote"
        Me.txtAdjustNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustNote.NoteLeftIndent = 2
        Me.txtAdjustNote.NoteText = "Note"
        Me.txtAdjustNote.NoteVisible = False
        Me.txtAdjustNote.NoteWidth = 50
        Me.txtAdjustNote.Size = New System.Drawing.Size(289, 27)
        Me.txtAdjustNote.TabIndex = 189
        Me.txtAdjustNote.TextFormat = ""
        Me.txtAdjustNote.TextMultiLine = False
        Me.txtAdjustNote.TextWidth = 100
        '
        'txtAdjustAmount
        '
        Me.txtAdjustAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAdjustAmount.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustAmount.EditorLocked = False
        Me.txtAdjustAmount.EditorMultiLine = False
        Me.txtAdjustAmount.EditorText = ""
        Me.txtAdjustAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAdjustAmount.EditorValue = ""
        Me.txtAdjustAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtAdjustAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustAmount.LabelText = "AdjustAmount"
        Me.txtAdjustAmount.LabelVisible = True
        Me.txtAdjustAmount.LabelWidth = 80
        Me.txtAdjustAmount.Location = New System.Drawing.Point(3, 109)
        Me.txtAdjustAmount.MarkForeColor = System.Drawing.Color.Black
        Me.txtAdjustAmount.MarkText = ""
        Me.txtAdjustAmount.MarkWidth = 9
        Me.txtAdjustAmount.MaxLength = 0
        Me.txtAdjustAmount.Name = "txtAdjustAmount"
        Me.txtAdjustAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustAmount.NoteLeftIndent = 2
        Me.txtAdjustAmount.NoteText = "Note"
        Me.txtAdjustAmount.NoteVisible = False
        Me.txtAdjustAmount.NoteWidth = 50
        Me.txtAdjustAmount.Size = New System.Drawing.Size(289, 27)
        Me.txtAdjustAmount.TabIndex = 188
        Me.txtAdjustAmount.TextFormat = ""
        Me.txtAdjustAmount.TextMultiLine = False
        Me.txtAdjustAmount.TextWidth = 100
        '
        'txtPayAmount
        '
        Me.txtPayAmount.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPayAmount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPayAmount.EditorForeColor = System.Drawing.Color.Black
        Me.txtPayAmount.EditorLocked = False
        Me.txtPayAmount.EditorMultiLine = False
        Me.txtPayAmount.EditorText = ""
        Me.txtPayAmount.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPayAmount.EditorValue = ""
        Me.txtPayAmount.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtPayAmount.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayAmount.LabelForeColor = System.Drawing.Color.Black
        Me.txtPayAmount.LabelText = "PayAmount"
        Me.txtPayAmount.LabelVisible = True
        Me.txtPayAmount.LabelWidth = 80
        Me.txtPayAmount.Location = New System.Drawing.Point(3, 76)
        Me.txtPayAmount.MarkForeColor = System.Drawing.Color.Black
        Me.txtPayAmount.MarkText = ""
        Me.txtPayAmount.MarkWidth = 9
        Me.txtPayAmount.MaxLength = 0
        Me.txtPayAmount.Name = "txtPayAmount"
        Me.txtPayAmount.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPayAmount.NoteForeColor = System.Drawing.Color.Black
        Me.txtPayAmount.NoteLeftIndent = 2
        Me.txtPayAmount.NoteText = "Note"
        Me.txtPayAmount.NoteVisible = False
        Me.txtPayAmount.NoteWidth = 50
        Me.txtPayAmount.Size = New System.Drawing.Size(289, 27)
        Me.txtPayAmount.TabIndex = 187
        Me.txtPayAmount.TextFormat = ""
        Me.txtPayAmount.TextMultiLine = False
        Me.txtPayAmount.TextWidth = 100
        '
        'txtWorkerID
        '
        Me.txtWorkerID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtWorkerID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWorkerID.EditorForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.EditorLocked = False
        Me.txtWorkerID.EditorMultiLine = False
        Me.txtWorkerID.EditorText = ""
        Me.txtWorkerID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtWorkerID.EditorValue = ""
        Me.txtWorkerID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtWorkerID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerID.LabelForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.LabelText = "WorkerID"
        Me.txtWorkerID.LabelVisible = True
        Me.txtWorkerID.LabelWidth = 80
        Me.txtWorkerID.Location = New System.Drawing.Point(3, 43)
        Me.txtWorkerID.MarkForeColor = System.Drawing.Color.Red
        Me.txtWorkerID.MarkText = ""
        Me.txtWorkerID.MarkWidth = 9
        Me.txtWorkerID.MaxLength = 0
        Me.txtWorkerID.Name = "txtWorkerID"
        Me.txtWorkerID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtWorkerID.NoteForeColor = System.Drawing.Color.Black
        Me.txtWorkerID.NoteLeftIndent = 2
        Me.txtWorkerID.NoteText = ""
        Me.txtWorkerID.NoteVisible = False
        Me.txtWorkerID.NoteWidth = 50
        Me.txtWorkerID.Size = New System.Drawing.Size(289, 27)
        Me.txtWorkerID.TabIndex = 192
        Me.txtWorkerID.TextFormat = ""
        Me.txtWorkerID.TextMultiLine = False
        Me.txtWorkerID.TextWidth = 200
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtWorkerID, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtShouldPayAmount, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAdjustNote, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.txtPayAmount, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAdjustAmount, 0, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(25, 12)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(295, 204)
        Me.TableLayoutPanel2.TabIndex = 193
        '
        'frmPurchPay
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(340, 276)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchPay"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "付款"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtPayAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAdjustAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAdjustNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtShouldPayAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtWorkerID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel

End Class
