<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommonImport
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
        Me.lblDownLoad = New System.Windows.Forms.LinkLabel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnOpenFile = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.txtFileName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.lblStatus = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(116, 125)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(163, 30)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 24)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "导入"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(84, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(76, 24)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'lblDownLoad
        '
        Me.lblDownLoad.AutoSize = True
        Me.lblDownLoad.Location = New System.Drawing.Point(152, 66)
        Me.lblDownLoad.Name = "lblDownLoad"
        Me.lblDownLoad.Size = New System.Drawing.Size(81, 13)
        Me.lblDownLoad.TabIndex = 23
        Me.lblDownLoad.TabStop = True
        Me.lblDownLoad.Text = "下载Excel模板"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Location = New System.Drawing.Point(314, 19)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(42, 26)
        Me.btnOpenFile.TabIndex = 24
        Me.btnOpenFile.Text = "..."
        Me.btnOpenFile.UseVisualStyleBackColor = True
        '
        'txtFileName
        '
        Me.txtFileName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtFileName.EditorForeColor = System.Drawing.Color.Black
        Me.txtFileName.EditorLocked = False
        Me.txtFileName.EditorMultiLine = False
        Me.txtFileName.EditorText = ""
        Me.txtFileName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtFileName.EditorValue = ""
        Me.txtFileName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtFileName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFileName.LabelForeColor = System.Drawing.Color.Black
        Me.txtFileName.LabelText = "Excel 文件："
        Me.txtFileName.LabelVisible = True
        Me.txtFileName.LabelWidth = 80
        Me.txtFileName.Location = New System.Drawing.Point(22, 22)
        Me.txtFileName.MarkForeColor = System.Drawing.Color.Red
        Me.txtFileName.MarkText = ""
        Me.txtFileName.MarkWidth = 9
        Me.txtFileName.MaxLength = 0
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtFileName.NoteForeColor = System.Drawing.Color.Black
        Me.txtFileName.NoteLeftIndent = 2
        Me.txtFileName.NoteText = ""
        Me.txtFileName.NoteVisible = False
        Me.txtFileName.NoteWidth = 50
        Me.txtFileName.Size = New System.Drawing.Size(286, 29)
        Me.txtFileName.TabIndex = 22
        Me.txtFileName.TextFormat = ""
        Me.txtFileName.TextMultiLine = False
        Me.txtFileName.TextWidth = 200
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(38, 95)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(39, 13)
        Me.lblStatus.TabIndex = 25
        Me.lblStatus.Text = "Label1"
        '
        'frmCommonImport
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(381, 167)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnOpenFile)
        Me.Controls.Add(Me.lblDownLoad)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCommonImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "导入文件"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtFileName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents lblDownLoad As System.Windows.Forms.LinkLabel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
