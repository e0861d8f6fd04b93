<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberConsume_Val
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
        Me.btnUndo = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtVal = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnUndo, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(80, 135)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(229, 36)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnUndo
        '
        Me.btnUndo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnUndo.Location = New System.Drawing.Point(79, 3)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(70, 30)
        Me.btnUndo.TabIndex = 19
        Me.btnUndo.Text = "撤消"
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(70, 30)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(155, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(71, 30)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "退出"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(27, 19)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(50, 16)
        Me.lblStatus.TabIndex = 18
        Me.lblStatus.Text = "Label1"
        '
        'txtVal
        '
        Me.txtVal.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtVal.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtVal.EditorForeColor = System.Drawing.Color.Black
        Me.txtVal.EditorLocked = False
        Me.txtVal.EditorMultiLine = False
        Me.txtVal.EditorText = ""
        Me.txtVal.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtVal.EditorValue = CType(0, Decimal)
        Me.txtVal.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Integer]
        Me.txtVal.Enabled = False
        Me.txtVal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVal.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVal.LabelForeColor = System.Drawing.Color.Black
        Me.txtVal.LabelText = "折扣（%）："
        Me.txtVal.LabelVisible = True
        Me.txtVal.LabelWidth = 100
        Me.txtVal.Location = New System.Drawing.Point(14, 54)
        Me.txtVal.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtVal.MarkForeColor = System.Drawing.Color.Black
        Me.txtVal.MarkText = ""
        Me.txtVal.MarkWidth = 14
        Me.txtVal.MaxLength = 0
        Me.txtVal.MaxValue = 0!
        Me.txtVal.MinValue = 0!
        Me.txtVal.Name = "txtVal"
        Me.txtVal.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtVal.NoteForeColor = System.Drawing.Color.Black
        Me.txtVal.NoteLeftIndent = 2
        Me.txtVal.NoteText = "（%）"
        Me.txtVal.NoteVisible = True
        Me.txtVal.NoteWidth = 50
        Me.txtVal.Size = New System.Drawing.Size(326, 28)
        Me.txtVal.TabIndex = 0
        Me.txtVal.TextFormat = ""
        Me.txtVal.TextMultiLine = False
        Me.txtVal.TextWidth = 100
        '
        'frmMemberConsume_Val
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(374, 183)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtVal)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemberConsume_Val"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMemberConsume_Val"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtVal As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnUndo As System.Windows.Forms.Button

End Class
